Imports System.Data.SqlServerCe

''' <summary>
''' PDA211 records purchase receipts in the local R21 table, each against an order line that
''' PDA201 downloaded into R15. PDA201 uploads them.
''' </summary>
Public Class PDA211

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' R21 is made before any entry, so the first save has a table to write to; R15, which GetR15
    ''' reads, is not created on this screen.
    ''' </summary>
    Private Sub PDA211_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CreateR21()
    End Sub
    Sub CreateR21()
        Dim drconnection As New SqlCeConnection(DataModule.ConnectStringCe)
        drconnection.Open()
        Dim drcommand As New SqlCeCommand("", drconnection)
        ' ChkTableExists answers True when R21 is missing, so the table and its index are built
        ' only once; a table that already exists is kept as it is, columns included.
        If DataModule.ChkTableExists("R21", drcommand) = True Then
            drcommand.CommandText = "create table R21 ( " & _
                       " R21_01  nvarchar(08)," & _
                       " R21_03  nvarchar(08)," & _
                       " R21_21  nvarchar(10)," & _
                       " R21_02  nvarchar(16)," & _
                       " R21_04  nvarchar(05)," & _
                       " R21_05  nvarchar(01)," & _
                       " R21_16  nvarchar(04)," & _
                       " R21_22  nvarchar(01)," & _
                       " R21_50  smallint," & _
                       " R21_51  dec(6,0)," & _
                       " R21_52  dec(4,0)," & _
                       " R21_89  nvarchar(10)," & _
                       " R21_90  nvarchar(10) " & _
                       ") "
            drcommand.ExecuteNonQuery()
            drcommand.CommandText = "CREATE UNIQUE INDEX R21_K ON R21 (R21_01,R21_03)  "
            drcommand.ExecuteNonQuery()
        End If
        drconnection.Close()
        drconnection.Dispose()
    End Sub
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        DataModule.DrawLabelOnPictureBox(PictureBox1, e.Graphics)
    End Sub
    Sub ClearITEM()
        ' Clearing R21_01 and R21_03 makes the next save insert a new row rather than update one.
        R21_01.Text = ""
        R21_03.Text = ""
        r21_21.Text = ""
        r21_02.Text = ""
        r21_16.Text = ""
        r21_51.Text = "0"
        r21_04.Text = ""
        r21_22.Text = ""
        r21_50.Text = ""
        r21_52.Text = ""
        R12_02.Text = ""
        R14_03.Text = ""
    End Sub
    ''' <summary>
    ''' Upper-cases the order number, model and warehouse, so they are looked up in R15 and stored
    ''' in one case, whatever the keyboard or scanner sent.
    ''' </summary>
    Sub ToUPPER()
        r21_21.Text = r21_21.Text.ToUpper
        r21_02.Text = r21_02.Text.ToUpper
        r21_16.Text = r21_16.Text.ToUpper
    End Sub
    ''' <summary>
    ''' Looks up the order line of the typed order number and model in R15 and fills vendor, type,
    ''' line and box quantity, with the item name and the vendor's short name. False when R15 does
    ''' not hold the pair.
    ''' </summary>
    Function GetR15() As Boolean
        ' The order-line fields are emptied first, so a lookup that finds nothing leaves no vendor
        ' or line from the previous pair on screen.
        GetR15 = False
        r21_04.Text = ""
        r21_22.Text = ""
        r21_50.Text = ""
        r21_52.Text = ""
        R12_02.Text = ""
        R14_03.Text = ""
        Dim drconnection As New SqlCeConnection(DataModule.ConnectStringCe)
        Try
            drconnection.Open()
            ' If R15 holds the pair more than once, only the first row read is used; its fourth
            ' column, R13_52, fills the box quantity.
            Dim drcommand As New SqlCeCommand("select R15_04,R15_22,R15_50,R13_52,R12_02,R14_03 from R15 where R15_01=@R15_01 and R15_02=@R15_02 ", drconnection)
            drcommand.Parameters.Add("@R15_01", SqlDbType.NVarChar).Value = r21_21.Text.Trim
            drcommand.Parameters.Add("@R15_02", SqlDbType.NVarChar).Value = r21_02.Text.Trim
            Dim drresults As SqlCeDataReader = drcommand.ExecuteReader
            If drresults.Read Then
                r21_04.Text = drresults.Item(0).ToString
                r21_22.Text = drresults.Item(1).ToString
                r21_50.Text = drresults.Item(2).ToString
                r21_52.Text = drresults.Item(3).ToString
                R12_02.Text = drresults.Item(4).ToString
                R14_03.Text = drresults.Item(5).ToString
                GetR15 = True
            End If
            ' Any failure, a missing R15 table included, ends in the empty Catch with GetR15 still
            ' False, so callers show 查無採購單資料.
            drresults.Close()
        Catch ex As Exception
        Finally
            drconnection.Close()
            drconnection.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Upper-casing comes before Insr21, so its checks and its R15 lookup see the same text it
    ''' stores; focus returns to the order number for the next scan.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ToUPPER()
        Insr21()
        r21_21.Focus()
    End Sub
    Sub Insr21()
        If r21_21.Text.Trim = "" Then
            MsgBox("採購單號尚未輸入!!")
            Exit Sub
        End If
        If r21_02.Text.Trim = "" Then
            MsgBox("成品型號尚未輸入!!")
            Exit Sub
        End If
        If r21_51.Text.Trim = "" Then
            MsgBox("數量尚未輸入!!")
            Exit Sub
        End If
        ' The KeyPress filter leaves only digits, so the text converts; "0", the cleared value,
        ' gives 0 and is refused with the same message as an empty box.
        If Convert.ToDecimal(r21_51.Text.Trim) <= 0 Then
            MsgBox("數量尚未輸入!!")
            Exit Sub
        End If
        ' The lookup runs again at save, so vendor, type, line and box quantity come fresh from
        ' R15, and a pair edited since its Enter lookup is still checked.
        If GetR15() = False Then
            MsgBox("查無採購單資料!!")
            Exit Sub
        End If

        Dim drconnection As New SqlCeConnection(DataModule.ConnectStringCe)
        Try
            drconnection.Open()
            Dim drcommand As New SqlCeCommand("", drconnection)
            ' R21_01 and R21_03 are filled only when a receipt is picked in openwin, which is then
            ' updated in place. A new row is keyed by the handheld's time and date.
            Dim C_Date As String = R21_01.Text.Trim
            Dim I_Date As String = R21_03.Text.Trim
            If C_Date = "" Then
                ' Both keys are eight characters, as nvarchar(08) allows: a save at 14:05:09 gets
                ' R21_01 '14:05:09'. Two saves within one second repeat the pair, R21_K refuses
                ' the insert and the Catch below reports 存檔失敗.
                C_Date = Now.ToString("HH:mm:ss")
                I_Date = Today.ToString("yyyyMMdd")
                drcommand.CommandText = "insert R21 (R21_01,R21_03,R21_21,R21_02,R21_04,R21_05,R21_16,R21_22,R21_50,R21_51,R21_52,R21_89,R21_90) values(@R21_01,@R21_03,@R21_21,@R21_02,@R21_04,@R21_05,@R21_16,@R21_22,@R21_50,@R21_51,@R21_52,@R21_89,@R21_90) "
            Else
                ' The key pair only finds the row and is not rewritten; if no row has the pair,
                ' nothing changes, no error is raised and the screen is still cleared.
                drcommand.CommandText = "update R21 set R21_21=@R21_21,R21_02=@R21_02,R21_04=@R21_04,R21_05=@R21_05,R21_16=@R21_16,R21_22=@R21_22,R21_50=@R21_50,R21_51=@R21_51,R21_52=@R21_52,R21_89=@R21_89,R21_90=@R21_90 " & _
                                        "where R21_01=@R21_01 and R21_03=@R21_03 "
            End If
            drcommand.Parameters.Clear()
            drcommand.Parameters.Add("@R21_01", SqlDbType.NVarChar).Value = C_Date
            drcommand.Parameters.Add("@R21_03", SqlDbType.NVarChar).Value = I_Date
            drcommand.Parameters.Add("@R21_21", SqlDbType.NVarChar).Value = r21_21.Text.Trim
            drcommand.Parameters.Add("@R21_02", SqlDbType.NVarChar).Value = r21_02.Text.Trim
            drcommand.Parameters.Add("@R21_04", SqlDbType.NVarChar).Value = r21_04.Text.Trim
            ' R21_05 is set to N on every save, so editing a receipt also sets it back to N.
            drcommand.Parameters.Add("@R21_05", SqlDbType.NVarChar).Value = "N"
            drcommand.Parameters.Add("@R21_16", SqlDbType.NVarChar).Value = r21_16.Text.Trim
            drcommand.Parameters.Add("@R21_22", SqlDbType.NVarChar).Value = r21_22.Text.Trim
            drcommand.Parameters.Add("@R21_50", SqlDbType.NVarChar).Value = r21_50.Text.Trim
            drcommand.Parameters.Add("@R21_51", SqlDbType.NVarChar).Value = r21_51.Text.Trim
            drcommand.Parameters.Add("@R21_52", SqlDbType.NVarChar).Value = r21_52.Text.Trim
            drcommand.Parameters.Add("@R21_89", SqlDbType.NVarChar).Value = ""
            ' R21_90 records who saved, from the UserID field; R21_89 is always written empty.
            drcommand.Parameters.Add("@R21_90", SqlDbType.NVarChar).Value = UserID.Text.Trim
            drcommand.ExecuteNonQuery()
            ' Only a save that got this far clears the entry; after a failure the fields stay for
            ' another try.
            ClearITEM()
        Catch ex As Exception
            MsgBox("存檔失敗:" + ex.ToString)
            DataModule.LorbeNix_log("存檔失敗:" + ex.ToString, 0)
        Finally
            drconnection.Close()
            drconnection.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A new PDA201 gets this form's title and user ID before it shows, and this screen then closes
    ''' rather than staying underneath.
    ''' </summary>
    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Dim frmMenu As New PDA201
        frmMenu.Text = Me.Text
        frmMenu.UserID.Text = UserID.Text.Trim
        frmMenu.Show()
        Close()
    End Sub

    ''' <summary>
    ''' No decimal point or minus sign gets through, which keeps quantities whole and not negative,
    ''' as dec(6,0) stores them.
    ''' </summary>
    Private Sub r21_51_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles r21_51.KeyPress
        ' Only digits, Enter and Backspace reach the box.
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = Chr(13) Or e.KeyChar = Chr(8) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Selecting the whole text lets the first digit typed replace it: focus on "0", type 7, and
    ''' the box reads 7, not 07.
    ''' </summary>
    Private Sub r21_51_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles r21_51.GotFocus
        If r21_51.Text = "" Then r21_51.Text = "0"
        r21_51.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter moves from order number to model to warehouse to quantity; the model step moves on
    ''' only when R15 holds the pair, and upper-casing comes first so the lookup sees upper-case
    ''' text.
    ''' </summary>
    Private Sub r21_21_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles r21_21.KeyDown, r21_02.KeyDown, r21_16.KeyDown
        If e.KeyCode = Keys.Enter Then
            ToUPPER()
            If sender Is r21_21 Then r21_02.Focus()
            If sender Is r21_16 Then r21_51.Focus()
            If sender Is r21_02 Then
                ' The scanned pair must be an order line downloaded into R15.
                If GetR15() = False Then
                    MsgBox("查無採購單資料!!")
                    Exit Sub
                End If
                r21_16.Focus()
            End If
        End If
    End Sub

    Private Sub r21_21_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles r21_21.LostFocus, r21_02.LostFocus, r21_16.LostFocus
        ToUPPER()
    End Sub

    ''' <summary>
    ''' openwin opens as a dialog with the order number and model, when typed, in QryValue1 and
    ''' QryValue2; the pick comes back through YN, RowIndex1 and Grid1.
    ''' </summary>
    Private Sub btnOpWin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpWin.Click
        Dim aForm As New openwin

        If r21_21.Text.Trim <> "" Then aForm.QryValue1.Text = r21_21.Text.Trim
        If r21_02.Text.Trim <> "" Then aForm.QryValue2.Text = r21_02.Text.Trim

        aForm.ShowDialog()
        If aForm.YN.Text.Trim = "Y" Then
            If aForm.RowIndex1.Text.Trim <> "" Then
                Dim I As Integer = aForm.RowIndex1.Text
                ' Grid1 columns are read by position in openwin's order: 0 R21_01, 1 R21_21,
                ' 2 R21_02, 3 R21_51, 4 R21_03, 6 R21_16. The rest come again from R15.
                R21_01.Text = aForm.Grid1.Item(I, 0).ToString.Trim
                r21_21.Text = aForm.Grid1.Item(I, 1).ToString.Trim
                r21_02.Text = aForm.Grid1.Item(I, 2).ToString.Trim
                r21_51.Text = aForm.Grid1.Item(I, 3).ToString.Trim
                R21_03.Text = aForm.Grid1.Item(I, 4).ToString.Trim
                r21_16.Text = aForm.Grid1.Item(I, 6).ToString.Trim
                ' Its result is ignored here: if the order line is no longer in R15, the
                ' order-line fields stay empty and the next save stops at 查無採購單資料.
                GetR15()
                r21_51.Focus()
            End If
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' its grid has been read.
        aForm.Dispose()
    End Sub
End Class
