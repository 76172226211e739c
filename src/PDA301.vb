''' <summary>
''' Uploads finished-goods transfer records kept in the local SQL CE table R31 to a web service as
''' Table_i27 rows, and switches to other forms. The upload runs from Btn_upload through Insi27.
''' Insi27 checks that R31 has rows and reads its distinct rows. It stamps each row with a server
''' time from GetTime, sends the whole array with SAVE_i27 under the R00_01 value, and empties R31
''' only when the service returns an empty string. The navigation handlers pass this form's caption
''' and trimmed UserID to the next form and close this one. Opening PDA311 is refused while R31
''' still holds rows.
''' </summary>
Public Class PDA301
    Dim ErrorStr As String = ""
    Dim IP As String = ""
    Dim DBname As String = ""
    Dim Path As String = ""
    
    Private Sub PDA301_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    Private Sub PDA301_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If (e.KeyCode = Keys.Up) Then '向上鍵
        End If
        If (e.KeyCode = Keys.Down) Then '向下鍵
        End If
        If (e.KeyCode = Keys.Left) Then '向左鍵
        End If
        If (e.KeyCode = Keys.Right) Then '向右鍵
        End If
        If (e.KeyCode = Keys.Enter) Then
        End If
    End Sub
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Dim PDA100 As PDA100 = New PDA100
        PDA100.Show()
    End Sub

    Private Sub PDA300_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PDA300.Click
        Dim PDA300 As PDA300 = New PDA300
        PDA300.Text = Me.Text
        PDA300.UserID.Text = Me.UserID.Text.Trim
        PDA300.Show()
        Me.Close()

    End Sub
    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles _
    PictureBox1.Paint
        DrawLabelOnPictureBox(PictureBox1, e.Graphics)
    End Sub

    Private Sub PDA311_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PDA311.Click
        ' The count comes back as a string, and a count of "0" is not greater than "0", so only a
        ' non-empty R31 blocks the switch; transfers must be uploaded before PDA311 can be used.
        Dim R31 As String = String_ReturnCe("select count(1) from R31")
        If R31 > "0" Then
            MsgBox("尚有成品調撥資料未上傳，請先上傳調撥資料!!")
            Exit Sub
        End If
        Dim PDA311 As PDA311 = New PDA311
        PDA311.Text = Me.Text
        PDA311.UserID.Text = Me.UserID.Text.Trim
        PDA311.Show()
        Me.Close()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim mainForm As Form1 = New Form1
        mainForm.Text = Me.Text
        mainForm.UserID.Text = Me.UserID.Text.Trim
        mainForm.Show()
        Me.Close()
    End Sub

    Private Sub Btn_upload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_upload.Click
        Insi27()
    End Sub
    Sub Insi27()
        ' '成品調撥資料上傳系統 R31->i27
        ' '異動日期 i27_03_NO,異動時間 i27_01_NO,其餘欄位 i27_xx_NO=R31_xx
        Try
            ' The count is converted to Integer; if the query or the conversion throws, the Catch
            ' reports that there is no data and returns before the form is disabled.
            Dim CC As Integer = String_ReturnCe("select count(*) from R31 where 1=1 ")
            If CC <= 0 Then
                MsgBox("目前無調撥資料!!")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("查無資料，請先至成品調撥作業新增!!")
            Exit Sub
        End Try
        ' The form stays disabled during the upload so it cannot be started again; the branches
        ' below turn it back on before showing their message.
        Me.Enabled = False
        Dim Sqlcecn As New SqlServerCe.SqlCeConnection(ConnectStringCe)
        Sqlcecn.Open()
        Dim Sqlcecmd As New SqlServerCe.SqlCeCommand("", Sqlcecn)
        Try
            '  GroupBy as后面可以放那幾个栏位的值，表示只要資料栏位的值相同，就会形成一group記錄集
            Dim SqlceStr As String = ""
            Dim Sqlcehead As SqlServerCe.SqlCeDataAdapter
            Dim DT0 As DataSet = New DataSet 'Main Tabe
            Dim Dt1_upload() As LorbeNix.WebReference.Table_i27 '上傳
            Dim DT0_add As LorbeNix.WebReference.Table_i27 '上傳
            Dim I_Date As String = ""
            Dim I As Integer = 0
            Dim CD_Date As String = ""
            Dim CD_Time As String = ""
            'DataTable 查詢拉出 單頭
            Try
                If Not DT0.Tables("Header") Is Nothing Then
                    DT0.Tables("Header").Clear()
                End If
                SqlceStr = ""
                ' Grouping by every selected column collapses identical R31 rows, so each distinct
                ' combination becomes one upload record; R31_01 and R31_03 only set the order.
                SqlceStr = "SELECT R31_01,R31_03,R31_02,R31_05,R31_16,R31_17," & _
                           "R31_51,R31_89,R31_90  FROM R31 WITH (NOLOCK) " & _
                           " WHERE 1=1 " & _
                           " GROUP BY R31_01,R31_03,R31_02,R31_05,R31_16,R31_17,R31_51,R31_89,R31_90 " & _
                           " ORDER BY R31_01,R31_03 "
                Sqlcehead = New SqlServerCe.SqlCeDataAdapter(SqlceStr, Sqlcecn)
                Sqlcehead.Fill(DT0, "Header") 'Main Tabe
                If DT0.Tables("Header").Rows.Count = 0 Then
                    MsgBox("查無資料，請先至成品調撥作業新增!!")
                    Me.Enabled = True
                    Exit Sub
                End If
                ProgressBar1.Visible = True
                ProgressBar1.Maximum = 100
                ProgressBar1.Value = 0
                ProgressBar1.Maximum = DT0.Tables("Header").Rows.Count
                ' R00_01 is read once and used both as the DSN for GET_TIME and as the first
                ' argument of SAVE_i27.
                Dim R00_01 As String = String_ReturnCe("select R00_01 from R00 where 1=1 ")

                '宣告 DT1 上傳欄位數
                ReDim Dt1_upload(DT0.Tables("Header").Rows.Count - 1)
                '欄位給值
                For Each ROW_1 As DataRow In DT0.Tables("Header").Rows
                    '--抓時間
                    CD_Date = GetTime("yyyy/MM/dd HH:mm:ss", R00_01, I)
                    ' If GetTime failed and returned "0", this conversion throws and the inner
                    ' Catch reports the upload as failed.
                    CD_Time = Convert.ToDateTime(CD_Date).ToString("HH:mm:ss")
                    ' i27_01_NO gets the time part and i27_03_NO the yyyyMMdd date part of the
                    ' same stamp.
                    I_Date = Convert.ToDateTime(CD_Date).ToString("yyyyMMdd")

                    '宣告新增
                    DT0_add = New LorbeNix.WebReference.Table_i27
                    DT0_add.i27_01_NO = CD_Time
                    DT0_add.i27_03_NO = I_Date
                    DT0_add.i27_02_NO = ROW_1.Item("R31_02").ToString.Trim
                    DT0_add.i27_05_NO = ROW_1.Item("R31_05").ToString.Trim
                    DT0_add.i27_16_NO = ROW_1.Item("R31_16").ToString.Trim
                    DT0_add.i27_17_NO = ROW_1.Item("R31_17").ToString.Trim
                    DT0_add.i27_51_NO = ROW_1.Item("R31_51").ToString.Trim
                    DT0_add.i27_89_NO = ROW_1.Item("R31_89").ToString.Trim
                    DT0_add.i27_90_NO = ROW_1.Item("R31_90").ToString.Trim
                    I = I + 1
                    Dt1_upload(I - 1) = DT0_add
                    ProgressBar1.Value = I
                Next
                Dim TS As New LorbeNix.WebReference.Service1
                Dim ReturnStr As String = TS.SAVE_i27(R00_01, Dt1_upload)
                ' Only an empty reply counts as success; any other reply is treated as an error
                ' text, and R31 is kept so the upload can be retried.
                If ReturnStr = "" Then
                    ProgressBar1.Visible = False
                    Me.Enabled = True
                    MsgBox("上傳成功!!")
                    ' This clears every row in R31; those rows were all covered by the grouped
                    ' upload.
                    Sqlcecmd.CommandText = "DELETE R31 "
                    Sqlcecmd.ExecuteNonQuery()

                Else
                    ProgressBar1.Visible = False
                    Me.Enabled = True
                    MsgBox("上傳失敗:" & ReturnStr)
                    LorbeNix_log("上傳失敗:" & ReturnStr, 0)
                    Sqlcecn.Close()
                    Sqlcecn.Dispose()
                    Exit Sub
                End If
            Catch ex As Exception
                ProgressBar1.Visible = False
                Me.Enabled = True
                MsgBox("上傳失敗:" & ex.ToString)
                LorbeNix_log("上傳失敗:" & ex.ToString, 0)
            End Try
        Finally
            ' This Finally runs on every exit from the outer Try, including the Exit Sub paths.
            Sqlcecn.Close()
            Sqlcecn.Dispose()
        End Try
    End Sub
    Function GetTime(ByVal str As String, ByVal DSN As String, ByVal I As Integer) As String
        GetTime = "0"
        Try
            Dim CD_Date As String
            Dim TS As New LorbeNix.WebReference.Service1

            CD_Date = TS.GET_TIME(DSN)
            GetTime = Convert.ToDateTime(CD_Date).AddSeconds(I).ToString(str)
        Catch ex As Exception
        End Try

    End Function
   
End Class
