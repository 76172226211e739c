' Stand-in for the company's SOAP web service (Service1, SOAP 1.1 document/literal, namespace
' http://hospital.example/), which cannot be had here. It answers the calls the handheld makes,
' GET_TIME, GET_ACCOUNT_BY_u12, SAVE_r51, SAVE_u27 and SAVE_i27, over HttpListener on 127.0.0.1 at
' /LorbeNix_SVC/Service1.asmx. The DSN picks the company's data store, one DataSet XML file
' <store folder>/<DSN>.xml; a DSN without a store answers a SOAP fault.
' Usage: mono Service1.exe <store folder> [port, 8731]
Imports System.Data
Imports System.IO
Imports System.Net
Imports System.Security
Imports System.Text
Imports System.Xml

Public Module Service1

    Const Ns As String = "http://hospital.example/"
    Private Folder As String
    Private ReadOnly StoreLock As New Object

    Sub Main(ByVal args() As String)
        Start(args(0), If(args.Length > 1, CInt(args(1)), 8731))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ''' <summary>
    ''' Answers on 127.0.0.1:port from a background thread until the listener is stopped.
    ''' </summary>
    Public Function Start(ByVal storeFolder As String, ByVal port As Integer) As HttpListener
        Folder = storeFolder
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/LorbeNix_SVC/")
        listener.Start()
        Dim t As New Threading.Thread(Sub() Serve(listener))
        t.IsBackground = True
        t.Start()
        Return listener
    End Function

    Private Sub Serve(ByVal listener As HttpListener)
        While listener.IsListening
            Dim ctx As HttpListenerContext
            Try
                ctx = listener.GetContext()
            Catch ex As Exception
                Exit While
            End Try
            Dim body As String
            Try
                If ctx.Request.Url.AbsolutePath <> "/LorbeNix_SVC/Service1.asmx" Then Throw New ApplicationException("No such service: " & ctx.Request.Url.AbsolutePath)
                Dim doc As New XmlDocument
                doc.Load(ctx.Request.InputStream)
                Dim request As XmlElement = doc.DocumentElement.Item("Body", "http://schemas.xmlsoap.org/soap/envelope/").FirstChild
                body = Reply(request, request.Item("DSN", Ns).InnerText)
            Catch ex As Exception
                ctx.Response.StatusCode = 500
                body = "<soap:Fault><faultcode>soap:Server</faultcode><faultstring>" & SecurityElement.Escape(ex.Message) & "</faultstring></soap:Fault>"
            End Try
            Dim bytes() As Byte = Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body>" & body & "</soap:Body></soap:Envelope>")
            ctx.Response.ContentType = "text/xml; charset=utf-8"
            ctx.Response.ContentLength64 = bytes.Length
            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
            ctx.Response.Close()
        End While
    End Sub

    Private Function Reply(ByVal request As XmlElement, ByVal dsn As String) As String
        Dim file As String = Path.Combine(Folder, dsn & ".xml")
        If dsn = "" OrElse Not IO.File.Exists(file) Then Throw New ApplicationException("DSN " & dsn & " has no data store")
        Dim name As String = request.LocalName
        Dim result As New StringBuilder
        SyncLock StoreLock
            Dim store As New DataSet
            store.ReadXml(file)
            Select Case name
                Case "GET_TIME"
                    result.Append(Now.ToString("yyyy/MM/dd HH:mm:ss"))
                Case "GET_ACCOUNT_BY_u12"
                    ' The open purchase-order lines, each field an element in the store's order; a store
                    ' with no lines has no u12 table and answers an empty list.
                    Dim lines As DataTable = If(store.Tables("u12"), New DataTable)
                    For Each row As DataRow In lines.Rows
                        result.Append("<ACCOUNT_u12>")
                        For Each col As DataColumn In lines.Columns
                            result.Append("<" & col.ColumnName & ">" & SecurityElement.Escape(row(col).ToString) & "</" & col.ColumnName & ">")
                        Next
                        result.Append("</ACCOUNT_u12>")
                    Next
                Case "SAVE_r51", "SAVE_u27", "SAVE_i27"
                    result.Append(SecurityElement.Escape(Save(store, file, name.Substring(5), request)))
                Case Else
                    Throw New ApplicationException("No such method: " & name)
            End Select
        End SyncLock
        Return "<" & name & "Response xmlns=""" & Ns & """><" & name & "Result>" & result.ToString & "</" & name & "Result></" & name & "Response>"
    End Function

    ''' <summary>
    ''' Adds the batch's records to the DSN's table and answers "". A record whose date and time
    ''' already stand in that table is refused with a message naming it, and none of the batch is
    ''' stored.
    ''' </summary>
    Private Function Save(ByVal store As DataSet, ByVal file As String, ByVal table As String, ByVal request As XmlElement) As String
        If store.Tables(table) Is Nothing Then store.Tables.Add(table)
        Dim t As DataTable = store.Tables(table)
        For Each rec As XmlElement In request.GetElementsByTagName("Table_" & table, Ns)
            Dim row As DataRow = t.NewRow
            For Each field As XmlElement In rec.ChildNodes
                If Not t.Columns.Contains(field.LocalName) Then t.Columns.Add(field.LocalName)
                row(field.LocalName) = field.InnerText
            Next
            Dim recDate As String = row(table & "_03_NO").ToString
            Dim recTime As String = row(table & "_01_NO").ToString
            If t.Select(String.Format("{0}_03_NO='{1}' AND {0}_01_NO='{2}'", table, recDate.Replace("'", "''"), recTime.Replace("'", "''"))).Length > 0 Then
                Return table & " " & recDate & " " & recTime & " 資料已存在"
            End If
            t.Rows.Add(row)
        Next
        store.WriteXml(file)
        Return ""
    End Function

End Module
