Partial Class PDA211
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents btnSave As System.Windows.Forms.MenuItem
    Friend WithEvents BtnExit As System.Windows.Forms.MenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UserID As System.Windows.Forms.Label
    Friend WithEvents R21_01 As System.Windows.Forms.TextBox
    Friend WithEvents R21_03 As System.Windows.Forms.TextBox
    Friend WithEvents r21_04 As System.Windows.Forms.TextBox
    Friend WithEvents r21_22 As System.Windows.Forms.TextBox
    Friend WithEvents r21_50 As System.Windows.Forms.TextBox
    Friend WithEvents r21_52 As System.Windows.Forms.TextBox
    Friend WithEvents btnOpWin As System.Windows.Forms.PictureBox
    Friend WithEvents r21_21 As System.Windows.Forms.TextBox
    Friend WithEvents r21_02 As System.Windows.Forms.TextBox
    Friend WithEvents R12_02 As System.Windows.Forms.TextBox
    Friend WithEvents R14_03 As System.Windows.Forms.TextBox
    Friend WithEvents r21_16 As System.Windows.Forms.TextBox
    Friend WithEvents r21_51 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PDA211))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.btnSave = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.BtnExit = New System.Windows.Forms.MenuItem
        Me.Label2 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.R21_01 = New System.Windows.Forms.TextBox
        Me.R21_03 = New System.Windows.Forms.TextBox
        Me.r21_04 = New System.Windows.Forms.TextBox
        Me.r21_22 = New System.Windows.Forms.TextBox
        Me.r21_50 = New System.Windows.Forms.TextBox
        Me.r21_52 = New System.Windows.Forms.TextBox
        Me.btnOpWin = New System.Windows.Forms.PictureBox
        Me.r21_21 = New System.Windows.Forms.TextBox
        Me.r21_02 = New System.Windows.Forms.TextBox
        Me.R12_02 = New System.Windows.Forms.TextBox
        Me.R14_03 = New System.Windows.Forms.TextBox
        Me.r21_16 = New System.Windows.Forms.TextBox
        Me.r21_51 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.UserID = New System.Windows.Forms.Label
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
        Me.btnSave.Text = "存檔"
        '
        'MenuItem2
        '
        Me.MenuItem2.MenuItems.Add(Me.BtnExit)
        Me.MenuItem2.Text = "選項"
        '
        'BtnExit
        '
        Me.BtnExit.Text = "返回"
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
        Me.Panel1.Controls.Add(Me.R21_01)
        Me.Panel1.Controls.Add(Me.R21_03)
        Me.Panel1.Controls.Add(Me.r21_04)
        Me.Panel1.Controls.Add(Me.r21_22)
        Me.Panel1.Controls.Add(Me.r21_50)
        Me.Panel1.Controls.Add(Me.r21_52)
        Me.Panel1.Controls.Add(Me.btnOpWin)
        Me.Panel1.Controls.Add(Me.r21_21)
        Me.Panel1.Controls.Add(Me.r21_02)
        Me.Panel1.Controls.Add(Me.R12_02)
        Me.Panel1.Controls.Add(Me.R14_03)
        Me.Panel1.Controls.Add(Me.r21_16)
        Me.Panel1.Controls.Add(Me.r21_51)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.UserID)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(240, 294)
        '
        'R21_01
        '
        Me.R21_01.BackColor = System.Drawing.Color.White
        Me.R21_01.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.R21_01.Location = New System.Drawing.Point(216, 3)
        Me.R21_01.Name = "R21_01"
        Me.R21_01.Size = New System.Drawing.Size(21, 24)
        Me.R21_01.TabIndex = 200
        Me.R21_01.Visible = False
        '
        'R21_03
        '
        Me.R21_03.BackColor = System.Drawing.Color.White
        Me.R21_03.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.R21_03.Location = New System.Drawing.Point(216, 3)
        Me.R21_03.Name = "R21_03"
        Me.R21_03.Size = New System.Drawing.Size(21, 24)
        Me.R21_03.TabIndex = 201
        Me.R21_03.Visible = False
        '
        'r21_04
        '
        Me.r21_04.BackColor = System.Drawing.Color.White
        Me.r21_04.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.r21_04.Location = New System.Drawing.Point(216, 3)
        Me.r21_04.Name = "r21_04"
        Me.r21_04.Size = New System.Drawing.Size(21, 24)
        Me.r21_04.TabIndex = 202
        Me.r21_04.Visible = False
        '
        'r21_22
        '
        Me.r21_22.BackColor = System.Drawing.Color.White
        Me.r21_22.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.r21_22.Location = New System.Drawing.Point(216, 3)
        Me.r21_22.Name = "r21_22"
        Me.r21_22.Size = New System.Drawing.Size(21, 24)
        Me.r21_22.TabIndex = 203
        Me.r21_22.Visible = False
        '
        'r21_50
        '
        Me.r21_50.BackColor = System.Drawing.Color.White
        Me.r21_50.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.r21_50.Location = New System.Drawing.Point(216, 3)
        Me.r21_50.Name = "r21_50"
        Me.r21_50.Size = New System.Drawing.Size(21, 24)
        Me.r21_50.TabIndex = 204
        Me.r21_50.Visible = False
        '
        'r21_52
        '
        Me.r21_52.BackColor = System.Drawing.Color.White
        Me.r21_52.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.r21_52.Location = New System.Drawing.Point(216, 3)
        Me.r21_52.Name = "r21_52"
        Me.r21_52.Size = New System.Drawing.Size(21, 24)
        Me.r21_52.TabIndex = 205
        Me.r21_52.Visible = False
        '
        'btnOpWin
        '
        Me.btnOpWin.Image = CType(resources.GetObject("btnOpWin.Image"), System.Drawing.Image)
        Me.btnOpWin.Location = New System.Drawing.Point(208, 28)
        Me.btnOpWin.Name = "btnOpWin"
        Me.btnOpWin.Size = New System.Drawing.Size(24, 24)
        Me.btnOpWin.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'r21_21
        '
        Me.r21_21.BackColor = System.Drawing.Color.White
        Me.r21_21.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.r21_21.Location = New System.Drawing.Point(79, 28)
        Me.r21_21.MaxLength = 10
        Me.r21_21.Name = "r21_21"
        Me.r21_21.Size = New System.Drawing.Size(125, 24)
        Me.r21_21.TabIndex = 120
        '
        'r21_02
        '
        Me.r21_02.BackColor = System.Drawing.Color.White
        Me.r21_02.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.r21_02.Location = New System.Drawing.Point(79, 56)
        Me.r21_02.MaxLength = 16
        Me.r21_02.Name = "r21_02"
        Me.r21_02.Size = New System.Drawing.Size(153, 24)
        Me.r21_02.TabIndex = 121
        '
        'R12_02
        '
        Me.R12_02.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.R12_02.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.R12_02.Location = New System.Drawing.Point(79, 84)
        Me.R12_02.Name = "R12_02"
        Me.R12_02.ReadOnly = True
        Me.R12_02.Size = New System.Drawing.Size(153, 24)
        Me.R12_02.TabIndex = 122
        Me.R12_02.TabStop = False
        '
        'R14_03
        '
        Me.R14_03.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.R14_03.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.R14_03.Location = New System.Drawing.Point(79, 112)
        Me.R14_03.Name = "R14_03"
        Me.R14_03.ReadOnly = True
        Me.R14_03.Size = New System.Drawing.Size(153, 24)
        Me.R14_03.TabIndex = 123
        Me.R14_03.TabStop = False
        '
        'r21_16
        '
        Me.r21_16.BackColor = System.Drawing.Color.Yellow
        Me.r21_16.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.r21_16.Location = New System.Drawing.Point(79, 140)
        Me.r21_16.MaxLength = 4
        Me.r21_16.Name = "r21_16"
        Me.r21_16.Size = New System.Drawing.Size(153, 24)
        Me.r21_16.TabIndex = 124
        '
        'r21_51
        '
        Me.r21_51.BackColor = System.Drawing.Color.White
        Me.r21_51.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.r21_51.Location = New System.Drawing.Point(79, 168)
        Me.r21_51.MaxLength = 6
        Me.r21_51.Name = "r21_51"
        Me.r21_51.Size = New System.Drawing.Size(112, 24)
        Me.r21_51.TabIndex = 125
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.Label3.Location = New System.Drawing.Point(3, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 20)
        Me.Label3.Text = "採購單號"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.Label4.Location = New System.Drawing.Point(3, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 20)
        Me.Label4.Text = "成品型號"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.Label5.Location = New System.Drawing.Point(3, 86)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 20)
        Me.Label5.Text = "品　　名"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.Label6.Location = New System.Drawing.Point(3, 114)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 20)
        Me.Label6.Text = "廠　　商"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.Label7.Location = New System.Drawing.Point(3, 142)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 20)
        Me.Label7.Text = "倉 庫 別"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.Label8.Location = New System.Drawing.Point(3, 170)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 20)
        Me.Label8.Text = "數　　量"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(240, 24)
        Me.Label1.Text = "採購入庫作業"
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
        'PDA211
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
        Me.Name = "PDA211"
        Me.Text = "PDA211"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
