''' <summary>
''' A lookup dialog that queries table R21 in a local SQL Server CE database and shows the rows in
''' Grid1 for the user to pick. On load it builds the column styles, then binds an empty result set.
''' The query button, or Enter in either search box, fills the grid using contains-matches on the
''' two search boxes. In multi-select mode, clicking a row toggles a "V" mark in its first column.
''' The user confirms with btnY or Enter on the grid, or cancels with btnN; either way YN records
''' "Y" or "N" and the form closes.
''' </summary>
Public Class openwin
    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        DrawLabelOnPictureBox(PictureBox1, e.Graphics)
    End Sub

    Private Sub Grid1_Clicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.Click
        Try
            Grid1.Enabled = False
            ' The row index is captured before the edit so the same row can be reselected and
            ' reported in RowIndex1 afterwards.
            Dim idx As Integer = Grid1.CurrentRowIndex
            If MutiSelect.Text = "Y" Then
                ' Toggles the hidden-header chk cell: an empty cell becomes "V" and "V" becomes
                ' empty. Because the query selects '' as chk, every row starts unmarked.
                CType(Grid1.DataSource, DataTable).Rows(Grid1.CurrentRowIndex).Item(0) = IIf(CType(Grid1.DataSource, DataTable).Rows(Grid1.CurrentRowIndex).Item(0) = "", "V", "")
            End If
            Grid1.Select(idx)
            RowIndex1.Text = idx.ToString
            Grid1.Enabled = True
        Catch e1 As Exception
            ' Re-enables the grid on any failure so that it never stays locked.
            Grid1.Enabled = True
        End Try

    End Sub

    Private Sub btnQry_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQry.Click

        RefreshGrid(False)
        ' RefreshGrid always replaces Grid1.DataSource with a DataTable, so the cast and Count
        ' here read the new result.
        If CType(Grid1.DataSource, DataTable).Rows.Count = 0 Then
            MsgBox("查無符合資料!!")
        Else
            Grid1.Focus()
        End If

    End Sub
    Public Sub CreateGrid()
        Dim col1 As New DataGridTextBoxColumn
        Dim col2 As New DataGridTextBoxColumn
        Dim col3 As New DataGridTextBoxColumn
        Dim col4 As New DataGridTextBoxColumn
        Dim col5 As New DataGridTextBoxColumn
        Dim col7 As New DataGridTextBoxColumn
        Dim col9 As New DataGridTextBoxColumn
        Dim col11 As New DataGridTextBoxColumn
        Dim col12 As New DataGridTextBoxColumn
        Dim col13 As New DataGridTextBoxColumn
        Dim col18 As New DataGridTextBoxColumn
        Dim col19 As New DataGridTextBoxColumn
        Dim col22 As New DataGridTextBoxColumn
        Dim dst As New DataGridTableStyle

        col1.Format = ""
        col1.FormatInfo = Nothing
        col1.HeaderText = ""
        col1.MappingName = "chk"
        ' Widths scale with screen width. On a 240-pixel-wide screen this column is 12 pixels, and
        ' columns using 100 / 240 are 100 pixels.
        col1.Width = 0.05 * Screen.PrimaryScreen.Bounds.Width
        col2.Format = ""
        col2.FormatInfo = Nothing
        col2.HeaderText = "上傳時間"
        col2.MappingName = "R21_01"
        col2.Width = 0.25 * Screen.PrimaryScreen.Bounds.Width

        col4.Format = ""
        col4.FormatInfo = Nothing
        col4.HeaderText = "採購單號"
        col4.MappingName = "R21_21"
        col4.Width = 100 / 240 * Screen.PrimaryScreen.Bounds.Width
        col5.Format = ""
        col5.FormatInfo = Nothing
        col5.HeaderText = "成品型號"
        col5.MappingName = "R21_02"
        col5.Width = 100 / 240 * Screen.PrimaryScreen.Bounds.Width
        col7.Format = ""
        col7.FormatInfo = Nothing
        col7.HeaderText = "數量"
        col7.MappingName = "R21_51"
        col7.Width = 50 / 240 * Screen.PrimaryScreen.Bounds.Width
        col9.Format = ""
        col9.FormatInfo = Nothing
        col9.HeaderText = "上傳日期"
        col9.MappingName = "R21_03"
        ' Width 0 keeps the column in the style but hides it from view; the remaining zero-width
        ' columns work the same way.
        col9.Width = 0
        col11.Format = ""
        col11.FormatInfo = Nothing
        col11.HeaderText = "廠商代號"
        col11.MappingName = "R21_04"
        col11.Width = 0
        col12.Format = ""
        col12.FormatInfo = Nothing
        col12.HeaderText = "倉庫別"
        col12.MappingName = "R21_16"
        col12.Width = 0
        col13.Format = ""
        col13.FormatInfo = Nothing
        col13.HeaderText = "類別"
        col13.MappingName = "R21_22"
        col13.Width = 0
        col18.Format = ""
        col18.FormatInfo = Nothing
        col18.HeaderText = "裝箱數"
        col18.MappingName = "R21_52"
        col18.Width = 0

        ' Must equal the table name "dsMain" that RefreshGrid fills, or the grid ignores this
        ' style and shows default columns.
        dst.MappingName = "dsMain"
        ' The check column appears only in multi-select mode, so without it the first visible
        ' column is the upload time.
        If MutiSelect.Text = "Y" Then dst.GridColumnStyles.Add(col1)
        dst.GridColumnStyles.Add(col2)
        dst.GridColumnStyles.Add(col4)
        dst.GridColumnStyles.Add(col5)
        dst.GridColumnStyles.Add(col7)
        dst.GridColumnStyles.Add(col9)
        dst.GridColumnStyles.Add(col11)
        dst.GridColumnStyles.Add(col12)
        dst.GridColumnStyles.Add(col13)
        dst.GridColumnStyles.Add(col18)

        Grid1.TableStyles.Add(dst)
    End Sub

    Private Sub RefreshGrid(ByVal Load As Boolean)
        Me.Enabled = False
        Dim MyConn As New SqlServerCe.SqlCeConnection(ConnectStringCe)
        Dim MyAdpt As SqlServerCe.SqlCeDataAdapter
        Dim MyDs As New DataSet
        Dim strDb As String = ""

        Try
            MyConn.Open()
            strDb = "SELECT '' chk,R21_01,R21_03,R21_21,R21_02,R21_04,R21_05,R21_16,R21_22,R21_50,R21_51," _
            & "R21_52,R21_89,R21_90  FROM R21  WHERE 1=1 "
            ' With Load set to True, the always-false 1=2 condition returns no rows but still
            ' yields the column schema, giving an empty grid at start-up.
            If Load Then strDb = strDb & "AND 1=2 "

            '篩選改為模糊查詢
            If QryValue1.Text.Trim <> "" Then strDb = strDb & "and R21_21 like @Qry1 "
            ' Each non-blank box adds a LIKE filter, and the matching parameter is added below
            ' only under the same condition, so placeholders and parameters stay paired.
            If QryValue2.Text.Trim <> "" Then strDb = strDb & "and R21_02 like @Qry2 "

            ' Grouping by every selected column collapses identical R21 rows into one grid line.
            strDb = strDb & " GROUP BY R21_01,R21_03,R21_21,R21_02,R21_04,R21_05,R21_16,R21_22,R21_50,R21_51," _
                & "R21_52,R21_89,R21_90 "
            strDb = strDb & " ORDER BY R21_01 DESC ,R21_03 "

            MyAdpt = New SqlServerCe.SqlCeDataAdapter(strDb, MyConn)
            ' The value is wrapped in % signs for a contains-match, so entering A12 matches any
            ' order number containing A12.
            If QryValue1.Text.Trim <> "" Then MyAdpt.SelectCommand.Parameters.Add(New SqlServerCe.SqlCeParameter("@Qry1", "%" & QryValue1.Text.Trim & "%"))
            If QryValue2.Text.Trim <> "" Then MyAdpt.SelectCommand.Parameters.Add(New SqlServerCe.SqlCeParameter("@Qry2", "%" & QryValue2.Text.Trim & "%"))
            If Not MyDs.Tables("dsMain") Is Nothing Then MyDs.Tables("dsMain").Clear()
            MyAdpt.Fill(MyDs, "dsMain")
            Grid1.DataSource = MyDs.Tables("dsMain")
        Finally
            MyConn.Close()
            Me.Enabled = True
        End Try
        Grid1.Focus()
        If CType(Grid1.DataSource, DataTable).Rows.Count > 0 Then
            ' Clears the selection highlight on the first row after binding.
            Grid1.UnSelect(0)
        End If

    End Sub


    Private Sub openwin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On an 800-pixel-tall screen the grid is set to 550 pixels tall.
        If Screen.PrimaryScreen.Bounds.Height = 800 Then Grid1.Height = 550

        QryValue1.Visible = True
        QryValue1.ReadOnly = False

        Me.Text = QryTxt1.Text & "開窗查詢"
        ' YN starts as "N", so closing the form any other way counts as a cancel.
        YN.Text = "N"
        ' The table style must exist before RefreshGrid binds the data so the first binding uses
        ' it.
        CreateGrid()
        RefreshGrid(True)
        QryValue1.Focus()
    End Sub

    Private Sub btnY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnY.Click
        YN.Text = "Y"
        Me.Close()
    End Sub

    Private Sub btnN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnN.Click
        YN.Text = "N"
        Me.Close()
    End Sub

    Private Sub QryValue1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles QryValue1.KeyDown, QryValue2.KeyDown
        ' Both search boxes share this handler, so Enter in either one runs the query.
        If e.KeyCode = Keys.Enter Then btnQry_Click(sender, e)
    End Sub
    Private Sub Grid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid1.KeyDown
        ' Enter on the grid confirms the current row just as btnY does.
        If e.KeyCode = Keys.Enter Then btnY_Click(sender, e)
    End Sub

    Private Sub QryValue_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles QryValue1.GotFocus
        '將輸入法換成全螢幕手寫
        Dim InputMd As Microsoft.WindowsCE.Forms.InputMethod
        Dim myTxtBox As String
        myTxtBox = CType(sender, System.Windows.Forms.TextBox).Name
        ' Only QryValue1 is wired to this handler, so the other boxes keep the current input
        ' method.
        Select Case myTxtBox

            Case QryValue1.Name
                ' If no method has this name, the current method stays unchanged, but the panel is
                ' still shown.
                For Each InputMd In InputPanel1.InputMethods
                    If InputMd.Name = "全螢幕手寫" Then
                        InputPanel1.CurrentInputMethod = InputMd
                    End If
                Next


                InputPanel1.Enabled = True

        End Select
    End Sub
    Private Sub ResetInputMethod(ByVal sender As Object, ByVal e As System.EventArgs) Handles QryValue1.LostFocus
        '將輸入法換回注音
        Dim InputMd As Microsoft.WindowsCE.Forms.InputMethod

        ' The panel is hidden, and the method switched back if it was changed.
        InputPanel1.Enabled = False
        ' Switches back only when needed, to avoid reassigning a method that is already active.
        If InputPanel1.CurrentInputMethod.Name <> "注音" Then
            For Each InputMd In InputPanel1.InputMethods
                If InputMd.Name = "注音" Then
                    InputPanel1.CurrentInputMethod = InputMd

                End If
            Next
        End If
    End Sub
End Class
