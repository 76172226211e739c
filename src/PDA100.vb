' Settings form that reads the R00 configuration from the local SQL Server CE database into a text
' box, a date field and four check boxes, and saves the check boxes back as Y/N flags. It also
' shows the size of a text log file and can empty or open it. On load it shows a warning label
' when the database file is missing, then calls DataModule.CreateR00 before any R00 query. Saving
' goes through DataModule.DataChang, then the form reads the values back and closes.
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Text
Partial Public Class PDA100

    Public Sub New()
        MyBase.New()

        '此為 Windows 表單設計工具所需的呼叫。
        InitializeComponent()

    End Sub

    Dim ds As New DataSet
    Private Sub PDA100_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '檢查warehousingmb.sdf 是否存在
        If System.IO.File.Exists("\program files\LorbeNix\Warehousingmb.sdf") = False Then
            ' The form still goes on to query R00 when the database file is absent.
            Me.msg1.Visible = True
        Else
            Me.msg1.Visible = False
        End If
        '建立R00組態檔
        DataModule.CreateR00()
        '抓取R00組態檔
        Try
            Me.R00_01.Text = DataModule.String_ReturnCe("select R00_01 from R00 where 1=1 ")
            ' Style 111 formats the date as yyyy/mm/dd.
            Me.R00_03.Text = DataModule.String_ReturnCe("select convert(nvarchar,R00_03,111) from R00 where 1=1 ")
            Dim strR00_06 As String
            strR00_06 = DataModule.String_ReturnCe("select R00_06 from R00 where 1=1 ")
            ' Only an exact "Y" ticks the box; "N", an empty string or any other value leaves it
            ' clear.
            Me.R00_06.Checked = (strR00_06 = "Y")
            Dim strR00_11 As String
            strR00_11 = DataModule.String_ReturnCe("select R00_11 from R00 where 1=1 ")
            Me.R00_11.Checked = (strR00_11 = "Y")
            Dim strR00_12 As String
            strR00_12 = DataModule.String_ReturnCe("select R00_12 from R00 where 1=1 ")
            Me.R00_12.Checked = (strR00_12 = "Y")
            Dim strR00_13 As String
            strR00_13 = DataModule.String_ReturnCe("select R00_13 from R00 where 1=1 ")
            ' If any query throws, the empty Catch skips the remaining reads, so later controls
            ' keep their designer values.
            Me.R00_13.Checked = (strR00_13 = "Y")
        Catch ex As Exception

        End Try
        '抓取記錄檔大小
        If System.IO.File.Exists("\Program Files\LorbeNix\LorbeNixlog.txt") Then
            Dim fi As New System.IO.FileInfo("\Program Files\LorbeNix\LorbeNixlog.txt")
            ' CInt uses banker's rounding, so 1536 bytes gives 2KB, 2560 bytes also gives 2KB, and
            ' files under 512 bytes show 0KB.
            Me.flength.Text = CInt(fi.Length / 1024).ToString.Trim & "KB"
        Else
            Me.flength.Text = "0KB"
        End If
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        '儲存R00組態檔

        Dim strSql1 As String
        Dim strR00_11 As String
        Dim strR00_12 As String
        Dim strR00_13 As String
        Dim strR00_06 As String
        ' Only the four flags are written; R00_01 and R00_03 are never updated here, and the row
        ' is matched on R00_00 = '1'.
        strSql1 = "update R00 set  R00_06='" & IIf(Me.R00_06.Checked = True, "Y", "N") & "'," & _
                       " R00_11='" & IIf(Me.R00_11.Checked = True, "Y", "N") & "'," & _
                       " R00_12='" & IIf(Me.R00_12.Checked = True, "Y", "N") & "'," & _
                       " R00_13='" & IIf(Me.R00_13.Checked = True, "Y", "N") & "'" & _
                       " where R00_00='" & "1" & "' "
        ' The R00_01 text is passed as DataChang's second argument; the last two arguments are
        ' empty.
        DataModule.DataChang(strSql1, Me.R00_01.Text.Trim, String.Empty, String.Empty)
        MsgBox("存檔完成!!")

        ' Re-reads the stored values so the controls match the database, even though the form
        ' closes right after.
        Me.R00_01.Text = DataModule.String_ReturnCe("select R00_01 from R00 where 1=1 ")
        strR00_06 = DataModule.String_ReturnCe("select R00_06 from R00 where 1=1 ")
        Me.R00_06.Checked = (strR00_06 = "Y")
        strR00_11 = DataModule.String_ReturnCe("select R00_11 from R00 where 1=1 ")
        Me.R00_11.Checked = (strR00_11 = "Y")
        strR00_12 = DataModule.String_ReturnCe("select R00_12 from R00 where 1=1 ")
        Me.R00_12.Checked = (strR00_12 = "Y")
        strR00_13 = DataModule.String_ReturnCe("select R00_13 from R00 where 1=1 ")
        Me.R00_13.Checked = (strR00_13 = "Y")

        '***********更新R00 顯示設定資料  END
        Me.Close()
    End Sub
    '+---------------------------------------+
    '畫底圖
    '+---------------------------------------+
    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        DataModule.DrawLabelOnPictureBox(PictureBox1, e.Graphics)
    End Sub

    Private Sub ClearLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearLog.Click

        Dim objrequest As New request
        objrequest.Msg.Text = "確定要清除記錄檔?"
        objrequest.ShowDialog()
        ' The log is cleared only when the dialog leaves exactly "Y" in YN.
        If objrequest.YN.Text.Trim = "Y" Then
            ' Append is False, so opening the writer empties the existing file, or creates it if
            ' it is missing.
            Dim sw As New System.IO.StreamWriter("\Program Files\LorbeNix\LorbeNixlog.txt", False, System.Text.Encoding.Unicode)
            sw.Write("")
            sw.Close()
            sw.Dispose()
            MsgBox("清除記錄檔完成!!")
            If System.IO.File.Exists("\Program Files\LorbeNix\LorbeNixlog.txt") Then
                Dim fi As New System.IO.FileInfo("\Program Files\LorbeNix\LorbeNixlog.txt")
                ' Recomputes the size shown, using the same rounding as on load.
                Me.flength.Text = CInt(fi.Length / 1024).ToString.Trim & "KB"
            Else
                Me.flength.Text = "0KB"
            End If
        End If
        ' The dialog is disposed whether or not the user confirmed.
        objrequest.Dispose()
    End Sub

    Private Sub OpenLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenLog.Click

        Dim objckilog As New ckilog
        objckilog.ShowDialog()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()

    End Sub

End Class
