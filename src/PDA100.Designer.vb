Partial Public Class PDA100
    Inherits System.Windows.Forms.Form

    '覆寫 Dispose 以清除元件清單。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows 表單設計工具的必要項
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents R00_03 As System.Windows.Forms.TextBox
    Friend WithEvents R00_01 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents msg1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents R00_06 As System.Windows.Forms.CheckBox
    Friend WithEvents flength As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents OpenLog As System.Windows.Forms.MenuItem
    Friend WithEvents ClearLog As System.Windows.Forms.MenuItem
    Friend WithEvents BtnExit As System.Windows.Forms.MenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents R00_11 As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents R00_12 As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents R00_13 As System.Windows.Forms.CheckBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    '注意: 以下為 Windows 表單設計工具所需的程序
    '可以使用 Windows 表單設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PDA100))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.OpenLog = New System.Windows.Forms.MenuItem
        Me.ClearLog = New System.Windows.Forms.MenuItem
        Me.BtnExit = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.R00_03 = New System.Windows.Forms.TextBox
        Me.R00_01 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.msg1 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.R00_06 = New System.Windows.Forms.CheckBox
        Me.flength = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.R00_11 = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.R00_12 = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.R00_13 = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.MenuItem1)
        Me.MainMenu1.MenuItems.Add(Me.MenuItem2)
        '
        'MenuItem1
        '
        Me.MenuItem1.MenuItems.Add(Me.OpenLog)
        Me.MenuItem1.MenuItems.Add(Me.ClearLog)
        Me.MenuItem1.MenuItems.Add(Me.BtnExit)
        Me.MenuItem1.Text = "功能表"
        '
        'OpenLog
        '
        Me.OpenLog.Text = "開啟記錄檔"
        '
        'ClearLog
        '
        Me.ClearLog.Text = "清除記錄檔"
        '
        'BtnExit
        '
        Me.BtnExit.Text = "離開"
        '
        'MenuItem2
        '
        Me.MenuItem2.Text = "存檔"
        '
        'R00_03
        '
        Me.R00_03.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.R00_03.Location = New System.Drawing.Point(124, 122)
        Me.R00_03.Name = "R00_03"
        Me.R00_03.ReadOnly = True
        Me.R00_03.Size = New System.Drawing.Size(90, 21)
        Me.R00_03.TabIndex = 2
        Me.R00_03.TabStop = False
        '
        'R00_01
        '
        Me.R00_01.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.R00_01.Location = New System.Drawing.Point(97, 91)
        Me.R00_01.Name = "R00_01"
        Me.R00_01.ReadOnly = True
        Me.R00_01.Size = New System.Drawing.Size(117, 21)
        Me.R00_01.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(19, 123)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(126, 19)
        Me.Label5.Text = "帳號最近更新日期"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(19, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(92, 20)
        Me.Label4.Text = "DSN"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.HotTrack
        Me.Label2.Enabled = False
        Me.Label2.Location = New System.Drawing.Point(8, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(224, 2)
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(0, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(240, 24)
        Me.Label1.Text = "系統設定"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'msg1
        '
        Me.msg1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.msg1.Location = New System.Drawing.Point(35, 70)
        Me.msg1.Name = "msg1"
        Me.msg1.Size = New System.Drawing.Size(170, 20)
        Me.msg1.Text = "初次使用系統請先設定連線"
        Me.msg1.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(160, 148)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(93, 20)
        Me.Label9.Text = "啟動偵錯模式"
        '
        'R00_06
        '
        Me.R00_06.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.R00_06.Location = New System.Drawing.Point(139, 147)
        Me.R00_06.Name = "R00_06"
        Me.R00_06.Size = New System.Drawing.Size(20, 20)
        Me.R00_06.TabIndex = 30
        '
        'flength
        '
        Me.flength.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.flength.Location = New System.Drawing.Point(84, 147)
        Me.flength.Name = "flength"
        Me.flength.ReadOnly = True
        Me.flength.Size = New System.Drawing.Size(57, 21)
        Me.flength.TabIndex = 34
        Me.flength.TabStop = False
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(17, 148)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 20)
        Me.Label10.Text = "記錄檔大小"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(36, 176)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 20)
        Me.Label3.Text = "生產入庫"
        '
        'R00_11
        '
        Me.R00_11.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.R00_11.Location = New System.Drawing.Point(15, 175)
        Me.R00_11.Name = "R00_11"
        Me.R00_11.Size = New System.Drawing.Size(20, 20)
        Me.R00_11.TabIndex = 44
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(36, 196)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(93, 20)
        Me.Label6.Text = "採購入庫"
        '
        'R00_12
        '
        Me.R00_12.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.R00_12.Location = New System.Drawing.Point(15, 195)
        Me.R00_12.Name = "R00_12"
        Me.R00_12.Size = New System.Drawing.Size(20, 20)
        Me.R00_12.TabIndex = 47
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(36, 216)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(93, 20)
        Me.Label7.Text = "成品調撥"
        '
        'R00_13
        '
        Me.R00_13.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.R00_13.Location = New System.Drawing.Point(15, 215)
        Me.R00_13.Name = "R00_13"
        Me.R00_13.Size = New System.Drawing.Size(20, 20)
        Me.R00_13.TabIndex = 50
        '
        'PDA100
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.R00_13)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.R00_12)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.R00_11)
        Me.Controls.Add(Me.flength)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.R00_06)
        Me.Controls.Add(Me.msg1)
        Me.Controls.Add(Me.R00_03)
        Me.Controls.Add(Me.R00_01)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Menu = Me.MainMenu1
        Me.Name = "PDA100"
        Me.Text = "PDA100"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub

End Class
