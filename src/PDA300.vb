' Keeps a one-row settings table R03 in a local SQL Server Compact database and edits it through
' two text boxes and three check boxes. On load the form makes sure the table exists, then reads
' the row keyed R03_00='1' into the controls. Saving upper-cases both text fields, writes all five
' values back with one UPDATE through DataModule.DataChang, and then reloads them. Check boxes are
' stored as "Y" or "N".
Imports System.Data.SqlServerCe

Public Class PDA300

    Private Sub PDA300_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' CreateR03 must run first so that the seeded row exists when GetR03 reads it.
        CreateR03()
        GetR03()
    End Sub
    Sub GetR03()
        Dim Str03 As String
        Dim dr03 As SqlCeDataReader

        Dim MyConst As String
        MyConst = DataModule.ConnectStringCe()

        Dim MyConnect As New SqlCeConnection(MyConst)
        Try
            MyConnect.Open() '建立資料庫連接

            Str03 = "select R03_16,R03_16a,R03_17,R03_17a,R03_37 from R03 where R03_00='1' "
            Dim MyComm03 As New SqlCeCommand(Str03, MyConnect)
            dr03 = MyComm03.ExecuteReader
            ' Only one row is read, and the unique index on R03_00 allows at most one row keyed
            ' '1'.
            If dr03.Read() Then
                R03_16.Text = dr03.Item(0).ToString()
                ' Any stored value other than "Y", including NULL or an empty string, leaves the
                ' box unchecked.
                R03_16a.Checked = dr03.Item(1).ToString() = "Y"
                R03_17.Text = dr03.Item(2).ToString()
                R03_17a.Checked = dr03.Item(3).ToString() = "Y"
                R03_37.Checked = dr03.Item(4).ToString() = "Y"
            End If
            dr03.Close()
            MyConnect.Close()
        Catch ex As Exception
        End Try
    End Sub
    Sub CreateR03()
        Dim MyConst As String
        MyConst = DataModule.ConnectStringCe()
        Dim MyConnect As New SqlCeConnection(MyConst)
        MyConnect.Open()
        Dim MyComm As New SqlCeCommand("", MyConnect)
        ' The create, index and seed statements run only when ChkTableExists returns True. The
        ' seed row has empty codes and all three flags set to "Y".
        If DataModule.ChkTableExists("R03", MyComm) = True Then
            MyComm.CommandText = "create table R03 (  R03_00  nvarchar(1)   , R03_16  nvarchar(4)   , R03_16a  nvarchar(1)   , R03_17  nvarchar(4)   , R03_17a  nvarchar(1)   , R03_37  nvarchar(1)    ) "
            MyComm.ExecuteNonQuery()
            MyComm.CommandText = "CREATE UNIQUE INDEX R03_K ON R03 (R03_00)  "
            MyComm.ExecuteNonQuery()
            MyComm.CommandText = "insert R03 (R03_00,R03_16,R03_16a,R03_17,R03_17a,R03_37) values ('1','','Y','','Y','Y') "
            MyComm.ExecuteNonQuery()
        End If
        MyConnect.Close()
    End Sub
    Sub ToUPPER()
        R03_16.Text = R03_16.Text.ToUpper
        R03_17.Text = R03_17.Text.ToUpper
    End Sub
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles PictureBox1.Paint
        DataModule.DrawLabelOnPictureBox(PictureBox1, e.Graphics)
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim frm As New PDA301
        frm.Text = Me.Text
        frm.UserID.Text = UserID.Text.Trim
        frm.Show()
        Me.Close()
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Dim MyStr As String
        ToUPPER()
        ' Single quotes are doubled so the text stays inside the SQL literal, so O'K is sent as
        ' O''K.
        MyStr = "update R03 set R03_16='" + R03_16.Text.Trim.Replace("'", "''") + "', R03_17='"
        MyStr = MyStr + R03_17.Text.Trim.Replace("'", "''") + "',R03_16a='" + IIf(R03_16a.Checked = True, "Y", "N")
        MyStr = MyStr + "',R03_17a='" + IIf(R03_17a.Checked = True, "Y", "N") + "',R03_37='" + IIf(R03_37.Checked = True, "Y", "N") + "' where R03_00='1'"
        DataModule.DataChang(MyStr, "", "", "")
        MsgBox("存檔完成!!")
        GetR03()
    End Sub

    ''' <summary>
    ''' Both text boxes share this handler, so leaving either one upper-cases both fields.
    ''' </summary>
    Private Sub R03_16_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles R03_16.LostFocus, R03_17.LostFocus
        ToUPPER()
    End Sub
End Class
