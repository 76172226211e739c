' A search-and-pick dialog. It loads rows from the local SQL Server Compact table R51, filtered by
' two text boxes, into a styled DataGrid. When MutiSelect is "Y", the user can tick several rows.
' The result is left in YN ("Y" to confirm, "N" to cancel) and RowIndex1 (the last clicked row),
' for the code that opened the form to read. On load, the column styles are built first, then an
' empty query binds the table before any search is run.
Option Strict Off
Option Explicit On
Imports System.Data.SqlServerCe
Public Class openwin1

    ''' <summary>
    ''' Drawing is handed to DrawLabelOnPictureBox, using the Graphics object of the paint event.
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint

        ' ----- 畫出LABEL資料
        DrawLabelOnPictureBox(PictureBox1, e.Graphics)
    End Sub
    ''' <summary>
    ''' Handles a grid click: it stores the clicked row index and, in multi-select mode, toggles
    ''' that row's tick.
    ''' </summary>
    Private Sub Grid1_Clicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.Click
        Try
            ' The grid is disabled while the row changes, and the Catch turns it back on, so a
            ' failed toggle does not leave the grid locked.
            Grid1.Enabled = False
            Dim rr As Integer
            rr = Grid1.CurrentRowIndex

            '多筆勾選
            If MutiSelect.Text = "Y" Then
                ' Flips column 0 ("chk") between "" and "V". The query seeds chk as '', so every
                ' row starts unticked and the first click gives "V".
                CType(Grid1.DataSource, System.Data.DataTable).Rows(Grid1.CurrentRowIndex).Item(0) = IIf(CType(Grid1.DataSource, System.Data.DataTable).Rows(Grid1.CurrentRowIndex).Item(0) = "", "V", "")
            End If
            ' Selects the clicked row again, so the highlight stays on it after the cell value
            ' changes.
            Grid1.Select(rr)
            RowIndex1.Text = rr.ToString
            Grid1.Enabled = True

        Catch ex As Exception
            Grid1.Enabled = True
        
        End Try
    End Sub
    ''' <summary>
    ''' When nothing matches, a message is shown and focus stays where it was. Otherwise focus moves
    ''' to the grid, so Enter there confirms the choice.
    ''' </summary>
    Private Sub btnQry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQry.Click
        Call RefreshGrid(False)
        If CType(Grid1.DataSource, System.Data.DataTable).Rows.Count = 0 Then
            MsgBox("查無符合資料!!", vbOKOnly)
            Exit Sub
        Else
            Grid1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The table style maps to "dsMain", the table name RefreshGrid fills, so these columns apply
    ''' to that table. Widths are fractions of the screen width: on a 480-pixel screen, 0.05 gives
    ''' 24, 0.25 gives 120, 100/240 gives 200 and 50/240 gives 100.
    ''' </summary>
    Public Sub CreateGrid()
        Dim TS As New DataGridTableStyle

        ''-----產生DATAGRID COLUMNS
        Dim col0 As New DataGridTextBoxColumn
        Dim col1 As New DataGridTextBoxColumn
        Dim col2 As New DataGridTextBoxColumn
        Dim col3 As New DataGridTextBoxColumn
        Dim col4 As New DataGridTextBoxColumn

        Dim col5 As New DataGridTextBoxColumn
        Dim col6 As New DataGridTextBoxColumn
        Dim col7 As New DataGridTextBoxColumn
        Dim col8 As New DataGridTextBoxColumn
        Dim col9 As New DataGridTextBoxColumn
        Dim col10 As New DataGridTextBoxColumn
        Dim col11 As New DataGridTextBoxColumn
        Dim col12 As New DataGridTextBoxColumn

        col0.Format = ""
        col0.FormatInfo = Nothing
        col0.HeaderText = ""
        col0.MappingName = "chk"
        col0.Width = 0.05 * Screen.PrimaryScreen.Bounds.Width

        col1.Format = ""
        col1.FormatInfo = Nothing
        col1.HeaderText = "上傳時間"
        col1.MappingName = "R51_01"

        col1.Width = 0.25 * Screen.PrimaryScreen.Bounds.Width

        col2.Format = ""
        col2.FormatInfo = Nothing
        col2.HeaderText = "批號"
        col2.MappingName = "R51_21"
        col2.Width = 100 / 240 * Screen.PrimaryScreen.Bounds.Width

        col3.Format = ""
        col3.FormatInfo = Nothing
        col3.HeaderText = "成品型號"
        col3.MappingName = "R51_02"
        col3.Width = 100 / 240 * Screen.PrimaryScreen.Bounds.Width

        col4.Format = ""
        col4.FormatInfo = Nothing
        col4.HeaderText = "數量"
        col4.MappingName = "R51_51"
        col4.Width = 50 / 240 * Screen.PrimaryScreen.Bounds.Width

        col5.Format = ""
        col5.FormatInfo = Nothing
        col5.HeaderText = "上傳日期"
        col5.MappingName = "R51_03"
        ' Width 0 hides columns 5 to 12 on screen, but their values stay in each bound row.
        col5.Width = 0

        col6.Format = ""
        col6.FormatInfo = Nothing
        col6.HeaderText = "庫別代號"
        col6.MappingName = "R51_14"
        col6.Width = 0

        col7.Format = ""
        col7.FormatInfo = Nothing
        col7.HeaderText = "前次時間(時)"
        col7.MappingName = "R51_35"
        col7.Width = 0

        col8.Format = ""
        col8.FormatInfo = Nothing
        col8.HeaderText = "前次時間(分)"
        col8.MappingName = "R51_36"
        col8.Width = 0

        col9.Format = ""
        col9.FormatInfo = Nothing
        col9.HeaderText = "此次時間(時)"
        col9.MappingName = "R51_37"
        col9.Width = 0

        col10.Format = ""
        col10.FormatInfo = Nothing
        col10.HeaderText = "此次時間(分)"
        col10.MappingName = "R51_38"
        col10.Width = 0

        col11.Format = ""
        col11.FormatInfo = Nothing
        col11.HeaderText = "工作時間"
        col11.MappingName = "R51_55"
        col11.Width = 0

        col12.Format = ""
        col12.FormatInfo = Nothing
        col12.HeaderText = "工作人數"
        col12.MappingName = "R51_56"
        col12.Width = 0

        '---將各個COLUMNS與DATAGRID產生關係
        TS.MappingName = "dsMain"
        ' The tick column is shown only in multi-select mode; the chk data is present either way.
        If MutiSelect.Text = "Y" Then TS.GridColumnStyles.Add(col0)
        TS.GridColumnStyles.Add(col1)
        TS.GridColumnStyles.Add(col2)
        TS.GridColumnStyles.Add(col3)
        TS.GridColumnStyles.Add(col4)
        TS.GridColumnStyles.Add(col5)
        TS.GridColumnStyles.Add(col6)
        TS.GridColumnStyles.Add(col7)
        TS.GridColumnStyles.Add(col8)
        TS.GridColumnStyles.Add(col9)
        TS.GridColumnStyles.Add(col10)
        TS.GridColumnStyles.Add(col11)
        TS.GridColumnStyles.Add(col12)

        Grid1.TableStyles.Add(TS)


    End Sub
    ''' <summary>
    ''' When Load is True, "AND 1=2" returns no rows but still gives the table its columns, so the
    ''' grid can bind when the form opens.
    ''' </summary>
    Private Sub RefreshGrid(ByVal Load As Boolean)
        Me.Enabled = False
        Dim da As SqlCeDataAdapter
        Dim cn As New SqlCeConnection(ConnectStringCe)
        Dim ds As New DataSet
        Dim strSql As String = ""

        Try
            cn.Open()

            strSql = "SELECT '' chk,R51_01,R51_03,R51_21,R51_02,R51_14,R51_35,R51_36,R51_37,R51_38,R51_51,R51_55,R51_56  FROM R51  WHERE 1=1 "

            If Load Then
                strSql = strSql & "AND 1=2 "
            End If

            ' Each non-blank box adds a parameterised LIKE, and its text is wrapped in %, so "A12"
            ' becomes "%A12%" and matches anywhere in the value. If both boxes are blank, there is
            ' no filter and every row comes back.
            If QryValue1.Text.Trim <> "" Then strSql = strSql & "and R51_21 like @R51_21 "
            If QryValue2.Text.Trim <> "" Then strSql = strSql & "and R51_02 like @R51_02 "
            ' Grouping on every selected column folds identical rows into one.
            strSql = strSql & " GROUP BY R51_01,R51_03,R51_21,R51_02,R51_14,R51_35,R51_36,R51_37,R51_38,R51_51,R51_55,R51_56 "

            ' Newest R51_01 values come first, with ties ordered by R51_03.
            strSql = strSql & " ORDER BY R51_01 DESC ,R51_03 "

            da = New SqlCeDataAdapter(strSql, cn)
            If QryValue1.Text.Trim <> "" Then da.SelectCommand.Parameters.Add(New SqlCeParameter("@R51_21", "%" & QryValue1.Text.Trim & "%"))
            If QryValue2.Text.Trim <> "" Then da.SelectCommand.Parameters.Add(New SqlCeParameter("@R51_02", "%" & QryValue2.Text.Trim & "%"))
            If Not ds.Tables("dsMain") Is Nothing Then ds.Tables("dsMain").Clear()
            da.Fill(ds, "dsMain")
            Grid1.DataSource = ds.Tables("dsMain")
        Finally
            cn.Close()
            Me.Enabled = True
        End Try
        Grid1.Focus()

        ' Clears the grid's default highlight on the first row, so no row looks chosen until it is
        ' clicked.
        If CType(Grid1.DataSource, System.Data.DataTable).Rows.Count > 0 Then Grid1.UnSelect(0)

    End Sub

    ''' <summary>
    ''' On screens 800 pixels high, the grid grows to 550. YN starts as "N", so closing the form any
    ''' other way than btnY counts as a cancel.
    ''' </summary>
    Private Sub openwin1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '---X700
        If Screen.PrimaryScreen.Bounds.Height = 800 Then
            Grid1.Height = 550
        End If
        QryValue1.Visible = True

        QryValue1.ReadOnly = False

        Me.Text = QryTxt1.Text & "開窗查詢"
        YN.Text = "N"
        CreateGrid()
        Call RefreshGrid(True)
        QryValue1.Focus()


    End Sub

    ''' <summary>
    ''' YN "Y" tells the caller the choice was confirmed before the form closes.
    ''' </summary>
    Private Sub btnY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnY.Click
        Me.YN.Text = "Y"

        Close()
    End Sub
    Private Sub btnN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnN.Click
        Me.YN.Text = "N"

        Close()
    End Sub

    ''' <summary>
    ''' Enter in either query box runs the same search as the query button.
    ''' </summary>
    Private Sub QryValue1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles QryValue1.KeyDown, QryValue2.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call btnQry_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Enter in the grid confirms the same way btnY does.
    ''' </summary>
    Private Sub Grid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid1.KeyDown
        If e.KeyCode = Keys.Enter Then Call btnY_Click(sender, e)
    End Sub

    ''' <summary>
    ''' When QryValue1 gains focus, the input panel switches to the method named "全螢幕手寫", if one
    ''' exists, and opens.
    ''' </summary>
    Private Sub QryValue_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles QryValue1.GotFocus
        Dim txt As String = CType(sender, System.Windows.Forms.TextBox).Name
        If txt = QryValue1.Name Then
            Dim im As Microsoft.WindowsCE.Forms.InputMethod
            For Each im In InputPanel1.InputMethods
                If im.Name = "全螢幕手寫" Then InputPanel1.CurrentInputMethod = im
            Next
            InputPanel1.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' When focus leaves QryValue1, the panel is hidden and the "注音" method is restored if it is
    ''' not already current.
    ''' </summary>
    Private Sub ResetInputMethod(ByVal sender As Object, ByVal e As System.EventArgs) Handles QryValue1.LostFocus
        InputPanel1.Enabled = False
        If InputPanel1.CurrentInputMethod.Name <> "注音" Then
            Dim im As Microsoft.WindowsCE.Forms.InputMethod
            For Each im In InputPanel1.InputMethods
                If im.Name = "注音" Then InputPanel1.CurrentInputMethod = im
            Next
        End If
    End Sub

End Class
