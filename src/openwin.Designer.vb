<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class openwin
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer
    Private mainMenu1 As System.Windows.Forms.MainMenu

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(openwin))
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.btnY = New System.Windows.Forms.MenuItem
        Me.btnN = New System.Windows.Forms.MenuItem
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Grid1 = New System.Windows.Forms.DataGrid
        Me.InputPanel1 = New Microsoft.WindowsCE.Forms.InputPanel(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.RowIndex1 = New System.Windows.Forms.TextBox
        Me.QryValue1 = New System.Windows.Forms.TextBox
        Me.QryTxt1 = New System.Windows.Forms.Label
        Me.YN = New System.Windows.Forms.Label
        Me.MutiSelect = New System.Windows.Forms.TextBox
        Me.btnQry = New System.Windows.Forms.Button
        Me.QryValue2 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.btnY)
        Me.mainMenu1.MenuItems.Add(Me.btnN)
        '
        'btnY
        '
        Me.btnY.Text = "確定"
        '
        'btnN
        '
        Me.btnN.Text = "取消"
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(240, 294)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Grid1
        '
        Me.Grid1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Grid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid1.Location = New System.Drawing.Point(0, 94)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.RowHeadersVisible = False
        Me.Grid1.Size = New System.Drawing.Size(240, 200)
        Me.Grid1.TabIndex = 12
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.QryValue2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.RowIndex1)
        Me.Panel1.Controls.Add(Me.QryValue1)
        Me.Panel1.Controls.Add(Me.QryTxt1)
        Me.Panel1.Controls.Add(Me.YN)
        Me.Panel1.Controls.Add(Me.MutiSelect)
        Me.Panel1.Controls.Add(Me.btnQry)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(240, 94)
        '
        'RowIndex1
        '
        Me.RowIndex1.Location = New System.Drawing.Point(205, 64)
        Me.RowIndex1.Name = "RowIndex1"
        Me.RowIndex1.Size = New System.Drawing.Size(32, 21)
        Me.RowIndex1.TabIndex = 61
        Me.RowIndex1.Visible = False
        '
        'QryValue1
        '
        Me.QryValue1.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.QryValue1.Location = New System.Drawing.Point(80, 6)
        Me.QryValue1.Name = "QryValue1"
        Me.QryValue1.Size = New System.Drawing.Size(100, 24)
        Me.QryValue1.TabIndex = 54
        '
        'QryTxt1
        '
        Me.QryTxt1.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.QryTxt1.Location = New System.Drawing.Point(5, 7)
        Me.QryTxt1.Name = "QryTxt1"
        Me.QryTxt1.Size = New System.Drawing.Size(72, 20)
        Me.QryTxt1.Text = "採購單號"
        Me.QryTxt1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'YN
        '
        Me.YN.Enabled = False
        Me.YN.Location = New System.Drawing.Point(-2, 6)
        Me.YN.Name = "YN"
        Me.YN.Size = New System.Drawing.Size(10, 21)
        Me.YN.Text = "N"
        Me.YN.Visible = False
        '
        'MutiSelect
        '
        Me.MutiSelect.Location = New System.Drawing.Point(0, 6)
        Me.MutiSelect.Name = "MutiSelect"
        Me.MutiSelect.Size = New System.Drawing.Size(10, 21)
        Me.MutiSelect.TabIndex = 56
        Me.MutiSelect.Text = "N"
        Me.MutiSelect.Visible = False
        '
        'btnQry
        '
        Me.btnQry.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.btnQry.Location = New System.Drawing.Point(178, 9)
        Me.btnQry.Name = "btnQry"
        Me.btnQry.Size = New System.Drawing.Size(61, 20)
        Me.btnQry.TabIndex = 53
        Me.btnQry.Text = "查詢"
        '
        'QryValue2
        '
        Me.QryValue2.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.QryValue2.Location = New System.Drawing.Point(79, 34)
        Me.QryValue2.Name = "QryValue2"
        Me.QryValue2.Size = New System.Drawing.Size(100, 24)
        Me.QryValue2.TabIndex = 65
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.Label1.Location = New System.Drawing.Point(4, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 20)
        Me.Label1.Text = "成品型號"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'openwin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.ControlBox = False
        Me.Controls.Add(Me.Grid1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Menu = Me.mainMenu1
        Me.Name = "openwin"
        Me.Text = "openwin"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Grid1 As System.Windows.Forms.DataGrid
    Friend WithEvents btnY As System.Windows.Forms.MenuItem
    Friend WithEvents btnN As System.Windows.Forms.MenuItem
    Friend WithEvents InputPanel1 As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RowIndex1 As System.Windows.Forms.TextBox
    Friend WithEvents QryValue1 As System.Windows.Forms.TextBox
    Friend WithEvents QryTxt1 As System.Windows.Forms.Label
    Friend WithEvents YN As System.Windows.Forms.Label
    Friend WithEvents MutiSelect As System.Windows.Forms.TextBox
    Friend WithEvents btnQry As System.Windows.Forms.Button
    Friend WithEvents QryValue2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
