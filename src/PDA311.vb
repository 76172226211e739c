Imports System.Data.SqlServerCe

''' <summary>
''' PDA311 records finished-goods transfers in the local R31 table, with the default warehouses
''' and flags that PDA300 keeps in R03. PDA301 uploads them.
''' </summary>
Public Class PDA311

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' R31 is made first; each of the five R03 reads that follow opens its own connection through
    ''' String_ReturnCe.
    ''' </summary>
    Private Sub PDA311_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CreateR31()
        ' A missing R03 reads as empty: no default warehouse and no flag set.
        r31_16.Text = DataModule.String_ReturnCe("select R03_16 from R03 where R03_00='1' ")
        r31_17.Text = DataModule.String_ReturnCe("select R03_17 from R03 where R03_00='1' ")
        ' R03_16a and R03_17a decide in ClearITEM whether each warehouse empties after a save, and
        ' R03_37 decides in Insr31 whether r31_17 must be filled.
        R03_16a.Text = DataModule.String_ReturnCe("select R03_16a from R03 where R03_00='1' ")
        R03_17a.Text = DataModule.String_ReturnCe("select R03_17a from R03 where R03_00='1' ")
        R03_37.Text = DataModule.String_ReturnCe("select R03_37 from R03 where R03_00='1' ")
    End Sub
    Sub CreateR31()
        Dim drconnection As New SqlCeConnection(DataModule.ConnectStringCe)
        drconnection.Open()
        Dim drcommand As New SqlCeCommand("", drconnection)
        ' True means R31 is missing, so it is built with its index only once; an existing table is
        ' kept as it is.
        If DataModule.ChkTableExists("R31", drcommand) = True Then
            drcommand.CommandText = "create table R31 ( " & _
                       " R31_01  nvarchar(08)," & _
                       " R31_03  nvarchar(08)," & _
                       " R31_02  nvarchar(15)," & _
                       " R31_05  nvarchar(01)," & _
                       " R31_16  nvarchar(04)," & _
                       " R31_17  nvarchar(04)," & _
                       " R31_51  dec(6,0)," & _
                       " R31_89  nvarchar(10)," & _
                       " R31_90  nvarchar(10) " & _
                       ") "
            drcommand.ExecuteNonQuery()
            ' The time and date pair that Insr31 writes must be unique, and its update finds a row
            ' by that pair.
            drcommand.CommandText = "CREATE UNIQUE INDEX R31_K ON R31 (R31_01,R31_03)  "
            drcommand.ExecuteNonQuery()
        End If
        drconnection.Close()
        drconnection.Dispose()
    End Sub
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        DataModule.DrawLabelOnPictureBox(PictureBox1, e.Graphics)
    End Sub
    Sub ClearITEM()
        ' Clearing R31_01 and R31_03 makes the next save insert a new row rather than update one.
        ' A warehouse keeps its value unless PDA300 asks to empty it.
        R31_01.Text = ""
        R31_03.Text = ""
        r31_02.Text = ""
        r31_51.Text = "0"
        ' Flags match only an exact "Y": with R03_16a "Y" and R03_17a "N" or empty, r31_16 empties
        ' after each save while r31_17 keeps its value for the next item.
        If R03_16a.Text = "Y" Then r31_16.Text = ""
        If R03_17a.Text = "Y" Then r31_17.Text = ""
    End Sub
    Sub ToUPPER()
        r31_02.Text = r31_02.Text.ToUpper
        r31_16.Text = r31_16.Text.ToUpper
        r31_17.Text = r31_17.Text.ToUpper
    End Sub
    ''' <summary>
    ''' Focus returns to the model, the one text field a save always clears, since the warehouses
    ''' may carry over.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ToUPPER()
        Insr31()
        r31_02.Focus()
    End Sub
    Sub Insr31()
        ' No lookup checks the model here, so any non-empty text is stored.
        If r31_02.Text.Trim = "" Then
            MsgBox("成品型號尚未輸入!!")
            Exit Sub
        End If
        If r31_51.Text.Trim = "" Then
            MsgBox("數量尚未輸入!!")
            Exit Sub
        End If
        If Convert.ToDecimal(r31_51.Text.Trim) <= 0 Then
            MsgBox("數量尚未輸入!!")
            Exit Sub
        End If
        ' Only an exact "Y" in R03_37 makes r31_17 required; r31_16 is never checked and may be
        ' saved empty.
        If R03_37.Text = "Y" And r31_17.Text.Trim = "" Then
            MsgBox("轉入庫別尚未輸入!!")
            Exit Sub
        End If

        Dim drconnection As New SqlCeConnection(DataModule.ConnectStringCe)
        Try
            drconnection.Open()
            Dim drcommand As New SqlCeCommand("", drconnection)
            ' R31_01 and R31_03 are filled only when a transfer is picked in openwin2, which is
            ' then updated in place. A new row is keyed by the handheld's time and date.
            Dim C_Date As String = R31_01.Text.Trim
            Dim I_Date As String = R31_03.Text.Trim
            If C_Date = "" Then
                ' Both keys are eight characters, as nvarchar(08) allows; two saves within one
                ' second repeat the pair, R31_K refuses the insert and the Catch reports 存檔失敗 with
                ' the entry kept.
                C_Date = Now.ToString("HH:mm:ss")
                I_Date = Today.ToString("yyyyMMdd")
                drcommand.CommandText = "insert R31 (R31_01,R31_03,R31_02,R31_05,R31_16,R31_17,R31_51,R31_89,R31_90) values(@R31_01,@R31_03,@R31_02,@R31_05,@R31_16,@R31_17,@R31_51,@R31_89,@R31_90) "
            Else
                ' The key pair is not rewritten; a pair with no row changes nothing, raises no
                ' error and still clears the entry.
                drcommand.CommandText = "update R31 set R31_02=@R31_02,R31_05=@R31_05,R31_16=@R31_16,R31_17=@R31_17,R31_51=@R31_51,R31_89=@R31_89,R31_90=@R31_90 " & _
                                        "where R31_01=@R31_01 and R31_03=@R31_03 "
            End If
            drcommand.Parameters.Clear()
            drcommand.Parameters.Add("@R31_01", SqlDbType.NVarChar).Value = C_Date
            drcommand.Parameters.Add("@R31_03", SqlDbType.NVarChar).Value = I_Date
            drcommand.Parameters.Add("@R31_02", SqlDbType.NVarChar).Value = r31_02.Text.Trim
            ' R31_05 is set to N on every save, edits included.
            drcommand.Parameters.Add("@R31_05", SqlDbType.NVarChar).Value = "N"
            drcommand.Parameters.Add("@R31_16", SqlDbType.NVarChar).Value = r31_16.Text.Trim
            drcommand.Parameters.Add("@R31_17", SqlDbType.NVarChar).Value = r31_17.Text.Trim
            drcommand.Parameters.Add("@R31_51", SqlDbType.NVarChar).Value = r31_51.Text.Trim
            drcommand.Parameters.Add("@R31_89", SqlDbType.NVarChar).Value = ""
            ' R31_90 takes the UserID field and R31_89 is always empty; the quantity goes in as
            ' text for the database to convert to dec(6,0).
            drcommand.Parameters.Add("@R31_90", SqlDbType.NVarChar).Value = UserID.Text.Trim
            drcommand.ExecuteNonQuery()
            ' Reached only after the statement ran, so a failed save leaves the entry on screen.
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
    ''' A new PDA301 gets this form's title and user ID before it shows; this screen then closes.
    ''' </summary>
    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Dim frmMenu As New PDA301
        frmMenu.Text = Me.Text
        frmMenu.UserID.Text = UserID.Text.Trim
        frmMenu.Show()
        Close()
    End Sub

    ''' <summary>
    ''' With no decimal point or minus sign, quantities stay whole and not negative, matching
    ''' dec(6,0).
    ''' </summary>
    Private Sub r31_51_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles r31_51.KeyPress
        ' Only digits, Enter and Backspace reach the box.
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = Chr(13) Or e.KeyChar = Chr(8) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub r31_51_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles r31_51.GotFocus
        ' Selecting all lets the first digit typed replace the 0 the box holds after a save or
        ' when it was empty.
        If r31_51.Text = "" Then r31_51.Text = "0"
        r31_51.SelectAll()
    End Sub

    Private Sub r31_02_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles r31_02.KeyDown, r31_16.KeyDown, r31_17.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' A QR label reads lot;model, as in PDA111; its model part is kept.
            If sender Is r31_02 And r31_02.Text.Contains(";") Then r31_02.Text = r31_02.Text.Split(";"c)(1)
            ToUPPER()
            ' Enter moves from the model to one warehouse, then to the other, then to quantity,
            ' with no lookup on the way.
            If sender Is r31_02 Then r31_16.Focus()
            If sender Is r31_16 Then r31_17.Focus()
            If sender Is r31_17 Then r31_51.Focus()
        End If
    End Sub

    Private Sub r31_02_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles r31_02.LostFocus, r31_16.LostFocus, r31_17.LostFocus
        ToUPPER()
    End Sub

    ''' <summary>
    ''' openwin2 opens as a dialog with the warehouse in r31_16 and the model, when typed, in
    ''' QryValue1 and QryValue2; the pick returns through YN, RowIndex1 and Grid1.
    ''' </summary>
    Private Sub btnOpWin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpWin.Click
        Dim aForm As New openwin2

        If r31_16.Text.Trim <> "" Then aForm.QryValue1.Text = r31_16.Text.Trim
        If r31_02.Text.Trim <> "" Then aForm.QryValue2.Text = r31_02.Text.Trim

        aForm.ShowDialog()
        If aForm.YN.Text.Trim = "Y" Then
            If aForm.RowIndex1.Text.Trim <> "" Then
                Dim I As Integer = aForm.RowIndex1.Text
                ' Grid1 columns are read by position in openwin2's order: 0 R31_01, 1 R31_02,
                ' 2 R31_51, 3 R31_03, 4 R31_16, 5 R31_17.
                R31_01.Text = aForm.Grid1.Item(I, 0).ToString.Trim
                r31_02.Text = aForm.Grid1.Item(I, 1).ToString.Trim
                r31_51.Text = aForm.Grid1.Item(I, 2).ToString.Trim
                R31_03.Text = aForm.Grid1.Item(I, 3).ToString.Trim
                r31_16.Text = aForm.Grid1.Item(I, 4).ToString.Trim
                r31_17.Text = aForm.Grid1.Item(I, 5).ToString.Trim
                r31_51.Focus()
            End If
        End If
        ' ShowDialog leaves the closed form undisposed, so it is disposed here after its grid was
        ' read.
        aForm.Dispose()
    End Sub
End Class
