Imports System.IO

''' <summary>
''' Form1, the settings screen PDA100, the log and the database upkeep.
''' </summary>
Public Class SystemTests
    Inherits FormTest

    <Fact>
    Public Sub Form1OffersOnlyTheWorkScreensFlaggedY()
        Dim f As Form1 = Open(Of Form1)()
        ' FormTest's constructor deletes the database, so Form1 starts unlogged and hides all
        ' three work buttons.
        Assert.Equal("使用者:尚未登入", f.Text)
        Assert.False(f.PDA101.Visible Or f.PDA201.Visible Or f.PDA301.Visible)
        f.Dispose()
        DataModule.CreateR00()
        ' R00_11, R00_12 and R00_13 flag PDA101, PDA201 and PDA301. Only an upper-case Y shows a
        ' button, so 'y' keeps PDA201 hidden.
        DataModule.DataChang("update R00 set R00_11='Y', R00_12='y', R00_13='N'", "", "", "")
        f = Open(Of Form1)()
        Assert.True(f.PDA101.Visible)
        Assert.False(f.PDA201.Visible Or f.PDA301.Visible)
        Menu(f, "登出")
        ' 登出 disposes Form1.
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub SettingsCreateTheDatabaseAndStoreTheFlags()
        Menu(Open(Of Form1)(), "系統設定")
        Dim p As PDA100 = Shown(Of PDA100)()
        Assert.True(p.msg1.Visible)
        ' Opening the settings on a fresh run creates the database file and shows msg1.
        Assert.True(File.Exists(Db))
        Assert.Equal({"WH01", "", "0KB"}, {p.R00_01.Text, p.R00_03.Text, p.flength.Text})
        p.R00_11.Checked = True
        p.R00_12.Checked = True
        p.R00_13.Checked = True
        Assert.Equal({"存檔完成!!"}, Run(Sub() Menu(p, "存檔")))
        ' Saving the settings closes PDA100, and a new Form1 reads the saved flags.
        Assert.True(p.IsDisposed)
        Dim f As Form1 = Open(Of Form1)()
        Assert.True(f.PDA101.Visible And f.PDA201.Visible And f.PDA301.Visible)

        Menu(f, "系統設定")
        p = Shown(Of PDA100)()
        ' Once the database exists, msg1 stays hidden.
        Assert.False(p.msg1.Visible)
        Assert.True(p.R00_12.Checked)
        p.R00_12.Checked = False
        Run(Sub() Menu(p, "存檔"))
        Assert.False(Open(Of Form1)().PDA201.Visible)
        p = Open(Of PDA100)()
        Menu(p, "離開")
        Assert.True(p.IsDisposed)
    End Sub

    <Fact>
    Public Sub LogIsShownAndClearedOnlyWhenConfirmed()
        DataModule.CreateR00()
        DataModule.LorbeNix_log("第一行", 0)
        DataModule.LorbeNix_log(New String("長"c, 600), 0)
        Dim p As PDA100 = Open(Of PDA100)()
        Assert.Equal("1KB", p.flength.Text)
        Dim shown As String = Nothing
        Dim readLog As Action(Of Form) = Sub(f As Form)
                                             shown = Ctl(Of TextBox)(f, "LogText").Text
                                             Menu(f, "返回")
                                         End Sub
        Run(Sub() Menu(p, "開啟記錄檔"), readLog)
        Assert.Contains("第一行", shown)

        Dim question As String = Nothing
        Run(Sub() Menu(p, "清除記錄檔"), Sub(f As Form)
                                             question = Ctl(Of Label)(f, "Msg").Text
                                             Menu(f, "取消")
                                         End Sub)
        Assert.Equal("確定要清除記錄檔?", question)
        ' Cancelling the question leaves the log at its size.
        Assert.Equal("1KB", p.flength.Text)
        Assert.Equal({"清除記錄檔完成!!"}, Run(Sub() Menu(p, "清除記錄檔"), Answer("確定")))
        Assert.Equal("0KB", p.flength.Text)
        Run(Sub() Menu(p, "開啟記錄檔"), readLog)
        ' After confirmed clearing, the size reads 0KB and the viewer shows empty text.
        Assert.Equal("", shown)
    End Sub

    <Fact>
    Public Sub InitializeDatabaseDeletesItOnlyWhenConfirmed()
        DataModule.CreateR00()
        Dim f As Form1 = Open(Of Form1)()
        Dim question As String = Nothing
        Run(Sub() Menu(f, "初始資料庫"), Sub(r As Form)
                                             question = Ctl(Of Label)(r, "Msg2").Text & Ctl(Of Label)(r, "Msg").Text
                                             Menu(r, "取消")
                                         End Sub)
        Assert.Equal("確定要初始資料庫?(資料庫將會完全清空)", question)
        Assert.True(File.Exists(Db))
        ' Nothing has been logged yet, so the log file does not exist until the confirmed
        ' initialisation writes to it.
        Assert.False(File.Exists(Log))
        Assert.Equal({"初始資料庫完成!!"}, Run(Sub() Menu(f, "初始資料庫"), Answer("確定")))
        ' Only a confirmed initialisation deletes the database file.
        Assert.False(File.Exists(Db))
        Assert.Contains("初始資料庫", File.ReadAllText(Log))
    End Sub
    <Fact>
    Public Sub WorkScreensOpenFromForm1AndGoBackToIt()
        DataModule.CreateR00()
        DataModule.DataChang("update R00 set R00_11='Y', R00_12='Y', R00_13='Y'", "", "", "")
        For Each screen As Type In {GetType(PDA101), GetType(PDA201), GetType(PDA301)}
            Dim f As Form1 = Open(Of Form1)()
            f.Text = "使用者:U01"
            ' Each work button opens its screen with Form1's caption and disposes Form1.
            Ctl(Of Button)(f, screen.Name).PerformClick()
            Dim w As Form = Shown(Of Form)()
            Assert.IsType(screen, w)
            Assert.Equal("使用者:U01", w.Text)
            Assert.True(f.IsDisposed)
            Menu(w, "返回")
            ' 返回 opens a new Form1 carrying the same user caption.
            Assert.Equal("使用者:U01", Shown(Of Form1)().Text)
        Next
    End Sub

    <Fact>
    Public Sub LabelsAreDrawnOntoThePicture()
        For Each f As Form In {New Form1, New PDA101, New PDA201, New PDA301}
            f.Show()
            Dim picture As PictureBox = Ctl(Of PictureBox)(f, "PictureBox1")
            Dim label As Label = Ctl(Of Label)(f, "Label4")
            Dim shot As New Bitmap(picture.Width, picture.Height)
            picture.DrawToBitmap(shot, New Rectangle(0, 0, shot.Width, shot.Height))
            Dim dark As Integer = 0
            For x As Integer = label.Left To label.Right - 1
                For y As Integer = label.Top To label.Bottom - 1
                    ' Counts pixels inside the label's bounds that are darker than 0.4 brightness.
                    If shot.GetPixel(x, y).GetBrightness < 0.4 Then dark += 1
                Next
            Next
            Assert.False(label.Visible)
            ' The label itself is hidden while its text is drawn onto the picture. At least 20
            ' dark pixels are required, and no more than half of the label's area, so a solid dark
            ' block would fail.
            Assert.InRange(dark, 20, label.Width * label.Height \ 2)
        Next
    End Sub
End Class
