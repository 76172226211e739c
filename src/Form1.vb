' Main menu form that shows and launches the warehouse task forms. On load it reads three flag
' columns from table R00, and each task button is visible only when its flag is "Y". Clicking a
' visible button opens the matching task form, hands it this form's title and the trimmed user ID,
' then closes the menu. Another menu item, after a Y confirmation in a request dialog, deletes the
' local database file and logs the action.
Imports LorbeNix.DataModule

Public Class Form1

    Public Sub New()
        MyBase.New()

        '此為 Windows Form 設計工具所需的呼叫。
        InitializeComponent()

        '在 InitializeComponent() 呼叫之後加入任何初始設定
    End Sub

    Dim ErrorStr As String = ""
    Dim IP As String = ""
    Dim DBname As String = ""
    Dim Path As String = ""

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The test is an exact string match, so "y", "N" or an empty result all hide the button;
        ' the same rule applies to the two checks below.
        Dim PDA101_USE As String = DataModule.String_ReturnCe("select R00_11 from R00 where 1=1 ")
        Me.PDA101.Visible = (PDA101_USE = "Y")

        Dim PDA201_USE As String = DataModule.String_ReturnCe("select R00_12 from R00 where 1=1 ")
        Me.PDA201.Visible = (PDA201_USE = "Y")

        Dim PDA301_USE As String = DataModule.String_ReturnCe("select R00_13 from R00 where 1=1 ")
        Me.PDA301.Visible = (PDA301_USE = "Y")

    End Sub

#Region "Menu"

    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Up Then
        End If
        If e.KeyCode = Keys.Down Then
        End If
        If e.KeyCode = Keys.Left Then
        End If
        If e.KeyCode = Keys.Right Then
        End If
        If e.KeyCode = Keys.Enter Then
        End If
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Dim P As New PDA100
        P.Show()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Dim C As New request
        C.Msg2.Text = "確定要初始資料庫?"
        C.Msg.Text = "(資料庫將會完全清空)"
        ' ShowDialog is modal, so YN is read only after the user has closed the dialog.
        C.ShowDialog()
        If C.YN.Text.Trim = "Y" Then
            ' The success message and log entry follow whether or not the file existed, since only
            ' the delete itself depends on Exists.
            If IO.File.Exists("\program files\LorbeNix\Warehousingmb.sdf") = True Then
                IO.File.Delete("\program files\LorbeNix\Warehousingmb.sdf")
            End If
            MsgBox("初始資料庫完成!!")
            DataModule.LorbeNix_log("初始資料庫", 0)
        End If
        ' The dialog was shown with ShowDialog, so it is disposed here only after YN has been
        ' read.
        C.Dispose()
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        ' Drawing inside Paint puts the label back each time the picture box repaints.
        DrawLabelOnPictureBox(PictureBox1, e.Graphics)
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Me.Close()
    End Sub

#End Region

#Region "PDA1 入庫"
    Private Sub PDA101_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PDA101.Click
        Dim pda As New PDA101
        pda.Text = Me.Text
        ' The title and user ID are set before Show, so the new form has them when it first
        ' appears.
        pda.UserID.Text = Me.UserID.Text.Trim
        pda.Show()
        Me.Close()
    End Sub

#End Region

#Region "PDA2 出庫"
    Private Sub PDA201_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PDA201.Click
        Dim pda As New PDA201
        pda.Text = Me.Text
        pda.UserID.Text = Me.UserID.Text.Trim
        pda.Show()
        Me.Close()
    End Sub


#End Region

#Region "PDA3成品調撥"
    Private Sub PDA301_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PDA301.Click
        Dim pda As New PDA301
        pda.Text = Me.Text
        pda.UserID.Text = Me.UserID.Text.Trim
        pda.Show()
        Me.Close()
    End Sub
#End Region

End Class
