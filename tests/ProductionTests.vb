Imports System.IO
Imports System.Threading

''' <summary>
''' Production receiving: the menu PDA101, the entry screen PDA111 and its lookup openwin1.
''' </summary>
Public Class ProductionTests
    Inherits FormTest

    ''' <summary>
    ''' Sets up the R00 settings, then opens the production menu as user U01 by filling its caption
    ''' and UserID as a login would. PDA111 is tapped inside Run, so a message box raised on opening
    ''' is closed instead of blocking. The newest PDA111 is returned.
    ''' </summary>
    Private Shared Function OpenPDA111() As PDA111
        DataModule.CreateR00()
        Dim m As PDA101 = Open(Of PDA101)()
        m.Text = "使用者:U01"
        m.UserID.Text = "U01"
        Run(AddressOf m.PDA111.PerformClick)
        Return Shown(Of PDA111)()
    End Function

    ''' <summary>
    ''' Scans lot;model, types the quantity and taps 上傳; returns the message boxes of the save.
    ''' </summary>
    Private Shared Function Scan(ByVal p As PDA111, ByVal qr As String, ByVal qty As String) As List(Of String)
        p.QRCODE.Text = qr
        ' Enter in the QR box is what splits the scanned text at the semicolon into lot and model
        ' and fills the entry's defaults.
        Run(Sub() Key(p, "QRCODE", Keys.Enter))
        ' Work from midnight, so that the entry's times hold at any hour the tests run.
        Type(p.r51_35, "0")
        p.r51_51.Text = qty
        ' A successful save shows exactly one box, so the returned list doubles as the save's
        ' outcome.
        Return Run(Sub() Menu(p, "上傳"))
    End Function

    <Fact>
    Public Sub ScannedEntriesReachTheStore()
        Dim p As PDA111 = OpenPDA111()
        Assert.Equal({"上傳成功!!"}, Scan(p, "L001;mx-100", "5"))
        ' After a successful upload, lot and model are emptied and the quantity is reset to "0",
        ' ready for the next scan.
        Assert.Equal({"", "", "0"}, {p.r51_21.Text, p.r51_02.Text, p.r51_51.Text})
        ' Waits a second so the two entries do not share a time, since times are kept to the
        ' second.
        Thread.Sleep(1000)
        Assert.Equal({"上傳成功!!"}, Scan(p, "L002;MX-200", "7"))
        ' The lower-case model "mx-100" reaches the store upper-cased, and the user comes from the
        ' menu's UserID.
        Assert.Equal({"L001 MX-100 5 U01", "L002 MX-200 7 U01"}, StoreRows("r51").Select(Function(r) r!r51_21_NO & " " & r!r51_02_NO & " " & r!r51_51_NO & " " & r!r51_90_NO))
        ' Sent entries do not stay waiting in the local R51.
        Assert.Equal("0", Value("select count(*) from R51"))
    End Sub

    <Fact>
    Public Sub ProductionMenuUploadsTheWaitingEntries()
        Dim p As PDA111 = OpenPDA111()
        ' "NONE" names a DSN with no file in the store, where only WH01.xml is copied, so the
        ' uploads that follow fail and the entries stay in R51.
        UseDSN("NONE")
        Assert.Equal({"上傳失敗!!"}, Scan(p, "L001;MX-100", "5"))
        Thread.Sleep(1000)
        Scan(p, "L002;MX-200", "7")
        Menu(p, "返回")
        Dim m As PDA101 = Shown(Of PDA101)()
        Assert.Equal({"使用者:U01", "U01"}, {m.Text, m.UserID.Text})
        ' Returning to the menu keeps the user, but PDA111 will not open again while unsent
        ' entries wait.
        Assert.Equal({"尚有生產入庫資料未上傳，請先上傳生產資料!!"}, Run(AddressOf m.PDA111.PerformClick))

        UseDSN("WH01")
        ' With WH01 set back, the menu's upload sends both waiting entries in scan order.
        Assert.Equal({"上傳成功!!"}, Run(AddressOf m.Btn_upload.PerformClick))
        Assert.Equal("0", Value("select count(*) from R51"))
        Dim rows As DataRow() = StoreRows("r51")
        Assert.Equal({"L001 U01", "L002 U01"}, rows.Select(Function(r) r!r51_21_NO & " " & r!r51_90_NO))
        ' Joins the eight-digit date in r51_03_NO with the time in r51_01_NO. For example, a time
        ' of 10:15:30 is appended to the date and parsed with yyyyMMddHH:mm:ss.
        Dim stamp As Func(Of DataRow, Date) = Function(r) Date.ParseExact(r!r51_03_NO & r!r51_01_NO, "yyyyMMddHH:mm:ss", Nothing)
        Assert.Equal(1, (stamp(rows(1)) - stamp(rows(0))).TotalSeconds)
        ' The local R02 keeps the last sent entry's people count and end hour and minute, which
        ' are the second row's r51_56, r51_37 and r51_38.
        Assert.Equal(rows(1)!r51_56_NO & " " & rows(1)!r51_37_NO & " " & rows(1)!r51_38_NO, Value("select R02_50||' '||R02_51||' '||R02_52 from R02"))
        Assert.Equal({"目前無生產資料!!"}, Run(AddressOf m.Btn_upload.PerformClick))
        Menu(m, "返回")
        ' Leaving the menu goes back to Form1, which keeps the user caption.
        Assert.Equal("使用者:U01", Shown(Of Form1)().Text)
    End Sub

    <Fact>
    Public Sub RefusedOrFailedProductionUploadKeepsTheEntries()
        Dim p As PDA111 = OpenPDA111()
        UseDSN("NONE")
        Scan(p, "L001;MX-100", "5")
        Menu(p, "返回")
        Dim m As PDA101 = Shown(Of PDA101)()
        Assert.StartsWith("上傳失敗:", Run(AddressOf m.Btn_upload.PerformClick).Single)
        UseDSN("WH01")
        ' Fills the store's r51 with a row for every second of the next minute. The upload that
        ' follows then finds its record's time taken and is refused.
        Occupy("r51")
        Dim refused As String = Run(AddressOf m.Btn_upload.PerformClick).Single
        ' The refusal names the table, the eight-digit date and the time that clashed.
        Assert.Matches("^上傳失敗:r51 \d{8} \d\d:\d\d:\d\d 資料已存在$", refused)
        Assert.Equal("1", Value("select count(*) from R51"))
        Assert.Contains(refused, File.ReadAllText(Log))
        ' The store holds only Occupy's 60 rows, so nothing from the refused upload was added.
        Assert.Equal(60, StoreRows("r51").Length)
    End Sub

    <Fact>
    Public Sub ScanningFillsTheEntryByTheRules()
        Dim p As PDA111 = OpenPDA111()
        p.QRCODE.Text = "1234567890;MX-100"
        ' "1234567890" is ten characters, one over the nine-character lot limit, so the scan is
        ' refused and the lot stays empty.
        Assert.Equal({"批號不可輸入超過9碼!!"}, Run(Sub() Key(p, "QRCODE", Keys.Enter)))
        Assert.Equal("", p.r51_21.Text)
        p.QRCODE.Text = "L001;MX-100"
        Run(Sub() Key(p, "QRCODE", Keys.Enter))
        ' The defaults are start 08:00, 10 people and an end hour of the current hour.
        Assert.Equal({"L001", "MX-100", "08", "00", "10", Now.ToString("HH")}, {p.r51_21.Text, p.r51_02.Text, p.r51_35.Text, p.r51_36.Text, p.r51_56.Text, p.r51_37.Text})

        Dim letter As New KeyPressEventArgs("a"c)
        Raise(p.r51_51, "OnKeyPress", letter)
        Dim digit As New KeyPressEventArgs("7"c)
        Raise(p.r51_51, "OnKeyPress", digit)
        ' The quantity box swallows a letter (Handled is True) but lets a digit through.
        Assert.Equal({True, False}, {letter.Handled, digit.Handled})

        ' 08:00 to 10:30 with 10 people is 1500 minutes of work.
        Type(p.r51_37, "10")
        Type(p.r51_38, "30")
        Assert.Equal("1500", p.r51_55.Text)
        Type(p.r51_35, "25")
        Type(p.r51_36, "75")
        ' An hour of 25 and a minute of 75 are out of range, so each box falls back to its earlier
        ' value.
        Assert.Equal({"08", "00"}, {p.r51_35.Text, p.r51_36.Text})
        Type(p.r51_35, "p")
        ' Text that is not a number is treated the same way.
        Assert.Equal("08", p.r51_35.Text)
        ' An end of 07:30 lies before the 08:00 start, so it is refused.
        Assert.Equal({"時間錯誤!!"}, Run(Sub() Type(p.r51_37, "7")))
    End Sub

    <Fact>
    Public Sub IncompleteEntriesAreRefused()
        Dim p As PDA111 = OpenPDA111()
        ' The checks run in order: lot, then model, then quantity. Each message appears only once
        ' the earlier fields are filled.
        Assert.Equal({"批號尚未輸入!!"}, Run(Sub() Menu(p, "上傳")))
        p.r51_21.Text = "L001"
        Assert.Equal({"成品型號尚未輸入!!"}, Run(Sub() Menu(p, "上傳")))
        p.r51_21.Text = "L001"
        p.r51_02.Text = "MX-100"
        p.r51_51.Text = "p"
        ' "p" is not a number, so it counts as a missing quantity, just as "0" does.
        Assert.Equal({"完成數量尚未輸入!!"}, Run(Sub() Menu(p, "上傳")))
        p.r51_21.Text = "L001"
        p.r51_02.Text = "MX-100"
        p.r51_51.Text = "0"
        ' F1 in the quantity box runs the same checks as the 上傳 menu item.
        Assert.Equal({"完成數量尚未輸入!!"}, Run(Sub() Key(p, "r51_51", Keys.F1)))
        Assert.Equal("0", Value("select count(*) from R51"))
        Assert.Empty(StoreRows("r51"))
    End Sub

    <Fact>
    Public Sub AWaitingEntryIsPickedChangedAndSent()
        Dim p As PDA111 = OpenPDA111()
        UseDSN("NONE")
        Scan(p, "L001;MX-100", "5")
        Thread.Sleep(1000)
        Scan(p, "L002;MX-200", "7")
        UseDSN("WH01")
        ' Opens the openwin1 lookup with the waiting entries. Row 0 is the later entry, L002, and
        ' picking it loads its lot, model and quantity.
        Run(Sub() Raise(p.btnOpWin, "OnClick", EventArgs.Empty), Pick(0))
        Assert.Equal({"L002", "MX-200", "7"}, {p.r51_21.Text, p.r51_02.Text, p.r51_51.Text})
        Menu(p, "清空QRCODE")
        Assert.Equal({"", ""}, {p.r51_21.Text, p.QRCODE.Text})
        Assert.Equal({"上傳成功!!"}, Scan(p, "L003;MX-300", "9"))
        ' L002 is absent and L003 is present, so saving after the pick changed the picked entry
        ' rather than adding one. The upload sent it together with L001.
        Assert.Equal({"L001 5", "L003 9"}, StoreRows("r51").Select(Function(r) r!r51_21_NO & " " & r!r51_51_NO))
    End Sub

    <Fact>
    Public Sub LookupListsContainsMatchesAndSwitchesTheInputPanel()
        Dim p As PDA111 = OpenPDA111()
        UseDSN("NONE")
        Scan(p, "L001;MX-100", "5")
        Thread.Sleep(1000)
        Scan(p, "L002;MX-200", "7")
        ' Only fragments are typed: "00" and "X-2". The lookup's single row shows that it matches
        ' by containment, since L001;MX-100 lacks X-2 and only L002;MX-200 holds both.
        p.r51_21.Text = "00"
        p.r51_02.Text = "X-2"
        Dim seen As New List(Of String)
        Run(Sub() Raise(p.btnOpWin, "OnClick", EventArgs.Empty), TryOut(seen))
        ' TryOut reads one row, then the no-match text for "ZZ". It then finds the window usable
        ' again after the failed query, and sees the handwriting input panel switched on in the
        ' first query box and the Zhuyin input panel switched off after leaving it.
        Assert.Equal({"1", "查無符合資料!!", "True", "全螢幕手寫True", "注音False"}, seen)
        ' Cancelling the lookup loads nothing into the entry.
        Assert.Equal("", p.R51_01.Text)

        p.r51_21.Text = ""
        p.r51_02.Text = ""
        Run(Sub() Raise(p.btnOpWin, "OnClick", EventArgs.Empty), Sub(f As Form)
                                                                     Dim w As openwin1 = f
                                                                     w.btnQry.PerformClick()
                                                                     w.Grid1.CurrentRowIndex = 1
                                                                     Raise(w.Grid1, "OnClick", EventArgs.Empty)
                                                                     ' With empty queries both entries are listed, L002
                                                                     ' first. Row 1 is L001, and Enter on the grid
                                                                     ' accepts the row as 確定 would.
                                                                     Key(w, "Grid1", Keys.Enter)
                                                                 End Sub)
        Assert.Equal("L001", p.r51_21.Text)
    End Sub
End Class
