Partial Class PDA300
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        '此為 Windows Form 設計工具所需的呼叫。
        InitializeComponent()

        '在 InitializeComponent() 呼叫之後加入任何初始設定。

    End Sub

    '覆寫 Dispose 以清除元件清單。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents InputPanel1 As Microsoft.WindowsCE.Forms.InputPanel
    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    Private components As System.ComponentModel.IContainer
    Friend WithEvents R03_17 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents R03_37 As System.Windows.Forms.CheckBox
    Friend WithEvents R03_16 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents R03_17a As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents R03_16a As System.Windows.Forms.CheckBox
    Friend WithEvents UserID As System.Windows.Forms.Label
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PDA300))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.Label2 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.InputPanel1 = New Microsoft.WindowsCE.Forms.InputPanel(Me.components)
        Me.UserID = New System.Windows.Forms.Label
        Me.R03_17 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.R03_37 = New System.Windows.Forms.CheckBox
        Me.R03_16 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.R03_17a = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.R03_16a = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.MenuItem1)
        Me.MainMenu1.MenuItems.Add(Me.MenuItem2)
        '
        'MenuItem1
        '
        Me.MenuItem1.Text = "存檔"
        '
        'MenuItem2
        '
        Me.MenuItem2.Text = "返回"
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
        'UserID
        '
        Me.UserID.Enabled = False
        Me.UserID.Location = New System.Drawing.Point(0, 0)
        Me.UserID.Name = "UserID"
        Me.UserID.Size = New System.Drawing.Size(61, 10)
        Me.UserID.Visible = False
        '
        'R03_17
        '
        Me.R03_17.BackColor = System.Drawing.Color.White
        Me.R03_17.Location = New System.Drawing.Point(101, 91)
        Me.R03_17.MaxLength = 4
        Me.R03_17.Name = "R03_17"
        Me.R03_17.Size = New System.Drawing.Size(117, 21)
        Me.R03_17.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(23, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(92, 20)
        Me.Label4.Text = "預設轉入庫別"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(44, 165)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(146, 20)
        Me.Label5.Text = "轉入庫別是否必須有值"
        '
        'R03_37
        '
        Me.R03_37.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.R03_37.Location = New System.Drawing.Point(23, 164)
        Me.R03_37.Name = "R03_37"
        Me.R03_37.Size = New System.Drawing.Size(20, 20)
        Me.R03_37.TabIndex = 46
        '
        'R03_16
        '
        Me.R03_16.BackColor = System.Drawing.Color.White
        Me.R03_16.Location = New System.Drawing.Point(101, 36)
        Me.R03_16.MaxLength = 4
        Me.R03_16.Name = "R03_16"
        Me.R03_16.Size = New System.Drawing.Size(117, 21)
        Me.R03_16.TabIndex = 52
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(23, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 20)
        Me.Label1.Text = "預設轉出庫別"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(45, 117)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(146, 20)
        Me.Label3.Text = "是否清空入庫"
        '
        'R03_17a
        '
        Me.R03_17a.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.R03_17a.Location = New System.Drawing.Point(24, 116)
        Me.R03_17a.Name = "R03_17a"
        Me.R03_17a.Size = New System.Drawing.Size(20, 20)
        Me.R03_17a.TabIndex = 55
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(45, 60)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(146, 20)
        Me.Label6.Text = "是否清空出庫"
        '
        'R03_16a
        '
        Me.R03_16a.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.R03_16a.Location = New System.Drawing.Point(24, 59)
        Me.R03_16a.Name = "R03_16a"
        Me.R03_16a.Size = New System.Drawing.Size(20, 20)
        Me.R03_16a.TabIndex = 58
        '
        'PDA300
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.R03_16a)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.R03_17a)
        Me.Controls.Add(Me.R03_16)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.R03_37)
        Me.Controls.Add(Me.R03_17)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.UserID)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Menu = Me.MainMenu1
        Me.Name = "PDA300"
        Me.Text = "PDA300"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
