<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class request
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private mainMenu1 As System.Windows.Forms.MainMenu

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.btnY = New System.Windows.Forms.MenuItem
        Me.btnN = New System.Windows.Forms.MenuItem
        Me.Msg2 = New System.Windows.Forms.Label
        Me.Msg = New System.Windows.Forms.Label
        Me.YN = New System.Windows.Forms.Label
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
        'Msg2
        '
        Me.Msg2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Msg2.Location = New System.Drawing.Point(0, 90)
        Me.Msg2.Name = "Msg2"
        Me.Msg2.Size = New System.Drawing.Size(240, 24)
        Me.Msg2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Msg
        '
        Me.Msg.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.Msg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Msg.Location = New System.Drawing.Point(0, 120)
        Me.Msg.Name = "Msg"
        Me.Msg.Size = New System.Drawing.Size(240, 44)
        Me.Msg.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        'request
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.ControlBox = False
        Me.Controls.Add(Me.YN)
        Me.Controls.Add(Me.Msg)
        Me.Controls.Add(Me.Msg2)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Menu = Me.mainMenu1
        Me.Name = "request"
        Me.Text = "request"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnY As System.Windows.Forms.MenuItem
    Friend WithEvents btnN As System.Windows.Forms.MenuItem
    Friend WithEvents Msg2 As System.Windows.Forms.Label
    Friend WithEvents Msg As System.Windows.Forms.Label
    Friend WithEvents YN As System.Windows.Forms.Label
End Class
