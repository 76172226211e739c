' Implements a lookup window that queries table R31 in a local SQL Server CE database and lists
' the rows in Grid1 for the user to pick from. On load, CreateGrid builds the column layout and
' RefreshGrid(True) binds an empty result. Each query rebuilds the SQL from the filter boxes and
' rebinds the grid. Clicking a row records its index in RowIndex1 and, in multi-select mode,
' toggles a mark. The confirm and cancel buttons set YN to "Y" or "N" before closing, so the
' choice stays readable on the closed form.
Imports System.Data.SqlServerCe
Imports Microsoft.WindowsCE.Forms


Public Class openwin2

    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        ' Drawing is handed entirely to the shared DataModule routine, using this paint call's
        ' Graphics object.
        DataModule.DrawLabelOnPictureBox(PictureBox1, e.Graphics)
    End Sub

    Private Sub Grid1_Clicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.Click
        Try
            ' The grid is disabled while it is being updated. The Catch block re-enables it, for
            ' example when CurrentRowIndex is -1 because the grid has no rows.
            Grid1.Enabled = False
            Dim intIndex As Integer = Grid1.CurrentRowIndex
            If MutiSelect.Text = "Y" Then
                ' In multi-select mode, the first column (chk) flips between "" and "V" on each
                ' click, so clicking a row twice clears its mark.
                CType(Grid1.DataSource, DataTable).Rows(Grid1.CurrentRowIndex).Item(0) = IIf(CType(Grid1.DataSource, DataTable).Rows(Grid1.CurrentRowIndex).Item(0) = "", "V", "")
            End If
            Grid1.Select(intIndex)
            ' The clicked row index is kept in RowIndex1 as text, so it remains available after
            ' the form closes.
            RowIndex1.Text = intIndex.ToString
            Grid1.Enabled = True
        Catch ex As Exception
            Grid1.Enabled = True
        End Try
    End Sub

    Private Sub btnQry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQry.Click
        Call RefreshGrid(False)

        ' RefreshGrid always binds a DataTable, so an empty result can be detected here: it shows
        ' a message and leaves focus where it was.
        If CType(Grid1.DataSource, DataTable).Rows.Count = 0 Then
            MsgBox("查無符合資料!!")
            Exit Sub
        Else
            Grid1.Focus()
        End If
    End Sub

#Region "Function"
    Public Sub CreateGrid()
        Dim C1 As DataGridTextBoxColumn = New DataGridTextBoxColumn()
        Dim C2 As DataGridTextBoxColumn = New DataGridTextBoxColumn()
        Dim C3 As DataGridTextBoxColumn = New DataGridTextBoxColumn()
        Dim C4 As DataGridTextBoxColumn = New DataGridTextBoxColumn()
        Dim C5 As DataGridTextBoxColumn = New DataGridTextBoxColumn()
        Dim C6 As DataGridTextBoxColumn = New DataGridTextBoxColumn()
        Dim C7 As DataGridTextBoxColumn = New DataGridTextBoxColumn()
        Dim C8 As DataGridTextBoxColumn = New DataGridTextBoxColumn()
        Dim C9 As DataGridTextBoxColumn = New DataGridTextBoxColumn()
        Dim C10 As DataGridTextBoxColumn = New DataGridTextBoxColumn()
        Dim C11 As DataGridTextBoxColumn = New DataGridTextBoxColumn()
        Dim C12 As DataGridTextBoxColumn = New DataGridTextBoxColumn()
        Dim ts1 As DataGridTableStyle = New DataGridTableStyle()

        ' Widths scale with screen width. On a 240-pixel screen, C1=12, C2=60, C7=100 and C8, C10,
        ' C11=50 each; on a 480-pixel screen every width doubles.
        C1.Format = ""
        C1.FormatInfo = Nothing
        C1.HeaderText = ""
        C1.MappingName = "chk"
        C1.Width = (0.05) * Screen.PrimaryScreen.Bounds.Width 'screen解析度
        C2.Format = ""
        C2.FormatInfo = Nothing
        C2.HeaderText = "上傳時間"
        C2.MappingName = "R31_01"
        C2.Width = (0.25) * Screen.PrimaryScreen.Bounds.Width 'screen解析度
        C7.Format = ""
        C7.FormatInfo = Nothing
        C7.HeaderText = "成品型號"
        C7.MappingName = "R31_02"
        C7.Width = 100 / 240 * Screen.PrimaryScreen.Bounds.Width 'screen解析度
        C8.Format = ""
        C8.FormatInfo = Nothing
        C8.HeaderText = "數量"
        C8.MappingName = "R31_51"
        C8.Width = 50 / 240 * Screen.PrimaryScreen.Bounds.Width 'screen解析度
        C9.Format = ""
        C9.FormatInfo = Nothing
        C9.HeaderText = "上傳日期"
        C9.MappingName = "R31_03"
        ' A width of 0 keeps the R31_03 column in the style but hides it from view.
        C9.Width = 0   'screen解析度
        C10.Format = ""
        C10.FormatInfo = Nothing
        C10.HeaderText = "轉出庫別"
        C10.MappingName = "R31_16"
        C10.Width = 50 / 240 * Screen.PrimaryScreen.Bounds.Width 'screen解析度
        C11.Format = ""
        C11.FormatInfo = Nothing
        C11.HeaderText = "轉入庫別"
        C11.MappingName = "R31_17"
        C11.Width = 50 / 240 * Screen.PrimaryScreen.Bounds.Width 'screen解析度

        ' This must match the DataTable name "dsMain" used in RefreshGrid, or the grid ignores
        ' this style and shows default columns.
        ts1.MappingName = "dsMain"

        ' The grid shows columns in the order they are added here, not in SELECT order, and the
        ' chk column appears only in multi-select mode.
        If Me.MutiSelect.Text = "Y" Then ts1.GridColumnStyles.Add(C1)
        ts1.GridColumnStyles.Add(C2)
        ts1.GridColumnStyles.Add(C7)
        ts1.GridColumnStyles.Add(C8)
        ts1.GridColumnStyles.Add(C9)
        ts1.GridColumnStyles.Add(C10)
        ts1.GridColumnStyles.Add(C11)

        Grid1.TableStyles.Add(ts1)

    End Sub

    Private Sub RefreshGrid(ByVal Load As Boolean)
        Me.Enabled = False
        Dim sql As String
        Dim cn As SqlCeConnection
        Dim da As SqlCeDataAdapter
        Dim ds As DataSet

        ds = New DataSet
        sql = ""
        cn = New SqlCeConnection(DataModule.ConnectStringCe)
        Try
            cn.Open()

            ' The constant '' chk column gives every row an empty mark that Grid1_Clicked can
            ' toggle.
            sql = "SELECT '' chk,R31_01,R31_03,R31_02,R31_16,R31_17,R31_51 "
            sql += " FROM R31 "
            sql += " WHERE 1=1 "
            If Load = True Then
                ' With Load True, "1=2" matches no rows, so the grid gets the column schema
                ' without any data.
                sql += "AND 1=2 "
            End If

            If QryValue1.Text.Trim <> "" Then
                ' For example, entering "A1" sends the parameter "%A1%", which matches any R31_16
                ' containing A1. Each filter is added only when its box is not blank.
                sql &= "and R31_16 like @QryValue1 "
            End If
            If QryValue2.Text.Trim <> "" Then
                sql &= "and R31_02 like @QryValue2 "
            End If

            ' Grouping on every selected column merges identical rows into one. Ordering puts the
            ' newest R31_01 first.
            sql += " GROUP BY R31_01,R31_03,R31_02,R31_16,R31_17,R31_51 "
            sql += " ORDER BY R31_01 DESC ,R31_03 "

            da = New SqlCeDataAdapter(sql, cn)
            If QryValue1.Text.Trim <> "" Then
                da.SelectCommand.Parameters.AddWithValue("@QryValue1", "%" & QryValue1.Text.Trim & "%")
            End If
            If QryValue2.Text.Trim <> "" Then
                da.SelectCommand.Parameters.AddWithValue("@QryValue2", "%" & QryValue2.Text.Trim & "%")
            End If

            If Not ds.Tables("dsMain") Is Nothing Then
                ds.Tables("dsMain").Clear()
            End If
            da.Fill(ds, "dsMain")

            Grid1.DataSource = ds.Tables("dsMain")
        Finally
            ' This runs even when the query fails, so the connection closes and the form is
            ' enabled again.
            cn.Close()
            Me.Enabled = True
        End Try
        Grid1.Focus()
        ' This clears the highlight the grid places on row 0 after binding.
        If CType(Grid1.DataSource, DataTable).Rows.Count > 0 Then Grid1.UnSelect(0)
    End Sub

#End Region
    Private Sub openwin2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'form 2 grid 資料 帶入
        If Screen.PrimaryScreen.Bounds.Height = 800 Then
            ' On screens 800 pixels tall, the grid is made taller to use the extra space.
            Me.Grid1.Height = 550
        End If
        QryValue1.Visible = True
        QryValue1.ReadOnly = False
        Me.Text = QryTxt1.Text + "開窗查詢"

        ' Defaulting YN to "N" means closing the form any other way reads as a cancel.
        YN.Text = "N"            'default  

        ' The table style must exist before RefreshGrid sets DataSource so the layout applies from
        ' the first bind.
        CreateGrid()
        RefreshGrid(True)
        QryValue1.Focus()
    End Sub

#Region "Function"
    Private Sub btnY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnY.Click
        YN.Text = "Y"
        Me.Close()
    End Sub
    Private Sub btnN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnN.Click
        YN.Text = "N"
        Me.Close()
    End Sub
    Private Sub QryValue1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles QryValue1.KeyDown, QryValue2.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Pressing Enter in either filter box runs the same query as the button.
            Call btnQry_Click(sender, e)
        End If
    End Sub

    Private Sub Grid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Pressing Enter on the grid confirms the current row, the same as btnY.
            Call btnY_Click(sender, e)
        End If
    End Sub
    Private Sub QryValue_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles QryValue1.GotFocus
        'QryValue輸入法切換
        Select Case CType(sender, System.Windows.Forms.TextBox).Name
            Case QryValue1.Name
                ' If no input method with this name exists, the current one stays selected.
                For Each im As InputMethod In InputPanel1.InputMethods
                    If im.Name = "全螢幕手寫" Then
                        InputPanel1.CurrentInputMethod = im
                    End If
                Next im
                InputPanel1.Enabled = True
        End Select
    End Sub
    Private Sub ResetInputMethod(ByVal sender As Object, ByVal e As System.EventArgs) Handles QryValue1.LostFocus
        'reset input method
        InputPanel1.Enabled = False
        ' On leaving the box, the panel is hidden and the named method is restored, unless it is
        ' already current.
        If InputPanel1.CurrentInputMethod.Name <> "注音" Then
            For Each im As InputMethod In InputPanel1.InputMethods
                If im.Name = "注音" Then
                    InputPanel1.CurrentInputMethod = im
                End If

            Next im
        End If
    End Sub
#End Region

End Class
