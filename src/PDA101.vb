' Form that uploads locally stored production-receipt rows (table R51 in a SQL Server CE database)
' to a web service and moves the user to other forms. The upload button runs Insr51. Insr51 groups
' the R51 rows and stamps each with a server time from GetTime, offset by the row's position. It
' sends them all in one SAVE_r51 call. Only when the service returns an empty string does it
' record the last row in R02 and empty R51. Opening PDA111 is refused while R51 still holds rows,
' and the navigation handlers pass on the form title and the trimmed user ID.
Option Explicit On
Imports System.Data.SqlServerCe
Public Class PDA101

    Public Sub New()
        MyBase.New()

        '此為 Windows 表單設計工具所需的呼叫。
        InitializeComponent()

        '在 InitializeComponent() 呼叫之後加入任何初始化

    End Sub

    Dim ErrorStr As String = ""
    Dim IP As String = ""
    Dim DBname As String = ""
    Dim Path As String = ""

    Private Sub PDA101_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub PDA101_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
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

    ''' <summary>
    ''' Opens PDA100 on top of this form, which stays open, unlike the other navigation handlers,
    ''' which close it.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Dim objChild As New PDA100
        objChild.Show()
    End Sub

    ''' <summary>
    ''' Runs on every repaint of PictureBox1, so DrawLabelOnPictureBox redraws onto the event's
    ''' Graphics each time the box is invalidated.
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        DrawLabelOnPictureBox(PictureBox1, e.Graphics)
    End Sub

    Private Sub PDA111_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PDA111.Click
        ' Any row left in R51 blocks the move to PDA111, so pending production data must be
        ' uploaded first; the count comes back through String_ReturnCe and is compared with "0".
        If String_ReturnCe("select count(1) from R51") > "0" Then
            MsgBox("尚有生產入庫資料未上傳，請先上傳生產資料!!")
            Return
        End If


        ' The new form gets this form's title and the trimmed user ID before this form closes.
        Dim obj As New PDA111
        obj.Text = Me.Text
        obj.UserID.Text = UserID.Text.Trim
        obj.Show()
        Me.Close()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim obj As New Form1
        obj.Text = Me.Text
        obj.UserID.Text = UserID.Text.Trim
        obj.Show()
        Me.Close()
    End Sub

    Private Sub Btn_upload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_upload.Click
        Insr51()
    End Sub

    Sub Insr51()

        Dim rs As DataRow
        Dim cnt As Integer
        ' A count of zero, or an error while counting, ends the upload before the form is disabled
        ' or a connection is opened.
        Try
            cnt = String_ReturnCe("select count(*) from R51 where 1=1 ")
            If cnt <= 0 Then
                MsgBox("目前無生產資料!!")
                Return
            End If
        Catch ex As Exception
            MsgBox("查無資料，請先至生產入庫作業新增!!")
            Return
        End Try
        ' Input is blocked for the whole upload; every exit path below sets Enabled back to True.
        Me.Enabled = False
        Dim objCn As New SqlCeConnection(ConnectStringCe)
        objCn.Open()
        Dim cm As New SqlCeCommand("", objCn)
        Try
            Dim apt As SqlCeDataAdapter
            Dim Str As String
            Dim Ds As DataSet
            Dim strtime As String
            Dim DSN As String
            Dim ReturnStr As String
            Dim Table_m As WebReference.Table_r51()
            Dim I As Integer
            Const Errmsg As String = "上傳失敗:"
            Ds = New DataSet
            If Not Ds.Tables("Header") Is Nothing Then
                Ds.Tables("Header").Clear()
            End If
            Str = ""
            ' Grouping by every selected column merges identical R51 rows into one upload record.
            ' The ORDER BY fixes the array order and so decides which row is last, and that row is
            ' later written to R02.
            Str = "SELECT R51_01,R51_03,R51_21,R51_02,R51_14,R51_35,R51_36,R51_37,R51_38,R51_51,R51_55,R51_56 " & _
                  " FROM R51 WITH (NOLOCK) " & _
                  " WHERE 1=1 " & _
                  " GROUP BY R51_01,R51_03,R51_21,R51_02,R51_14,R51_35,R51_36,R51_37,R51_38,R51_51,R51_55,R51_56 " & _
                  " ORDER BY R51_03,R51_01 "
            apt = New SqlCeDataAdapter(Str, objCn)
            apt.Fill(Ds, "Header")

            If Ds.Tables("Header").Rows.Count = 0 Then
                MsgBox("查無資料，請先至生產入庫作業新增!!")
                Me.Enabled = True
                Return
            End If
            ProgressBar1.Visible = True
            ProgressBar1.Maximum = 100
            ProgressBar1.Value = 0
            ProgressBar1.Maximum = Ds.Tables("Header").Rows.Count
            ' The DSN read from R00 is passed both to the time service and to SAVE_r51.
            DSN = String_ReturnCe("select R00_01 from R00 where 1=1 ")
            ReDim Table_m(Ds.Tables("Header").Rows.Count - 1)
            I = 0
            For Each rs In Ds.Tables("Header").Rows
                strtime = GetTime("yyyy/MM/dd HH:mm:ss", DSN, I)
                Dim r51_01_NO As String = Convert.ToDateTime(strtime).ToString("HH:mm:ss")   '提單編號
                Dim r51_03_NO As String = Convert.ToDateTime(strtime).ToString("yyyyMMdd")   '提單編號

                Dim m As New WebReference.Table_r51
                m.r51_00_NO = "A"   '狀態
                ' Gettime 日期時間轉成 yyyy/MM/dd HH:mm:ss 的 String
                m.r51_01_NO = r51_01_NO  '提單編號
                m.r51_03_NO = r51_03_NO  '提單編號

                m.r51_21_NO = rs!R51_21.ToString.Trim  '類別
                m.r51_02_NO = rs!R51_02.ToString.Trim  '異動日期碼
                m.r51_05_NO = "N"  'ROHS
                m.r51_14_NO = rs!R51_14.ToString.Trim  '庫別   
                m.r51_35_NO = rs!R51_35.ToString.Trim  '機台000代表入成品庫   
                m.r51_36_NO = rs!R51_36.ToString.Trim  '機台001代表入中繼庫   
                m.r51_37_NO = rs!R51_37.ToString.Trim  '報工單號(切條確認欄位)
                m.r51_38_NO = rs!R51_38.ToString.Trim  '工作編號(切條確認欄位)
                m.r51_51_NO = rs!R51_51.ToString.Trim  '條碼規則
                m.r51_55_NO = rs!R51_55.ToString.Trim  '機台
                m.r51_56_NO = rs!R51_56.ToString.Trim  '良品數量
                m.r51_81_NO = ""                             '報廢(ture)
                m.r51_82_NO = ""                             '實際入庫時間
                m.r51_83_NO = ""                             '手動 or 自動(Ture) 入庫
                m.r51_89_NO = ""
                ' The user ID is sent as typed, without the Trim used when passing it to other
                ' forms.
                m.r51_90_NO = UserID.Text                   '使用者


                I = I + 1
                Table_m(I - 1) = m
                ProgressBar1.Value = I
                '============================執行次數
            Next
            Dim TS As New WebReference.Service1
            ' All rows go in a single call; an empty return string counts as success and anything
            ' else is treated as error text.
            ReturnStr = TS.SAVE_r51(DSN, Table_m) '回傳結果
            If ReturnStr = "" Then
                strtime = GetTime("yyyy/MM/dd HH:mm:ss", DSN, I)
                cm.CommandText = "update R02 set R02_01=@R02_01,R02_50=@R02_50" & _
                                   ",R02_51=@R02_51,R02_52=@R02_52" & _
                                   " where R02_00='1' "
                cm.Parameters.AddWithValue("@R02_01", Convert.ToDateTime(strtime).ToString("yyyyMMdd"))
                ' rs still holds the last row from the loop, which is ordered by R51_03 and
                ' R51_01, so R02 records that row's quantity and numbers.
                cm.Parameters.AddWithValue("@R02_50", rs!R51_56.ToString.Trim)
                cm.Parameters.AddWithValue("@R02_51", rs!R51_37.ToString.Trim)
                cm.Parameters.AddWithValue("@R02_52", rs!R51_38.ToString.Trim)
                cm.ExecuteNonQuery()
                cm.Parameters.Clear()
                ProgressBar1.Visible = False
                Me.Enabled = True
                MsgBox("上傳成功!!")
                ' R51 is emptied only after the service accepted the rows and R02 was updated.
                cm.CommandText = "DELETE R51 "
                cm.ExecuteNonQuery()
            Else
                ProgressBar1.Visible = False
                Me.Enabled = True
                ' The error is shown and logged; R51 is left untouched, so the same rows can be
                ' uploaded again.
                MsgBox(Errmsg & ReturnStr)
                LorbeNix_log(Errmsg & ReturnStr, 0)
                objCn.Close()
                objCn.Dispose()

                Return
            End If
        Catch ex As Exception
            ProgressBar1.Visible = False
            Me.Enabled = True
            MsgBox("上傳失敗:" & ex.ToString)
            LorbeNix_log("上傳失敗:" & ex.ToString, 0)
        Finally
            objCn.Close()
            objCn.Dispose()
        End Try
    End Sub

    Function GetTime(ByVal str As String, ByVal DSN As String, ByVal I As Integer) As String
        Dim strTime As String = "0"
        Dim Star As String
        Try
            Dim TS As New WebReference.Service1
            Star = TS.GET_TIME(DSN)
            strTime = Convert.ToDateTime(Star).AddSeconds(I).ToString(str)
        Catch ex As Exception

        End Try
        Return strTime
    End Function
End Class
