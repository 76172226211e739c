Imports System.IO
Imports System.Reflection

''' <summary>
''' Each test starts with no database and no log, and with the web service stand-in answering on
''' a fresh copy of its store; it closes the windows it leaves open. The helpers act as a user
''' does: menu items by their text, keys into boxes, and an answer for each window that opens.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Protected Const Db As String = "\program files\LorbeNix\Warehousingmb.sdf"
    Protected Const Log As String = "\Program Files\LorbeNix\LorbeNixlog.txt"
    Protected Shared ReadOnly Store As String = Path.Combine(Path.GetTempPath(), "LorbeNixStore")
    Private Shared Listener As Net.HttpListener

    Protected Sub New()
        File.Delete(Db)
        File.Delete(Log)
        Directory.CreateDirectory(Store)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "WH01.xml"), Path.Combine(Store, "WH01.xml"), True)
        If Listener Is Nothing Then Listener = Service1.Start(Store, 8732)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            f.Dispose()
        Next
    End Sub

    Private Shared ReadOnly Answered As New HashSet(Of Form)

    ''' <summary>
    ''' Runs the action; each modal window that opens meanwhile gets the next answer, and each
    ''' message box is read and closed. Returns the message boxes' texts.
    ''' </summary>
    Protected Shared Function Run(ByVal action As Action, ByVal ParamArray answers() As Action(Of Form)) As List(Of String)
        Dim texts As New List(Of String)
        Dim waiting As New Queue(Of Action(Of Form))(answers)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                       If Not f.Modal OrElse Not f.Visible OrElse Answered.Contains(f) Then Continue For
                                       If f.GetType.Name = "MessageBoxForm" Then
                                           Answered.Add(f)
                                           texts.Add(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                           f.Close()
                                       ElseIf waiting.Count > 0 Then
                                           Answered.Add(f)
                                           waiting.Dequeue()(f)
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return texts
    End Function

    Protected Shared Function Shown(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T).Last
    End Function

    Protected Shared Function Open(Of T As {Form, New})() As T
        Dim f As New T
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Taps the form's menu item with that text.
    ''' </summary>
    Protected Shared Sub Menu(ByVal f As Form, ByVal text As String)
        Dim items As New List(Of MenuItem)(f.Menu.MenuItems.Cast(Of MenuItem))
        For i As Integer = 0 To Integer.MaxValue
            If items(i).Text = text Then
                items(i).PerformClick()
                Return
            End If
            items.AddRange(items(i).MenuItems.Cast(Of MenuItem))
        Next
    End Sub

    Protected Shared Function Ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return f.Controls.Find(name, True)(0)
    End Function

    ''' <summary>
    ''' Raises one of the control's own events, such as OnKeyDown or OnLostFocus.
    ''' </summary>
    Protected Shared Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    ''' <summary>
    ''' Types into the box as a user does: focus in, text, focus out.
    ''' </summary>
    Protected Shared Sub Type(ByVal box As TextBox, ByVal text As String)
        Raise(box, "OnGotFocus", EventArgs.Empty)
        box.Text = text
        Raise(box, "OnLostFocus", EventArgs.Empty)
    End Sub

    Protected Shared Sub Key(ByVal f As Form, ByVal name As String, ByVal k As Keys)
        Raise(Ctl(Of Control)(f, name), "OnKeyDown", New KeyEventArgs(k))
    End Sub

    ''' <summary>
    ''' A lookup window's answer: query, tap the row, 確定.
    ''' </summary>
    Protected Shared Function Pick(ByVal row As Integer) As Action(Of Form)
        Return Sub(f As Form)
                   Ctl(Of Button)(f, "btnQry").PerformClick()
                   Dim grid As DataGrid = Ctl(Of DataGrid)(f, "Grid1")
                   grid.CurrentRowIndex = row
                   Raise(grid, "OnClick", EventArgs.Empty)
                   Menu(f, "確定")
               End Sub
    End Function

    ''' <summary>
    ''' A lookup window's answer that tries it out and cancels: the number of rows the typed
    ''' queries list, what a query matching nothing shows, whether the window takes input again
    ''' after a query fails on a missing database file, and the input method while in the first
    ''' query box and after it.
    ''' </summary>
    Protected Shared Function TryOut(ByVal seen As List(Of String)) As Action(Of Form)
        Return Sub(f As Form)
                   Dim query As Button = Ctl(Of Button)(f, "btnQry")
                   Dim first As TextBox = Ctl(Of TextBox)(f, "QryValue1")
                   Dim panel As Microsoft.WindowsCE.Forms.InputPanel = f.GetType.GetProperty("InputPanel1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                   query.PerformClick()
                   seen.Add(CType(Ctl(Of DataGrid)(f, "Grid1").DataSource, DataTable).Rows.Count.ToString)
                   Ctl(Of TextBox)(f, "QryValue2").Text = "ZZ"
                   seen.AddRange(Run(AddressOf query.PerformClick))
                   File.Move(Db, Db & ".away")
                   Try
                       query.PerformClick()
                   Catch ex As SqlServerCe.SqlCeException
                       seen.Add(f.Enabled.ToString)
                       ' A window left out of use would not close here.
                       f.Enabled = True
                   End Try
                   File.Move(Db & ".away", Db)
                   Raise(first, "OnGotFocus", EventArgs.Empty)
                   seen.Add(panel.CurrentInputMethod.Name & panel.Enabled)
                   Raise(first, "OnLostFocus", EventArgs.Empty)
                   seen.Add(panel.CurrentInputMethod.Name & panel.Enabled)
                   Menu(f, "取消")
               End Sub
    End Function

    Protected Shared Function Answer(ByVal text As String) As Action(Of Form)
        Return Sub(f As Form) Menu(f, text)
    End Function

    Protected Shared Function Value(ByVal sql As String) As String
        Return DataModule.String_ReturnCe(sql)
    End Function

    ''' <summary>
    ''' Puts records into the store's table at every second of the next minute, so that the next
    ''' upload's records stand there already.
    ''' </summary>
    Protected Shared Sub Occupy(ByVal table As String)
        Dim ds As New DataSet
        ds.ReadXml(Path.Combine(Store, "WH01.xml"))
        Dim t As DataTable = ds.Tables.Add(table)
        t.Columns.Add(table & "_01_NO")
        t.Columns.Add(table & "_03_NO")
        For s As Integer = 0 To 59
            t.Rows.Add(Now.AddSeconds(s).ToString("HH:mm:ss"), Now.AddSeconds(s).ToString("yyyyMMdd"))
        Next
        ds.WriteXml(Path.Combine(Store, "WH01.xml"))
    End Sub

    Protected Shared Sub UseDSN(ByVal dsn As String)
        DataModule.DataChang("update R00 set R00_01='" & dsn & "'", "", "", "")
    End Sub

    Protected Shared Function StoreRows(ByVal table As String) As DataRow()
        Dim ds As New DataSet
        ds.ReadXml(Path.Combine(Store, "WH01.xml"))
        If ds.Tables(table) Is Nothing Then Return {}
        Return ds.Tables(table).Select()
    End Function
End Class
