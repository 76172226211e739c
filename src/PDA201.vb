' A purchasing screen for a handheld device. It downloads purchase reference records from a web
' service into the local SQL CE table R15, uploads pending receipt rows from the local table R21
' in one batch, and opens other forms. The value R00_01 read from R00 is sent with every service
' call. While a download or upload runs, the form is disabled and ProgressBar1 counts records. R21
' is emptied only after the service accepts the upload, and while R21 still has rows the PDA211
' screen cannot be opened.
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Environment
Imports LorbeNix.DataModule
Imports System.Security.Cryptography

Public Class PDA201
    Inherits System.Windows.Forms.Form


#Region " Windows 表單設計工具產生的程式碼 "

    Public Sub New()
        MyBase.New()

        '這個呼叫為 Windows 表單設計工具的必要項。
        InitializeComponent()

        '在 InitializeComponent() 呼叫之後加入任何初始設定

    End Sub

#End Region

    Private ErrorStr As String = ""                      '資料庫
    Private IP As String = ""                            '資料庫
    Private DBname As String = ""                        '資料庫

    Private Path As String = ""                          '檔案


    Private Sub PDA201_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub



    Private Sub PDA201_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Up Then   ' e.KeyCodes.up 方向鍵上
        End If
        If e.KeyCode = Keys.Down Then   ' e.KeyCodes.down 方向鍵下
        End If
        If e.KeyCode = Keys.Left Then   ' e.KeyCodes.left 方向鍵左
        End If
        If e.KeyCode = Keys.Right Then   ' e.KeyCodes.right 方向鍵右
        End If
        If e.KeyCode = Keys.Enter Then   ' e.KeyCodes.enter 確定鍵
        End If
    End Sub

    ''' <summary>
    ''' Opens PDA100 without closing this form, so both stay open.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Dim PDA100 As New PDA100()
        PDA100.Show()

    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        ' Each repaint redraws the label through DrawLabelOnPictureBox; a finished download calls
        ' PictureBox1.Invalidate to trigger this.
        DrawLabelOnPictureBox(Me.PictureBox1, e.Graphics)
    End Sub

    Private Sub PDA211_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PDA211.Click

        ' The count comes back as text and is compared as a string, so a result such as "3" or
        ' "12" sorts after "0" and blocks opening PDA211.
        Dim R21_cnt As String = String_ReturnCe("select count(1) from R21") '判定資料庫R21裡的資料數，若有資料就不給出去
        If R21_cnt > "0" Then
            MsgBox("尚有採購入庫資料未上傳，請先上傳採購資料!!")
            Exit Sub
        End If


        ' The form title and the trimmed user ID are carried over before this form closes.
        Dim PDA211 As New PDA211
        PDA211.Text = Me.Text
        PDA211.UserID.Text = UserID.Text.Trim
        PDA211.Show()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Like the PDA211 switch, but with no check on pending R21 rows.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim Form1 As New Form1
        Form1.Text = Me.Text
        Form1.UserID.Text = UserID.Text.Trim
        Form1.Show()
        Me.Close()
    End Sub

    Private Sub Btn_download_R15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_download_R15.Click
        Dim request As New request
        request.Msg.Text = "確定是否下載採購資料? "
        request.ShowDialog()

        ' The download runs only when the confirmation dialog leaves "Y" in its YN field; any
        ' other answer just disposes the dialog.
        If request.YN.Text.Trim = "Y" Then
            Me.Enabled = False '暫時關閉
            ProgressBar1.Visible = True '顯示print
            ProgressBar1.Maximum = 100
            ProgressBar1.Value = 0

            Dim DS As New DataSet
            Dim DSN As String = String_ReturnCe("select R00_01 from R00 where 1=1 ")

            Dim Params() As LorbeNix.WebReference.ACCOUNT_u12
            ' If the service call fails, the form is re-enabled and the method exits before the
            ' local database is touched, so R15 keeps its previous contents.
            Try
                Dim ws As New WebReference.Service1             '直接叫用 Web Service
                Params = ws.GET_ACCOUNT_BY_u12(DSN)
            Catch ex As Exception
                Me.Enabled = True
                ProgressBar1.Visible = False
                ProgressBar1.Value = 1
                MsgBox("連線失敗，請確認網路是否連線或DSN設定!!")
                LorbeNix_log("連線失敗，請確認網路是否連線或DSN設定", 0)
                Exit Sub
            End Try

            Dim CONN As New SqlCeConnection(DataModule.ConnectStringCe)
            CONN.Open()
            Try
                Dim CMD As SqlCeCommand
                CMD = New SqlCeCommand("", CONN)
                ' The code creates R15 and its index when ChkTableExists returns True; otherwise
                ' it deletes every row, so each download fully replaces the table.
                If ChkTableExists("R15", CMD) = True Then
                    '系統檔
                    CMD.CommandText = "create table R15 ( " & _
                                        " R15_01 nvarchar(10)  , " & _
                                        "R15_02 nvarchar(16)  , " & _
                                        "R15_04 nvarchar(05)  , " & _
                                        "R15_22 nvarchar(01)  , " & _
                                        "R15_50 smallint      , " & _
                                        "R12_02 nvarchar(40)  , " & _
                                        "R13_52 dec(4,0)      , " & _
                                        "R14_02 nvarchar(60)  , " & _
                                        "R14_03 nvarchar(08)   " & _
                                        ") "
                    CMD.ExecuteNonQuery()
                    ' The unique index on (R15_01, R15_50) rejects a duplicate pair from the
                    ' service with a SqlCeException, caught below; rows inserted before it stay in
                    ' the table.
                    CMD.CommandText = "CREATE UNIQUE INDEX R15_K ON R15 (R15_01,R15_50)   "
                    CMD.ExecuteNonQuery()
                Else
                    CMD.CommandText = "DELETE R15 "
                    CMD.ExecuteNonQuery()
                End If

                ' Value starts at 0 and goes up by one per record, so it reaches this Maximum
                ' exactly when the last record has been inserted.
                ProgressBar1.Maximum = Params.Length

                '寫入資料庫
                Dim REC As LorbeNix.WebReference.ACCOUNT_u12
                ' One command object is reused for every record; only its parameters change on
                ' each pass.
                CMD.CommandText = "insert R15 values(@R15_01,@R15_02,@R15_04,@R15_22,@R15_50,@R12_02,@R13_52,@R14_02,@R14_03) "


                Dim R15_01 As String
                Dim R15_02 As String
                Dim R15_04 As String
                Dim R15_22 As String
                Dim R15_50 As String

                Dim R12_02 As String
                Dim R13_52 As String
                Dim R14_02 As String
                Dim R14_03 As String

                For Each REC In Params

                    R15_01 = REC.u12_01_NO
                    R15_02 = REC.u12_02_NO
                    R15_04 = REC.u12_04_NO
                    R15_22 = REC.u12_22_NO
                    R15_50 = REC.u12_50_NO
                    R12_02 = REC.b01_02_NO
                    R13_52 = REC.i01_52_NO
                    R14_02 = REC.u01_02_NO
                    R14_03 = REC.u01_03_NO



                    ' Parameters must be cleared each pass, or re-adding the same names would pile
                    ' up on the reused command. Every value is bound as NVarChar, including those
                    ' for the smallint and dec columns, so the database converts them.
                    CMD.Parameters.Clear()
                    CMD.Parameters.Add("@R15_01", SqlDbType.NVarChar).Value = R15_01
                    CMD.Parameters.Add("@R15_02", SqlDbType.NVarChar).Value = R15_02
                    CMD.Parameters.Add("@R15_04", SqlDbType.NVarChar).Value = R15_04
                    CMD.Parameters.Add("@R15_22", SqlDbType.NVarChar).Value = R15_22
                    CMD.Parameters.Add("@R15_50", SqlDbType.NVarChar).Value = R15_50
                    CMD.Parameters.Add("@R12_02", SqlDbType.NVarChar).Value = R12_02
                    CMD.Parameters.Add("@R13_52", SqlDbType.NVarChar).Value = R13_52
                    CMD.Parameters.Add("@R14_02", SqlDbType.NVarChar).Value = R14_02
                    CMD.Parameters.Add("@R14_03", SqlDbType.NVarChar).Value = R14_03
                    CMD.ExecuteNonQuery()

                    ProgressBar1.Value += 1
                Next
                ProgressBar1.Visible = False
                Me.Enabled = True
                MsgBox("採購資料下載完成!!")
                LorbeNix_log("採購資料下載完成", 0)
                PictureBox1.Invalidate()

            Catch ex As SqlCeException
                DataModule.ShowCEErrors(ex)
            Finally
                CONN.Close()

                DS.Clear()
                CONN.Dispose()

                GC.Collect()
            End Try
            Me.Enabled = True
        End If
        request.Dispose()
    End Sub

    Private Sub Btn_upload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_upload.Click

        Insu27()

    End Sub
    ''' <summary>
    ''' Sends every grouped R21 row to the service in one SAVE_u27 call and empties R21 only on
    ''' success.
    ''' </summary>
    Sub Insu27()
        Try
            ' If the count query throws, for example when R21 does not exist, the user is told to
            ' add data first and nothing else runs.
            Dim CNT As Integer = CInt(String_ReturnCe("select count(*) from R21 where 1=1 "))
            If CNT <= 0 Then
                MsgBox("目前無採購資料!!")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("查無資料，請先至採購入庫作業新增!!")
            Exit Sub
        End Try

        ' Every exit after this point sets Me.Enabled back to True.
        Me.Enabled = False '暫時關閉

        Dim CONN As New SqlCeConnection(DataModule.ConnectStringCe)
        CONN.Open()

        Dim CMD As New SqlCeCommand("", CONN)
        Try
            Dim DA As SqlCeDataAdapter
            Dim DS As DataSet
            Dim SQL As String
            DS = New DataSet
            If DS.Tables("Header") IsNot Nothing Then DS.Tables("Header").Clear()

            SQL = ""
            ' GROUP BY over every selected column merges identical R21 rows, so duplicates are
            ' uploaded once; rows are ordered by R21_01, then R21_03.
            SQL = "SELECT R21_01,R21_03,R21_21,R21_02,R21_04,R21_05,R21_16,R21_22,R21_50,R21_51,R21_52,R21_89,R21_90  " & _
                  "FROM R21 WITH (NOLOCK)  " & _
                  "WHERE 1=1  " & _
                  "GROUP BY R21_01,R21_03,R21_21,R21_02,R21_04,R21_05,R21_16,R21_22,R21_50,R21_51,R21_52,R21_89,R21_90  " & _
                  "ORDER BY R21_01,R21_03 "
            DA = New SqlCeDataAdapter(SQL, CONN)
            DA.Fill(DS, "Header")
            If DS.Tables("Header").Rows.Count = 0 Then
                MsgBox("查無資料，請先至採購入庫作業新增!!")
                Me.Enabled = True
                Exit Sub
            End If
            ProgressBar1.Visible = True '顯示print
            ProgressBar1.Maximum = 100
            ProgressBar1.Value = 0
            ProgressBar1.Maximum = DS.Tables("Header").Rows.Count


            Dim REC As DataRow
            Dim OHCNT As Integer
            Dim Result As String

            Dim DSN As String = String_ReturnCe("select R00_01 from R00 where 1=1 ")

            ' The array holds one slot per grouped row, filled in order through OHCNT.
            Dim Params(0 To DS.Tables("Header").Rows.Count - 1) As LorbeNix.WebReference.Table_u27

            OHCNT = 0
            For Each REC In DS.Tables("Header").Rows

                ' Each row asks the service for the time again, shifted by its zero-based
                ' position. If the service returns 10:00:00, the third row (OHCNT = 2) is stamped
                ' 10:00:02. A shift past midnight also moves the date.
                Dim Time As String = GetTime("yyyy/MM/dd HH:mm:ss", DSN, OHCNT)
                Dim Hour As String = Convert.ToDateTime(Time).ToString("HH:mm:ss")
                Dim Date1 As String = Convert.ToDateTime(Time).ToString("yyyyMMdd")

                Dim RecDC As New LorbeNix.WebReference.Table_u27
                RecDC.u27_01_NO = Hour                '來源時間
                RecDC.u27_03_NO = Date1                '來源日期
                RecDC.u27_21_NO = REC("R21_21").ToString.Trim
                RecDC.u27_02_NO = REC("R21_02").ToString.Trim
                RecDC.u27_04_NO = REC("R21_04").ToString.Trim
                RecDC.u27_05_NO = REC("R21_05").ToString.Trim
                RecDC.u27_16_NO = REC("R21_16").ToString.Trim
                RecDC.u27_22_NO = REC("R21_22").ToString.Trim
                RecDC.u27_50_NO = REC("R21_50").ToString.Trim
                RecDC.u27_51_NO = REC("R21_51").ToString.Trim
                RecDC.u27_52_NO = REC("R21_52").ToString.Trim
                ' Fields 81 to 83 are always sent as empty strings.
                RecDC.u27_81_NO = ""
                RecDC.u27_82_NO = ""
                RecDC.u27_83_NO = ""
                RecDC.u27_89_NO = REC("R21_89").ToString.Trim
                RecDC.u27_90_NO = REC("R21_90").ToString.Trim



                ' Incrementing first and then storing at OHCNT - 1 puts row n at index n - 1 and
                ' sets the progress bar to n.
                OHCNT = OHCNT + 1
                Params(OHCNT - 1) = RecDC
                ProgressBar1.Value = OHCNT
            Next

            Dim WS As New LorbeNix.WebReference.Service1

            ' An empty result string means success. Any other text is the service's error message:
            ' it is shown and logged, and R21 is left as is for a retry.
            Result = WS.SAVE_u27(DSN, Params)
            If Result = "" Then
                ProgressBar1.Visible = False
                Me.Enabled = True
                MsgBox("上傳成功!!")
                ' Deleting R21 only after success is what lets PDA211 open again.
                CMD.CommandText = "DELETE R21 "
                CMD.ExecuteNonQuery()
            Else
                ProgressBar1.Visible = False
                Me.Enabled = True
                MsgBox("上傳失敗:" & Result)
                LorbeNix_log("上傳失敗:" & Result, 0)
                CONN.Close()
                CONN.Dispose()

                Exit Sub
            End If


        Catch ex As Exception
            ProgressBar1.Visible = False
            Me.Enabled = True
            MsgBox("上傳失敗:" & ex.ToString())
            LorbeNix_log("上傳失敗:" & ex.ToString(), 0)
        Finally
            CONN.Close()
            CONN.Dispose()
        End Try


    End Sub
    Public Function GetTime(ByVal str As String, ByVal DSN As String, ByVal I As Integer) As String
        Dim Result As String = "0"
        Try
            Dim Time As String
            Dim ws As New WebReference.Service1             '直接叫用 Web Service
            Time = ws.GET_TIME(DSN)
            Result = Convert.ToDateTime(Time).AddSeconds(I).ToString(str)

        Catch ex As Exception


        End Try
        Return Result
    End Function


End Class
