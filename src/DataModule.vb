Imports System.Data.SqlServerCe

''' <summary>
''' The local database (SQL Server CE), its R00 settings and the log, shared by every screen.
''' </summary>
Public Module DataModule

    Public Function ConnectStringCe() As String
        Return "Data Source=\program files\LorbeNix\Warehousingmb.sdf"
    End Function

    ''' <summary>
    ''' The first column of the first row as text; "" when there is no row, a NULL or the query
    ''' fails (as before the database exists).
    ''' </summary>
    Public Function String_ReturnCe(ByVal strSql As String) As String
        Dim cn As New SqlCeConnection(ConnectStringCe)
        String_ReturnCe = ""
        Try
            cn.Open()
            Dim cm As New SqlCeCommand(strSql, cn)
            Dim dr As SqlCeDataReader = cm.ExecuteReader
            If dr.Read Then String_ReturnCe = dr.Item(0).ToString
            dr.Close()
        Catch ex As Exception
            String_ReturnCe = ""
        Finally
            cn.Close()
            cn.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' True when the table does not exist yet, so that the caller creates it.
    ''' </summary>
    Public Function ChkTableExists(ByVal TableName As String, ByVal cm As SqlCeCommand) As Boolean
        cm.CommandText = "select count(*) from INFORMATION_SCHEMA.TABLES where TABLE_NAME=@TABLE_NAME "
        cm.Parameters.Clear()
        cm.Parameters.AddWithValue("@TABLE_NAME", TableName)
        Dim dr As SqlCeDataReader = cm.ExecuteReader
        dr.Read()
        ChkTableExists = (CInt(dr.Item(0)) = 0)
        dr.Close()
        cm.Parameters.Clear()
    End Function

    ''' <summary>
    ''' Creates the database file when it is missing, and R00 with its one row keyed '1': R00_01
    ''' the DSN sent to the web service, R00_03 the date the accounts were last updated, R00_06
    ''' debug mode and R00_11, R00_12, R00_13 the work screens Form1 offers.
    ''' </summary>
    Public Sub CreateR00()
        If IO.File.Exists("\program files\LorbeNix\Warehousingmb.sdf") = False Then
            Dim engine As New SqlCeEngine(ConnectStringCe)
            engine.CreateDatabase()
        End If
        Dim cn As New SqlCeConnection(ConnectStringCe)
        cn.Open()
        Dim cm As New SqlCeCommand("", cn)
        If ChkTableExists("R00", cm) = True Then
            cm.CommandText = "create table R00 ( " & _
                       " R00_00  nvarchar(1)  ," & _
                       " R00_01  nvarchar(20) ," & _
                       " R00_03  datetime     ," & _
                       " R00_06  nvarchar(1)  ," & _
                       " R00_11  nvarchar(1)  ," & _
                       " R00_12  nvarchar(1)  ," & _
                       " R00_13  nvarchar(1)   " & _
                       ") "
            cm.ExecuteNonQuery()
            cm.CommandText = "CREATE UNIQUE INDEX R00_K ON R00 (R00_00)  "
            cm.ExecuteNonQuery()
            cm.CommandText = "insert R00 (R00_00,R00_01,R00_06,R00_11,R00_12,R00_13) values (@R00_00,@R00_01,@R00_06,@R00_11,@R00_12,@R00_13) "
            cm.Parameters.AddWithValue("@R00_00", "1")
            cm.Parameters.AddWithValue("@R00_01", "WH01")
            cm.Parameters.AddWithValue("@R00_06", "N")
            cm.Parameters.AddWithValue("@R00_11", "N")
            cm.Parameters.AddWithValue("@R00_12", "N")
            cm.Parameters.AddWithValue("@R00_13", "N")
            cm.ExecuteNonQuery()
        End If
        cn.Close()
        cn.Dispose()
    End Sub

    ''' <summary>
    ''' Runs a statement on the local database. The other arguments are not used here.
    ''' </summary>
    Public Sub DataChang(ByVal strSql As String, ByVal str1 As String, ByVal str2 As String, ByVal str3 As String)
        Dim cn As New SqlCeConnection(ConnectStringCe)
        Try
            cn.Open()
            Dim cm As New SqlCeCommand(strSql, cn)
            cm.ExecuteNonQuery()
        Catch ex As SqlCeException
            ShowCEErrors(ex)
        Finally
            cn.Close()
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Appends a dated line to the log, in the Unicode that PDA100's 清除記錄檔 writes.
    ''' </summary>
    Public Sub LorbeNix_log(ByVal strLog As String, ByVal n As Integer)
        Dim sw As New IO.StreamWriter("\Program Files\LorbeNix\LorbeNixlog.txt", True, Text.Encoding.Unicode)
        sw.WriteLine(Now.ToString("yyyy/MM/dd HH:mm:ss") & " " & strLog)
        sw.Close()
        sw.Dispose()
    End Sub

    ''' <summary>
    ''' The picture fills the form and a transparent label cannot show it through, so the texts of
    ''' the transparent labels beside it are drawn onto the picture in their place.
    ''' </summary>
    Public Sub DrawLabelOnPictureBox(ByVal pb As PictureBox, ByVal g As Graphics)
        For Each c As Control In pb.Parent.Controls
            If TypeOf c Is Label AndAlso c.BackColor = Color.Transparent Then
                Dim lbl As Label = CType(c, Label)
                Dim sf As New StringFormat(StringFormatFlags.NoClip)
                If lbl.TextAlign.ToString.EndsWith("Center") Then sf.Alignment = StringAlignment.Center
                If lbl.TextAlign.ToString.EndsWith("Right") Then sf.Alignment = StringAlignment.Far
                lbl.Visible = False
                g.DrawString(lbl.Text, lbl.Font, New SolidBrush(lbl.ForeColor), New RectangleF(lbl.Left - pb.Left, lbl.Top - pb.Top, lbl.Width, lbl.Height), sf)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shows the errors of a SqlCeException and logs them.
    ''' </summary>
    Public Sub ShowCEErrors(ByVal ex As SqlCeException)
        Dim strErr As String = ""
        For Each err As SqlCeError In ex.Errors
            strErr = strErr & err.Message & vbCrLf
        Next
        MsgBox(strErr)
        LorbeNix_log(strErr, 0)
    End Sub

End Module
