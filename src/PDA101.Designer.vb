Partial Public Class PDA101
    Inherits System.Windows.Forms.Form

    '表單覆寫 Dispose 以清除元件清單。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows 表單設計工具的必要項
    'Windows 表單設計工具可以用來修改這個程序。
    '請不要使用程式碼編輯器進行修改。
    Friend WithEvents MenuItem0 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents PDA111 As System.Windows.Forms.Button
    Friend WithEvents UserID As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents loginDate As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents Message As System.Windows.Forms.TextBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Btn_upload As System.Windows.Forms.Button

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PDA101))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem0 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.PDA111 = New System.Windows.Forms.Button
        Me.UserID = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.loginDate = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Message = New System.Windows.Forms.TextBox
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Btn_upload = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.MenuItem0)
        Me.MainMenu1.MenuItems.Add(Me.MenuItem4)
        '
        'MenuItem0
        '
        Me.MenuItem0.MenuItems.Add(Me.MenuItem1)
        Me.MenuItem0.Text = "系統維護"
        '
        'MenuItem1
        '
        Me.MenuItem1.Text = "系統設定"
        '
        'MenuItem4
        '
        Me.MenuItem4.MenuItems.Add(Me.MenuItem2)
        Me.MenuItem4.Text = "選項"
        '
        'MenuItem2
        '
        Me.MenuItem2.Text = "返回"
        '
        'PDA111
        '
        Me.PDA111.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.PDA111.Location = New System.Drawing.Point(9, 86)
        Me.PDA111.Name = "PDA111"
        Me.PDA111.Size = New System.Drawing.Size(108, 45)
        Me.PDA111.TabIndex = 1
        Me.PDA111.Text = "生產入庫作業"
        '
        'UserID
        '
        Me.UserID.Enabled = False
        Me.UserID.Location = New System.Drawing.Point(0, 0)
        Me.UserID.Name = "UserID"
        Me.UserID.Size = New System.Drawing.Size(61, 10)
        Me.UserID.Visible = False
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
        'loginDate
        '
        Me.loginDate.Location = New System.Drawing.Point(15, 244)
        Me.loginDate.Name = "loginDate"
        Me.loginDate.Size = New System.Drawing.Size(60, 21)
        Me.loginDate.TabIndex = 32
        Me.loginDate.Visible = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular)
        Me.Label5.ForeColor = System.Drawing.SystemColors.MenuText
        Me.Label5.Location = New System.Drawing.Point(47, 59)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(148, 22)
        Me.Label5.Text = "生產入庫系統"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
        Me.Label4.ForeColor = System.Drawing.SystemColors.MenuText
        Me.Label4.Location = New System.Drawing.Point(19, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(202, 15)
        Me.Label4.Text = "示範廠商"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Message
        '
        Me.Message.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Message.Location = New System.Drawing.Point(9, 186)
        Me.Message.Name = "Message"
        Me.Message.ReadOnly = True
        Me.Message.Size = New System.Drawing.Size(222, 21)
        Me.Message.TabIndex = 53
        Me.Message.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(9, 209)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(222, 20)
        Me.ProgressBar1.Value = 1
        Me.ProgressBar1.Visible = False
        '
        'Btn_upload
        '
        Me.Btn_upload.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_upload.Location = New System.Drawing.Point(123, 86)
        Me.Btn_upload.Name = "Btn_upload"
        Me.Btn_upload.Size = New System.Drawing.Size(108, 45)
        Me.Btn_upload.TabIndex = 52
        Me.Btn_upload.Text = "上傳生產資料"
        '
        'PDA101
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.ControlBox = False
        Me.Controls.Add(Me.Message)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Btn_upload)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.loginDate)
        Me.Controls.Add(Me.UserID)
        Me.Controls.Add(Me.PDA111)
        Me.Controls.Add(Me.PictureBox1)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Menu = Me.MainMenu1
        Me.Name = "PDA101"
        Me.Text = "使用者:尚未登入"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub

End Class
