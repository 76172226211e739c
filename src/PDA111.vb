' A shop-floor entry form for a handheld device that keeps work records in a local SQL Server
' Compact database and sends them to a web service. On load it ensures tables R02 and R51 exist
' and reads the single R02 row, which holds the day's default start time and multiplier. Scanning
' a QR code fills the item fields and derives the end time and R51_55 through GetData and
' getr51_55. Saving writes or updates one R51 row, and UpLoadr51 then posts every stored R51 row
' through WebReference.Service1. On success, UpLoadr51 deletes the R51 rows and moves R02 forward
' so that the last end time becomes the next start time.
Imports System.Data.SqlServerCe

Public Class PDA111

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Limits the time-error message in getr51_55 to one per edit cycle; Load, the QRCODE Enter key
    ''' and each field LostFocus set it back to 0.
    ''' </summary>
    Dim nCnt As Integer
    ''' <summary>
    ''' Reads R02 before comparing dates, so the defaults 10, 08 and 00 replace the stored start
    ''' values only when the saved date is not today on the local clock.
    ''' </summary>
    Private Sub PDA111_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CreateR02()
        CreateR51()
        GetR02()
        DSN.Text = DataModule.String_ReturnCe("select R00_01 from R00 where 1=1 ")

        Dim strToday As String

        strToday = Now.ToString("yyyyMMdd")

        If strToday.Trim <> R02_01.Text.Trim Then
            R02_01.Text = strToday.Trim
            R02_50.Text = "10"
            R02_51.Text = "08"
            R02_52.Text = "00"
        End If
        nCnt = 0
    End Sub
    ''' <summary>
    ''' Reads the one R02 row keyed '1' into the four R02_* text boxes; if the read fails or finds
    ''' no row, the boxes keep their earlier text because the exception is swallowed.
    ''' </summary>
    Sub GetR02()
        Dim drconnection As New SqlCeConnection(DataModule.ConnectStringCe)
        Try


            drconnection.Open()
            Dim drcommand As SqlCeCommand
            Dim srcString As String

            srcString = "select R02_01,R02_50,R02_51,R02_52 from R02 where R02_00='1' "
            drcommand = New SqlCeCommand(srcString, drconnection)
            Dim drresults As SqlCeDataReader
            drresults = drcommand.ExecuteReader
            If drresults.Read Then
                R02_01.Text = drresults.Item(0).ToString
                R02_50.Text = drresults.Item(1).ToString
                R02_51.Text = drresults.Item(2).ToString
                R02_52.Text = drresults.Item(3).ToString
            End If
            drresults.Close()

            drconnection.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' When DataModule.ChkTableExists returns True, creates R02, adds a unique index on R02_00 and
    ''' seeds the single row '1' with an empty date, multiplier 10 and start time 08:00, which
    ''' GetR02 and both R02 updates rely on.
    ''' </summary>
    Sub CreateR02()
        Dim drconnection As New SqlCeConnection(DataModule.ConnectStringCe)
        drconnection.Open()
        Dim drcommand As New SqlCeCommand("", drconnection)
        If DataModule.ChkTableExists("R02", drcommand) = True Then
            drcommand.CommandText = "create table R02 ( " & _
                       " R02_00  nvarchar(1)   ," & _
                       " R02_01  nvarchar(8)  ," & _
                       " R02_50  decimal(2,0)  ," & _
                       " R02_51  decimal(2,0)  ," & _
                       " R02_52  decimal(2,0)   " & _
                       ") "
            drcommand.ExecuteNonQuery()
            drcommand.CommandText = "CREATE UNIQUE INDEX R02_K ON R02 (R02_00)  "
            drcommand.ExecuteNonQuery()
            drcommand.CommandText = "insert R02 (R02_00,R02_01,R02_50,R02_51,R02_52) values ('1','',10,8,0) "
            drcommand.ExecuteNonQuery()


        End If
        drconnection.Close()
    End Sub
    ''' <summary>
    ''' Builds the local R51 work table under the same ChkTableExists condition as CreateR02; the
    ''' unique index on (R51_01, R51_03) makes that time and date pair the row key used by Insr51's
    ''' update branch.
    ''' </summary>
    Sub CreateR51()
        Dim drconnection As New SqlCeConnection(DataModule.ConnectStringCe)
        drconnection.Open()
        Dim drcommand As New SqlCeCommand("", drconnection)
        If DataModule.ChkTableExists("R51", drcommand) = True Then

            drcommand.CommandText = "create table R51 ( " & _
                       " R51_01  nvarchar(08)," & _
                       " R51_03  nvarchar(08)," & _
                       " R51_21  nvarchar(09)," & _
                       " R51_02  nvarchar(15)," & _
                       " R51_14  nvarchar(04)," & _
                       " R51_35  dec(3,0)," & _
                       " R51_36  dec(3,0)," & _
                       "   R51_37  dec(3,0)," & _
                       "   R51_38  dec(3,0)," & _
                       "   R51_51  dec(6,0)," & _
                       "   R51_55  dec(6,0)," & _
                       "    R51_56  dec(6,0)  " & _
                       ") "
            drcommand.ExecuteNonQuery()
            drcommand.CommandText = "CREATE UNIQUE INDEX R51_K ON R51 (R51_01,R51_03)  "
            drcommand.ExecuteNonQuery()
        End If
        drconnection.Close()
    End Sub
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        DataModule.DrawLabelOnPictureBox(PictureBox1, e.Graphics)
    End Sub
    ''' <summary>
    ''' Re-reads R02, so the start fields pick up the end time just saved, and blanks the hidden key
    ''' fields R51_01 and R51_03, so the next save inserts a new row instead of updating one.
    ''' </summary>
    Sub ClearITEM()
        GetR02()
        QRCODE.Text = ""
        R51_01.Text = ""
        R51_03.Text = ""
        r51_21.Text = ""
        r51_02.Text = ""
        r51_51.Text = "0"
        r51_35.Text = "0"
        r51_36.Text = "0"
        r51_37.Text = "0"
        r51_38.Text = "0"
        r51_56.Text = "0"
        r51_55.Text = "0"
        r51_14.Text = ""
    End Sub
    Sub ToUPPER()
        r51_21.Text = r51_21.Text.ToUpper
        r51_02.Text = r51_02.Text.ToUpper
        r51_14.Text = r51_14.Text.ToUpper

    End Sub
    ''' <summary>
    ''' Runs in a fixed order: uppercase the text fields, store the row locally, upload every stored
    ''' row, then reset. UpLoadr51 runs even when Insr51 returned early on a validation message, so
    ''' rows already in R51 are still sent.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ToUPPER()
        Insr51()
        UpLoadr51()
        ClearITEM()
        QRCODE.Focus()
    End Sub

    ''' <summary>
    ''' Hands the form title and the trimmed user ID to a new PDA101 before closing this form.
    ''' </summary>
    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Dim frmMenu As New PDA101
        frmMenu.Text = Me.Text
        frmMenu.UserID.Text = UserID.Text.Trim
        frmMenu.Show()
        Close()
    End Sub

    ''' <summary>
    ''' Shared by the seven numeric fields. It accepts digits, Enter (13), Backspace (8) and
    ''' lower-case "p"; marking any other key as handled drops it.
    ''' </summary>
    Private Sub r51_51_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles r51_51.KeyPress, r51_38.KeyPress, r51_37.KeyPress, r51_36.KeyPress, r51_35.KeyPress, r51_56.KeyPress, r51_55.KeyPress
        If e.KeyChar = "0"c Or e.KeyChar = "1"c Or e.KeyChar = "2"c Or e.KeyChar = "3"c Or e.KeyChar = "4"c Or e.KeyChar = "5"c Or e.KeyChar = "6"c Or e.KeyChar = "7"c Or e.KeyChar = "8"c Or e.KeyChar = "9"c Or e.KeyChar = Chr(13) Or e.KeyChar = Chr(8) Or e.KeyChar = "p"c Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Stores the field name plus its current text in states, so LostFocus can tell whether the
    ''' user changed anything.
    ''' </summary>
    Private Sub r51_35_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles r51_38.GotFocus, r51_37.GotFocus, r51_36.GotFocus, r51_35.GotFocus, r51_56.GotFocus
        Dim tbx As TextBox = sender
        states.Text = tbx.Name & tbx.Text.Trim
    End Sub

    ''' <summary>
    ''' Checks only the three hour/minute-style fields and r51_56, not r51_51 or r51_55. An
    ''' unchanged value returns at once, before any default is applied or R51_55 is recalculated.
    ''' </summary>
    Private Sub r51_35_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles r51_35.LostFocus, r51_38.LostFocus, r51_37.LostFocus, r51_36.LostFocus, r51_56.LostFocus
        Dim tbx As TextBox = sender
        If states.Text = tbx.Name & tbx.Text.Trim Then Exit Sub
        ' Anything but a number, such as the "p" that KeyPress lets in, counts as blank below.
        If Not IsNumeric(tbx.Text.Trim) Then tbx.Text = ""
        ' Start hour: blank or above 23 falls back to R02_51, the start time saved with the last
        ' record.
        If tbx.Name = "r51_35" Then
            If tbx.Text.Trim = "" Then
                tbx.Text = R02_51.Text.Trim
            Else
                If Convert.ToInt16(tbx.Text) > 23 Then
                    tbx.Text = R02_51.Text.Trim
                End If
            End If
        End If
        ' End hour: blank or above 23 falls back to the current local hour, not to a stored value.
        If tbx.Name = "r51_37" Then
            If tbx.Text.Trim = "" Then
                tbx.Text = Me.GetTime("HH")
            Else
                If Convert.ToInt16(tbx.Text) > 23 Then
                    tbx.Text = Me.GetTime("HH")
                End If
            End If
        End If
        ' Start minute: above 59 or blank falls back to R02_52; for example, 75 becomes the stored
        ' minute such as 00.
        If tbx.Name = "r51_36" Then
            If tbx.Text.Trim = "" Then
                tbx.Text = R02_52.Text.Trim
            Else
                If Convert.ToInt16(tbx.Text) > 59 Then
                    tbx.Text = R02_52.Text.Trim
                End If
            End If
        End If
        ' End minute: blank or above 59 falls back to the current local minute.
        If tbx.Name = "r51_38" Then
            If tbx.Text.Trim = "" Then
                tbx.Text = Me.GetTime("mm")
            Else
                If Convert.ToInt16(tbx.Text) > 59 Then
                    tbx.Text = Me.GetTime("mm")
                End If
            End If
        End If
        ' Multiplier: zero, a negative number or blank falls back to R02_50, whose default is 10.
        If tbx.Name = "r51_56" Then
            If tbx.Text.Trim = "" Then
                tbx.Text = R02_50.Text
            Else
                If Convert.ToInt16(tbx.Text) <= 0 Then
                    tbx.Text = R02_50.Text
                End If
            End If
        End If
        ' Resets the counter before recalculating, so a time-order error found by this edit can
        ' show its message once.
        nCnt = 0
        If tbx.Name = "r51_35" Or tbx.Name = "r51_36" Or tbx.Name = "r51_37" Or tbx.Name = "r51_38" Or tbx.Name = "r51_56" Then

            getr51_55()
        End If
    End Sub

    ''' <summary>
    ''' Expects text in the form "first;second"; for example, "ABC123;XYZ" puts ABC123 in r51_21 and
    ''' XYZ in r51_02. A first part longer than nine characters shows a message and stops before
    ''' GetData.
    ''' </summary>
    Private Sub QRCODE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles QRCODE.KeyDown
        If e.KeyCode = Keys.Enter Then
            Try
                Dim sourceString As String()
                sourceString = QRCODE.Text.Split(";"c)


                If Len(sourceString(0)) > 9 Then
                    MsgBox("批號不可輸入超過9碼!!")
                    Exit Sub
                End If
                ' If the text has no ';', indexing part 1 throws before either field is set; the
                ' empty Catch swallows this, and focus and GetData still run.
                r51_02.Text = sourceString(1)
                r51_21.Text = sourceString(0)


            Catch ex As Exception

            End Try
            nCnt = 0
            r51_51.Focus()

            GetData()

        End If
    End Sub


    ''' <summary>
    ''' Validates the two text fields and a positive numeric r51_51, then chooses an update or an
    ''' insert depending on whether a row with the current R51_01/R51_03 key already exists.
    ''' </summary>
    Sub Insr51()
        If r51_21.Text.Trim = "" Then
            MsgBox("批號尚未輸入!!")
            Exit Sub
        End If
        If r51_02.Text.Trim = "" Then
            MsgBox("成品型號尚未輸入!!")
            Exit Sub
        End If
        If r51_51.Text.Trim = "" Then
            MsgBox("完成數量尚未輸入!!")
            Exit Sub
        End If
        If Not IsNumeric(r51_51.Text.Trim) OrElse Convert.ToDecimal(r51_51.Text.Trim) <= 0 Then
            MsgBox("完成數量尚未輸入!!")
            Exit Sub
        End If

        Dim drconnection As New SqlCeConnection(DataModule.ConnectStringCe)

        drconnection.Open()
        Dim drcommand As New SqlCeCommand("", drconnection)

        ' The key fields are filled only when a record is picked in btnOpWin_Click_1, so a match
        ' here means the user is editing an existing stored row; single quotes are doubled because
        ' this lookup builds its SQL as text.
        If DataModule.String_ReturnCe("select R51_01 from R51 where R51_01='" & R51_01.Text.Trim.Replace("'", "''") & "' and R51_03='" & R51_03.Text.Trim.Replace("'", "''") & "' ") <> "" Then
            Try


                drcommand.CommandText = " update R51 set R51_21=@R51_21,R51_02=@R51_02,R51_14=@R51_14,R51_35=@R51_35,R51_36=@R51_36,R51_37=@R51_37, " & _
            "R51_38=@R51_38,R51_51=@R51_51,R51_55=@R51_55,R51_56=@R51_56  " & _
        "where R51_01=@R51_01  and R51_03=@R51_03 "

                drcommand.Parameters.Clear()


                drcommand.Parameters.Add("@R51_01", SqlDbType.NVarChar).Value = R51_01.Text.Trim
                drcommand.Parameters.Add("@R51_03", SqlDbType.NVarChar).Value = R51_03.Text.Trim
                drcommand.Parameters.Add("@R51_21", SqlDbType.NVarChar).Value = r51_21.Text.Trim
                drcommand.Parameters.Add("@R51_02", SqlDbType.NVarChar).Value = r51_02.Text.Trim
                drcommand.Parameters.Add("@R51_14", SqlDbType.NVarChar).Value = r51_14.Text.Trim
                drcommand.Parameters.Add("@R51_35", SqlDbType.NVarChar).Value = r51_35.Text.Trim
                drcommand.Parameters.Add("@R51_36", SqlDbType.NVarChar).Value = r51_36.Text.Trim
                drcommand.Parameters.Add("@R51_37", SqlDbType.NVarChar).Value = r51_37.Text.Trim
                drcommand.Parameters.Add("@R51_38", SqlDbType.NVarChar).Value = r51_38.Text.Trim
                drcommand.Parameters.Add("@R51_51", SqlDbType.NVarChar).Value = r51_51.Text.Trim
                drcommand.Parameters.Add("@R51_55", SqlDbType.NVarChar).Value = r51_55.Text.Trim
                drcommand.Parameters.Add("@R51_56", SqlDbType.NVarChar).Value = r51_56.Text.Trim
                drcommand.ExecuteNonQuery()
                ' Resets the form right after a successful update; the caller then resets it again
                ' after uploading.
                ClearITEM()
                QRCODE.Focus()
            Catch ex As Exception
                MsgBox("修改失敗:" + ex.ToString)
                DataModule.LorbeNix_log("修改失敗:" + ex.ToString, 0)

            Finally
                drconnection.Close()
                drconnection.Dispose()
            End Try
        Else


            ' A new row gets its key from the local clock: R51_01 is the time as HH:mm:ss and
            ' R51_03 is the date as yyyyMMdd, for example 14:05:09 and 20240101.
            Try
                Dim C_Date, I_Date As String
                C_Date = Now.ToString("HH:mm:ss")
                I_Date = Today.ToString("yyyyMMdd").Trim
                drcommand.CommandText = "insert R51 (R51_01,R51_03,R51_21,R51_02,R51_14,R51_35,R51_36,R51_37,R51_38,R51_51,R51_55,R51_56) values(@R51_01,@R51_03,@R51_21,@R51_02,@R51_14,@R51_35,@R51_36,@R51_37,@R51_38,@R51_51,@R51_55,@R51_56) "

                drcommand.Parameters.Clear()

                drcommand.Parameters.Add("@R51_01", SqlDbType.NVarChar).Value = C_Date
                drcommand.Parameters.Add("@R51_03", SqlDbType.NVarChar).Value = I_Date
                drcommand.Parameters.Add("@R51_21", SqlDbType.NVarChar).Value = r51_21.Text.Trim
                drcommand.Parameters.Add("@R51_02", SqlDbType.NVarChar).Value = r51_02.Text.Trim
                drcommand.Parameters.Add("@R51_14", SqlDbType.NVarChar).Value = r51_14.Text.Trim
                drcommand.Parameters.Add("@R51_35", SqlDbType.NVarChar).Value = r51_35.Text.Trim
                drcommand.Parameters.Add("@R51_36", SqlDbType.NVarChar).Value = r51_36.Text.Trim
                drcommand.Parameters.Add("@R51_37", SqlDbType.NVarChar).Value = r51_37.Text.Trim
                drcommand.Parameters.Add("@R51_38", SqlDbType.NVarChar).Value = r51_38.Text.Trim
                drcommand.Parameters.Add("@R51_51", SqlDbType.NVarChar).Value = r51_51.Text.Trim
                drcommand.Parameters.Add("@R51_55", SqlDbType.NVarChar).Value = r51_55.Text.Trim
                drcommand.Parameters.Add("@R51_56", SqlDbType.NVarChar).Value = r51_56.Text.Trim
                drcommand.ExecuteNonQuery()
                ' Saves the multiplier and the end hour and minute as the new R02 defaults, so
                ' GetData proposes this record's end time as the next record's start.
                drcommand.CommandText = "update R02 set R02_01=@R02_01,R02_50=@R02_50,R02_51=@R02_51,R02_52=@R02_52 where R02_00='1' "
                drcommand.Parameters.Clear()
                drcommand.Parameters.Add("@R02_01", SqlDbType.NVarChar).Value = I_Date
                drcommand.Parameters.Add("@R02_50", SqlDbType.NVarChar).Value = r51_56.Text
                drcommand.Parameters.Add("@R02_51", SqlDbType.NVarChar).Value = r51_37.Text
                drcommand.Parameters.Add("@R02_52", SqlDbType.NVarChar).Value = r51_38.Text
                drcommand.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("存檔失敗:" + ex.ToString)
                DataModule.LorbeNix_log("存檔失敗:" + ex.ToString, 0)
            Finally
                drconnection.Close()
                drconnection.Dispose()
            End Try
        End If


    End Sub
    ''' <summary>
    ''' Sends every local R51 row to the web service in one SAVE_r51 call, then clears the table
    ''' only when the call returns an empty string. On any other result the rows stay in R51 and are
    ''' sent again on the next save.
    ''' </summary>
    Sub UpLoadr51()

        Dim drconnection As New SqlCeConnection(DataModule.ConnectStringCe)
        drconnection.Open()
        Dim drcommand As New SqlCeCommand("", drconnection)
        Try
            Dim DrDataAdapter As SqlCeDataAdapter
            Dim SQLCMD As String
            Dim dsTable As New DataSet

            If Not dsTable.Tables("Header") Is Nothing Then
                dsTable.Tables("Header").Clear()
            End If
            SQLCMD = ""
            ' GROUP BY on every selected column merges rows that are identical in all twelve
            ' fields into one; ORDER BY sorts by date, then by time.
            SQLCMD = "SELECT R51_01,R51_03,R51_21,R51_02,R51_14,R51_35,R51_36,R51_37,R51_38,R51_51,R51_55,R51_56  " & _
            "FROM R51 WITH (NOLOCK)  WHERE 1=1  " & _
            "GROUP BY R51_01,R51_03,R51_21,R51_02,R51_14,R51_35,R51_36,R51_37,R51_38,R51_51,R51_55,R51_56  " & _
            "ORDER BY R51_03,R51_01 "


            DrDataAdapter = New SqlCeDataAdapter(SQLCMD, drconnection)
            DrDataAdapter.Fill(dsTable, "Header")
            ' With no stored rows, nothing is sent and R02 is left unchanged.
            If dsTable.Tables("Header").Rows.Count = 0 Then
                Me.Enabled = True
                Exit Sub
            End If
            ' The DSN value comes from R00 again here and is passed to both GET_TIME and SAVE_r51.
            Dim DSN As String = DataModule.String_ReturnCe("select R00_01 from R00 where 1=1 ")

            Dim drRow As DataRow
            Dim ii As Integer

            ' The array is sized to the row count, and ii fills it in row order.
            Dim Table_m(dsTable.Tables("Header").Rows.Count - 1) As WebReference.Table_r51
            ii = 0
            For Each drRow In dsTable.Tables("Header").Rows
                Dim timeStr As String
                Dim dateStr As String
                ' Each row is stamped with the server time plus ii seconds instead of its local
                ' key, so rows in one upload get distinct times; for example, three rows get
                ' offsets 0, 1 and 2 seconds.
                Dim Date_Str As String = GetTime("yyyy/MM/dd HH:mm:ss", DSN, ii)


                timeStr = Convert.ToDateTime(Date_Str).ToString("HH:mm:ss")
                dateStr = Convert.ToDateTime(Date_Str).ToString("yyyyMMdd")

                Dim m As New WebReference.Table_r51
                ' The fixed values "A" and "N", the four empty fields and the current user ID are
                ' set the same way for every row sent.
                m.r51_00_NO = "A"
                m.r51_01_NO = timeStr
                m.r51_03_NO = dateStr

                m.r51_21_NO = drRow.Item("R51_21").ToString.Trim
                m.r51_02_NO = drRow.Item("R51_02").ToString.Trim
                m.r51_05_NO = "N"
                m.r51_14_NO = drRow.Item("R51_14").ToString.Trim
                m.r51_35_NO = drRow.Item("R51_35").ToString.Trim
                m.r51_36_NO = drRow.Item("R51_36").ToString.Trim
                m.r51_37_NO = drRow.Item("R51_37").ToString.Trim
                m.r51_38_NO = drRow.Item("R51_38").ToString.Trim
                m.r51_51_NO = drRow.Item("R51_51").ToString.Trim
                m.r51_55_NO = drRow.Item("R51_55").ToString.Trim
                m.r51_56_NO = drRow.Item("R51_56").ToString.Trim
                m.r51_81_NO = ""
                m.r51_82_NO = ""
                m.r51_83_NO = ""
                m.r51_89_NO = ""
                m.r51_90_NO = UserID.Text
                ii = ii + 1
                Table_m(ii - 1) = m
            Next

            Dim TS As New WebReference.Service1
            Dim ReturnStr As String = TS.SAVE_r51(DSN, Table_m)


            ' An empty return string from SAVE_r51 is treated as success.
            If ReturnStr = "" Then

                Dim dateStr As String
                ' ii now equals the row count, so this server time is offset by that many seconds;
                ' only its date part is kept.
                Dim Date_Str As String = GetTime("yyyy/MM/dd HH:mm:ss", DSN, ii)


                dateStr = Convert.ToDateTime(Date_Str).ToString("yyyyMMdd")
                drcommand.CommandText = "update R02 set R02_01=@R02_01,R02_50=@R02_50,R02_51=@R02_51,R02_52=@R02_52 where R02_00='1' "
                drcommand.Parameters.Clear()
                drcommand.Parameters.Add("@R02_01", SqlDbType.NVarChar).Value = dateStr
                ' drRow still refers to the last row the For Each visited, so R02 takes its
                ' multiplier and end time from the latest row in date and time order.
                drcommand.Parameters.Add("@R02_50", SqlDbType.NVarChar).Value = drRow.Item("R51_56").ToString.Trim
                drcommand.Parameters.Add("@R02_51", SqlDbType.NVarChar).Value = drRow.Item("R51_37").ToString.Trim
                drcommand.Parameters.Add("@R02_52", SqlDbType.NVarChar).Value = drRow.Item("R51_38").ToString.Trim
                drcommand.ExecuteNonQuery()
                Me.Enabled = True
                MsgBox("上傳成功!!")
                drcommand.Parameters.Clear()
                ' Deletes every R51 row once the upload has been accepted.
                drcommand.CommandText = "DELETE R51 "
                drcommand.ExecuteNonQuery()
            Else
                Me.Enabled = True
                MsgBox("上傳失敗:" + ReturnStr)
                DataModule.LorbeNix_log("上傳失敗:" + ReturnStr, 0)

                drconnection.Close()
                drconnection.Dispose()
                Exit Sub

            End If
        Catch ex As Exception
            Me.Enabled = True
            MsgBox("上傳失敗!!")
            DataModule.LorbeNix_log("上傳失敗:" + ex.ToString, 0)
        Finally
            drconnection.Close()
            drconnection.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Fills the time fields for a newly scanned item. The multiplier and start time come from R02,
    ''' the end time is the current local hour and minute, and getr51_55 then derives R51_55.
    ''' </summary>
    Sub GetData()
        Try


            Dim strNow As String
            strNow = GetTime("yyyy/MM/dd HH:mm:ss")
            ' When the day has changed, resets the R02 boxes in memory only to multiplier 10 and
            ' start 08:00; the R02 table is written later by Insr51 or UpLoadr51.
            If Convert.ToDateTime(strNow).ToString("yyyyMMdd") <> R02_01.Text.Trim Then
                R02_01.Text = Convert.ToDateTime(strNow).ToString("yyyyMMdd").Trim
                R02_50.Text = "10"
                R02_51.Text = "08"
                R02_52.Text = "00"
            End If

            r51_56.Text = R02_50.Text.Trim
            r51_35.Text = R02_51.Text.Trim
            r51_36.Text = R02_52.Text.Trim
            r51_37.Text = Convert.ToDateTime(strNow).ToString("HH").Trim
            r51_38.Text = Convert.ToDateTime(strNow).ToString("mm").Trim
            getr51_55()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Formats the local clock with the given pattern and returns "0" if formatting throws.
    ''' </summary>
    Public Function GetTime(ByVal str As String) As String
        Dim strTime As String = "0"
        Try

            strTime = Now.ToString(str)

        Catch ex As Exception
        End Try
        Return strTime
    End Function

    Public Function GetTime(ByVal str As String, ByVal DSN As String, ByVal I As Integer) As String
        Dim strTime As String = "0"
        Dim Date_Str As String
        Try
            Dim TS As New WebReference.Service1

            Date_Str = TS.GET_TIME(DSN)

            strTime = Convert.ToDateTime(Date_Str).AddSeconds(I).ToString(str)

        Catch ex As Exception
        End Try
        Return strTime
    End Function
    ''' <summary>
    ''' Works out R51_55 as elapsed minutes from start to end times the multiplier. For example,
    ''' start 08:00 and end 10:30 give m1=480 and m2=630; 150 minutes times r51_56=10 gives 1500.
    ''' </summary>
    Sub getr51_55()
        Dim r51_55x, m1, m2 As Integer
        Try


            m1 = Convert.ToInt16(r51_35.Text) * 60 + Convert.ToInt16(r51_36.Text)
            m2 = Convert.ToInt16(r51_37.Text) * 60 + Convert.ToInt16(r51_38.Text)

            r51_55x = m2 - m1
            ' A negative span shows a message only while nCnt is 0, then reloads defaults through
            ' GetData. Because nCnt is now 1, the getr51_55 call inside GetData cannot show the
            ' message or recurse again, and R51_55 keeps its old value if the span is still
            ' negative.
            If r51_55x < 0 Then
                If nCnt = 0 Then
                    nCnt = nCnt + 1
                    MsgBox("時間錯誤!!")
                    GetData()
                    Exit Sub
                End If
            Else
                ' Any non-numeric field makes Convert.ToInt16 throw, and the empty Catch then
                ' leaves R51_55 unchanged.
                r51_55.Text = (r51_55x * Convert.ToInt16(r51_56.Text)).ToString
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Makes sure the quantity box shows at least "0" and selects it, so typing replaces the value.
    ''' </summary>
    Private Sub r51_51_GotFocus(sender As Object, e As System.EventArgs) Handles r51_51.GotFocus
        If r51_51.Text = "" Then r51_51.Text = "0"
        r51_51.SelectAll()
    End Sub

    ''' <summary>
    ''' Unlike ClearITEM, this leaves R51_01 and R51_03 and the R02 boxes as they are, so a record
    ''' loaded from the picker keeps its key and the next save updates it.
    ''' </summary>
    Private Sub BtnClear_Click(sender As Object, e As System.EventArgs) Handles BtnClear.Click
        QRCODE.Text = ""
        r51_21.Text = ""
        r51_02.Text = ""
        r51_51.Text = "0"
        r51_35.Text = ""
        r51_36.Text = ""
        r51_37.Text = ""
        r51_38.Text = ""
        r51_56.Text = ""
        r51_55.Text = ""
        r51_14.Text = ""
        QRCODE.Focus()
    End Sub

    ''' <summary>
    ''' F1 runs the same save, upload and reset sequence as btnSave but skips ToUPPER. Enter in any
    ''' of the three handled fields moves focus to r51_14.
    ''' </summary>
    Private Sub r51_51_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles r51_51.KeyDown, r51_35.KeyDown, r51_14.KeyDown
        If e.KeyCode = Keys.F1 Then
            Insr51()
            UpLoadr51()
            ClearITEM()

            QRCODE.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            r51_14.Focus()
        End If
    End Sub

    Private Sub r51_14_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles r51_14.LostFocus, r51_02.LostFocus
        ToUPPER()
    End Sub

    Private Sub btnOpWin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Opens the picker with r51_21 and r51_02 as filters. When the dialog sets YN to "Y" and a row
    ''' index is given, the selected grid row is copied back, including the key columns 0 and 4, so
    ''' the next save updates that stored row instead of inserting one.
    ''' </summary>
    Private Sub btnOpWin_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpWin.Click
        Dim aForm As New openwin1

        If r51_21.Text.Trim <> "" Then aForm.QryValue1.Text = r51_21.Text.Trim
        If r51_02.Text.Trim <> "" Then aForm.QryValue2.Text = r51_02.Text.Trim


        aForm.ShowDialog()
        If aForm.YN.Text.Trim = "Y" Then
            Dim I As Integer = 0
            If aForm.RowIndex1.Text.Trim <> "" Then
                I = aForm.RowIndex1.Text
                R51_01.Text = aForm.Grid1.Item(I, 0).ToString.Trim
                R51_03.Text = aForm.Grid1.Item(I, 4).ToString.Trim
                r51_21.Text = aForm.Grid1.Item(I, 1).ToString.Trim
                r51_02.Text = aForm.Grid1.Item(I, 2).ToString.Trim
                r51_14.Text = aForm.Grid1.Item(I, 5).ToString.Trim
                r51_35.Text = aForm.Grid1.Item(I, 6).ToString.Trim
                r51_36.Text = aForm.Grid1.Item(I, 7).ToString.Trim
                r51_37.Text = aForm.Grid1.Item(I, 8).ToString.Trim
                r51_38.Text = aForm.Grid1.Item(I, 9).ToString.Trim
                r51_51.Text = aForm.Grid1.Item(I, 3).ToString.Trim
                r51_55.Text = aForm.Grid1.Item(I, 10).ToString.Trim
                r51_56.Text = aForm.Grid1.Item(I, 11).ToString.Trim
                r51_55.Focus()
            End If
        End If
        aForm.Dispose()
    End Sub

    Private Sub QRCODE_TextChanged(sender As Object, e As System.EventArgs) Handles QRCODE.TextChanged

    End Sub
End Class
