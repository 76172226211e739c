Partial Class PDA111
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents btnSave As System.Windows.Forms.MenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents r51_21 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents QRCODE As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents UserID As System.Windows.Forms.Label
    Friend WithEvents InputPanel1 As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents BtnExit As System.Windows.Forms.MenuItem
    Friend WithEvents r51_02 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents r51_35 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents r51_38 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents r51_37 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents r51_36 As System.Windows.Forms.TextBox
    Friend WithEvents r51_51 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents r51_56 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents r51_55 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents R02_52 As System.Windows.Forms.TextBox
    Friend WithEvents R02_51 As System.Windows.Forms.TextBox
    Friend WithEvents R02_50 As System.Windows.Forms.TextBox
    Friend WithEvents R02_01 As System.Windows.Forms.TextBox
    Friend WithEvents DSN As System.Windows.Forms.TextBox
    Friend WithEvents states As System.Windows.Forms.TextBox
    Friend WithEvents BtnClear As System.Windows.Forms.MenuItem
    Friend WithEvents r51_14 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents btnOpWin As System.Windows.Forms.PictureBox
    Friend WithEvents R51_03 As System.Windows.Forms.TextBox
    Friend WithEvents R51_01 As System.Windows.Forms.TextBox
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PDA111))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.btnSave = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.BtnExit = New System.Windows.Forms.MenuItem
        Me.BtnClear = New System.Windows.Forms.MenuItem
        Me.Label2 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.R51_01 = New System.Windows.Forms.TextBox
        Me.R51_03 = New System.Windows.Forms.TextBox
        Me.btnOpWin = New System.Windows.Forms.PictureBox
        Me.r51_14 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.states = New System.Windows.Forms.TextBox
        Me.DSN = New System.Windows.Forms.TextBox
        Me.R02_52 = New System.Windows.Forms.TextBox
        Me.R02_51 = New System.Windows.Forms.TextBox
        Me.R02_50 = New System.Windows.Forms.TextBox
        Me.R02_01 = New System.Windows.Forms.TextBox
        Me.r51_55 = New System.Windows.Forms.TextBox
        Me.r51_51 = New System.Windows.Forms.TextBox
        Me.r51_56 = New System.Windows.Forms.TextBox
        Me.r51_38 = New System.Windows.Forms.TextBox
        Me.r51_37 = New System.Windows.Forms.TextBox
        Me.r51_36 = New System.Windows.Forms.TextBox
        Me.r51_35 = New System.Windows.Forms.TextBox
        Me.r51_02 = New System.Windows.Forms.TextBox
        Me.r51_21 = New System.Windows.Forms.TextBox
        Me.QRCODE = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.UserID = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.InputPanel1 = New Microsoft.WindowsCE.Forms.InputPanel(Me.components)
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.MenuItem1)
        Me.MainMenu1.MenuItems.Add(Me.MenuItem2)
        '
        'MenuItem1
        '
        Me.MenuItem1.MenuItems.Add(Me.btnSave)
        Me.MenuItem1.Text = "功能"
        '
        'btnSave
        '
        Me.btnSave.Text = "上傳"
        '
        'MenuItem2
        '
        Me.MenuItem2.MenuItems.Add(Me.BtnExit)
        Me.MenuItem2.MenuItems.Add(Me.BtnClear)
        Me.MenuItem2.Text = "選項"
        '
        'BtnExit
        '
        Me.BtnExit.Text = "返回"
        '
        'BtnClear
        '
        Me.BtnClear.Text = "清空QRCODE"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.HotTrack
        Me.Label2.Enabled = False
        Me.Label2.Location = New System.Drawing.Point(8, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(224, 2)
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
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.R51_01)
        Me.Panel1.Controls.Add(Me.R51_03)
        Me.Panel1.Controls.Add(Me.btnOpWin)
        Me.Panel1.Controls.Add(Me.r51_14)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.states)
        Me.Panel1.Controls.Add(Me.DSN)
        Me.Panel1.Controls.Add(Me.R02_52)
        Me.Panel1.Controls.Add(Me.R02_51)
        Me.Panel1.Controls.Add(Me.R02_50)
        Me.Panel1.Controls.Add(Me.R02_01)
        Me.Panel1.Controls.Add(Me.r51_55)
        Me.Panel1.Controls.Add(Me.r51_51)
        Me.Panel1.Controls.Add(Me.r51_56)
        Me.Panel1.Controls.Add(Me.r51_38)
        Me.Panel1.Controls.Add(Me.r51_37)
        Me.Panel1.Controls.Add(Me.r51_36)
        Me.Panel1.Controls.Add(Me.r51_35)
        Me.Panel1.Controls.Add(Me.r51_02)
        Me.Panel1.Controls.Add(Me.r51_21)
        Me.Panel1.Controls.Add(Me.QRCODE)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.UserID)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(240, 294)
        '
        'R51_01
        '
        Me.R51_01.BackColor = System.Drawing.Color.White
        Me.R51_01.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.R51_01.Location = New System.Drawing.Point(216, 3)
        Me.R51_01.MaxLength = 2
        Me.R51_01.Name = "R51_01"
        Me.R51_01.Size = New System.Drawing.Size(21, 24)
        Me.R51_01.TabIndex = 264
        Me.R51_01.Visible = False
        '
        'R51_03
        '
        Me.R51_03.BackColor = System.Drawing.Color.White
        Me.R51_03.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.R51_03.Location = New System.Drawing.Point(216, 3)
        Me.R51_03.MaxLength = 2
        Me.R51_03.Name = "R51_03"
        Me.R51_03.Size = New System.Drawing.Size(21, 24)
        Me.R51_03.TabIndex = 263
        Me.R51_03.Visible = False
        '
        'btnOpWin
        '
        Me.btnOpWin.Image = CType(resources.GetObject("btnOpWin.Image"), System.Drawing.Image)
        Me.btnOpWin.Location = New System.Drawing.Point(208, 54)
        Me.btnOpWin.Name = "btnOpWin"
        Me.btnOpWin.Size = New System.Drawing.Size(24, 24)
        Me.btnOpWin.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'r51_14
        '
        Me.r51_14.BackColor = System.Drawing.Color.Yellow
        Me.r51_14.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.r51_14.Location = New System.Drawing.Point(79, 139)
        Me.r51_14.Name = "r51_14"
        Me.r51_14.Size = New System.Drawing.Size(153, 24)
        Me.r51_14.TabIndex = 239
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.Label16.Location = New System.Drawing.Point(3, 141)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(72, 20)
        Me.Label16.Text = "庫別代號"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'states
        '
        Me.states.BackColor = System.Drawing.Color.White
        Me.states.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.states.Location = New System.Drawing.Point(0, 0)
        Me.states.MaxLength = 2
        Me.states.Name = "states"
        Me.states.Size = New System.Drawing.Size(21, 24)
        Me.states.TabIndex = 222
        Me.states.Visible = False
        '
        'DSN
        '
        Me.DSN.BackColor = System.Drawing.Color.White
        Me.DSN.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.DSN.Location = New System.Drawing.Point(0, 0)
        Me.DSN.MaxLength = 2
        Me.DSN.Name = "DSN"
        Me.DSN.Size = New System.Drawing.Size(21, 24)
        Me.DSN.TabIndex = 206
        Me.DSN.Visible = False
        '
        'R02_52
        '
        Me.R02_52.BackColor = System.Drawing.Color.White
        Me.R02_52.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.R02_52.Location = New System.Drawing.Point(216, 3)
        Me.R02_52.MaxLength = 2
        Me.R02_52.Name = "R02_52"
        Me.R02_52.Size = New System.Drawing.Size(21, 24)
        Me.R02_52.TabIndex = 205
        Me.R02_52.Visible = False
        '
        'R02_51
        '
        Me.R02_51.BackColor = System.Drawing.Color.White
        Me.R02_51.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.R02_51.Location = New System.Drawing.Point(216, 4)
        Me.R02_51.MaxLength = 2
        Me.R02_51.Name = "R02_51"
        Me.R02_51.Size = New System.Drawing.Size(21, 24)
        Me.R02_51.TabIndex = 204
        Me.R02_51.Visible = False
        '
        'R02_50
        '
        Me.R02_50.BackColor = System.Drawing.Color.White
        Me.R02_50.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.R02_50.Location = New System.Drawing.Point(216, 3)
        Me.R02_50.MaxLength = 2
        Me.R02_50.Name = "R02_50"
        Me.R02_50.Size = New System.Drawing.Size(21, 24)
        Me.R02_50.TabIndex = 203
        Me.R02_50.Visible = False
        '
        'R02_01
        '
        Me.R02_01.BackColor = System.Drawing.Color.White
        Me.R02_01.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.R02_01.Location = New System.Drawing.Point(216, 3)
        Me.R02_01.MaxLength = 2
        Me.R02_01.Name = "R02_01"
        Me.R02_01.Size = New System.Drawing.Size(21, 24)
        Me.R02_01.TabIndex = 202
        Me.R02_01.Visible = False
        '
        'r51_55
        '
        Me.r51_55.BackColor = System.Drawing.Color.White
        Me.r51_55.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.r51_55.Location = New System.Drawing.Point(79, 254)
        Me.r51_55.MaxLength = 6
        Me.r51_55.Name = "r51_55"
        Me.r51_55.Size = New System.Drawing.Size(39, 24)
        Me.r51_55.TabIndex = 186
        Me.r51_55.Visible = False
        '
        'r51_51
        '
        Me.r51_51.BackColor = System.Drawing.Color.White
        Me.r51_51.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.r51_51.Location = New System.Drawing.Point(79, 109)
        Me.r51_51.MaxLength = 6
        Me.r51_51.Name = "r51_51"
        Me.r51_51.Size = New System.Drawing.Size(112, 24)
        Me.r51_51.TabIndex = 183
        '
        'r51_56
        '
        Me.r51_56.BackColor = System.Drawing.Color.White
        Me.r51_56.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.r51_56.Location = New System.Drawing.Point(79, 228)
        Me.r51_56.MaxLength = 2
        Me.r51_56.Name = "r51_56"
        Me.r51_56.Size = New System.Drawing.Size(39, 24)
        Me.r51_56.TabIndex = 180
        Me.r51_56.Visible = False
        '
        'r51_38
        '
        Me.r51_38.BackColor = System.Drawing.Color.White
        Me.r51_38.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.r51_38.Location = New System.Drawing.Point(152, 201)
        Me.r51_38.MaxLength = 2
        Me.r51_38.Name = "r51_38"
        Me.r51_38.Size = New System.Drawing.Size(39, 24)
        Me.r51_38.TabIndex = 175
        Me.r51_38.Visible = False
        '
        'r51_37
        '
        Me.r51_37.BackColor = System.Drawing.Color.White
        Me.r51_37.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.r51_37.Location = New System.Drawing.Point(79, 201)
        Me.r51_37.MaxLength = 2
        Me.r51_37.Name = "r51_37"
        Me.r51_37.Size = New System.Drawing.Size(39, 24)
        Me.r51_37.TabIndex = 174
        Me.r51_37.Visible = False
        '
        'r51_36
        '
        Me.r51_36.BackColor = System.Drawing.Color.White
        Me.r51_36.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.r51_36.Location = New System.Drawing.Point(152, 174)
        Me.r51_36.MaxLength = 2
        Me.r51_36.Name = "r51_36"
        Me.r51_36.Size = New System.Drawing.Size(39, 24)
        Me.r51_36.TabIndex = 169
        Me.r51_36.Visible = False
        '
        'r51_35
        '
        Me.r51_35.BackColor = System.Drawing.Color.White
        Me.r51_35.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.r51_35.Location = New System.Drawing.Point(79, 174)
        Me.r51_35.MaxLength = 2
        Me.r51_35.Name = "r51_35"
        Me.r51_35.Size = New System.Drawing.Size(39, 24)
        Me.r51_35.TabIndex = 164
        Me.r51_35.Visible = False
        '
        'r51_02
        '
        Me.r51_02.BackColor = System.Drawing.Color.White
        Me.r51_02.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.r51_02.Location = New System.Drawing.Point(79, 82)
        Me.r51_02.MaxLength = 15
        Me.r51_02.Name = "r51_02"
        Me.r51_02.Size = New System.Drawing.Size(153, 24)
        Me.r51_02.TabIndex = 161
        '
        'r51_21
        '
        Me.r51_21.BackColor = System.Drawing.Color.White
        Me.r51_21.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.r51_21.Location = New System.Drawing.Point(79, 54)
        Me.r51_21.MaxLength = 9
        Me.r51_21.Name = "r51_21"
        Me.r51_21.Size = New System.Drawing.Size(153, 24)
        Me.r51_21.TabIndex = 123
        '
        'QRCODE
        '
        Me.QRCODE.BackColor = System.Drawing.Color.Yellow
        Me.QRCODE.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.QRCODE.Location = New System.Drawing.Point(79, 26)
        Me.QRCODE.Name = "QRCODE"
        Me.QRCODE.Size = New System.Drawing.Size(153, 24)
        Me.QRCODE.TabIndex = 121
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.Label15.Location = New System.Drawing.Point(119, 256)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(27, 20)
        Me.Label15.Text = "分"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label15.Visible = False
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.Label14.Location = New System.Drawing.Point(3, 253)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 20)
        Me.Label14.Text = "工作時間"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label14.Visible = False
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.Label13.Location = New System.Drawing.Point(3, 111)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(72, 20)
        Me.Label13.Text = "完成數量"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.Label12.Location = New System.Drawing.Point(3, 227)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(72, 20)
        Me.Label12.Text = "工作人數"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label12.Visible = False
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.Label9.Location = New System.Drawing.Point(194, 205)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(27, 20)
        Me.Label9.Text = "分"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label9.Visible = False
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.Label10.Location = New System.Drawing.Point(119, 205)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(27, 20)
        Me.Label10.Text = "時"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label10.Visible = False
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.Label11.Location = New System.Drawing.Point(3, 200)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 20)
        Me.Label11.Text = "此次時間"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label11.Visible = False
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.Label8.Location = New System.Drawing.Point(194, 178)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(27, 20)
        Me.Label8.Text = "分"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label8.Visible = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.Label6.Location = New System.Drawing.Point(119, 178)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(27, 20)
        Me.Label6.Text = "時"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label6.Visible = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.Label5.Location = New System.Drawing.Point(3, 173)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 20)
        Me.Label5.Text = "前次時間"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label5.Visible = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.Label3.Location = New System.Drawing.Point(3, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 20)
        Me.Label3.Text = "成品型號"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(240, 24)
        Me.Label1.Text = "生產入庫作業"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'UserID
        '
        Me.UserID.Enabled = False
        Me.UserID.Location = New System.Drawing.Point(0, 0)
        Me.UserID.Name = "UserID"
        Me.UserID.Size = New System.Drawing.Size(61, 10)
        Me.UserID.Visible = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.Label7.Location = New System.Drawing.Point(3, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 20)
        Me.Label7.Text = "批　　號"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.Label4.Location = New System.Drawing.Point(3, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 20)
        Me.Label4.Text = "QRCODE"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PDA111
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Menu = Me.MainMenu1
        Me.Name = "PDA111"
        Me.Text = "PDA101"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
