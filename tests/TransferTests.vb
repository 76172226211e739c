Imports System.IO
Imports System.Threading

''' <summary>
''' Finished-goods transfer: the menu PDA301, its settings PDA300, the entry screen PDA311 and its
''' lookup openwin2.
''' </summary>
Public Class TransferTests
    Inherits FormTest

    ''' <summary>
    ''' Creates R00 before opening the menu, then sets user U03, which later shows up as i27_90_NO
    ''' in every uploaded row.
    ''' </summary>
    Private Shared Function OpenPDA301() As PDA301
        DataModule.CreateR00()
        Dim m As PDA301 = Open(Of PDA301)()
        m.Text = "使用者:U03"
        m.UserID.Text = "U03"
        Return m
    End Function

    ''' <summary>
    ''' Sets PDA300 to out-warehouse A01 and in-warehouse B02, the out-warehouse kept and the
    ''' in-warehouse emptied after each save, and opens PDA311.
    ''' </summary>
    Private Shared Function OpenPDA311(ByVal inRequired As Boolean) As PDA311
        ' Settings are saved and the menu reopened before PDA311 opens, because PDA311 takes its
        ' warehouse defaults when it opens. Unchecking R03_16a keeps the out-warehouse after a
        ' save, checking R03_17a empties the in-warehouse, and R03_37 decides whether an
        ' in-warehouse must be entered.
        OpenPDA301().PDA300.PerformClick()
        Dim s As PDA300 = Shown(Of PDA300)()
        s.R03_16.Text = "A01"
        s.R03_17.Text = "B02"
        s.R03_16a.Checked = False
        s.R03_17a.Checked = True
        s.R03_37.Checked = inRequired
        Run(Sub() Menu(s, "存檔"))
        Menu(s, "返回")
        Run(AddressOf Shown(Of PDA301)().PDA311.PerformClick)
        Return Shown(Of PDA311)()
    End Function

    ''' <summary>
    ''' Fills model and quantity, then saves. It returns the messages shown during the save, so an
    ''' empty list means the transfer was accepted silently.
    ''' </summary>
    Private Shared Function Transfer(ByVal p As PDA311, ByVal model As String, ByVal qty As String) As List(Of String)
        p.r31_02.Text = model
        p.r31_51.Text = qty
        Return Run(Sub() Menu(p, "存檔"))
    End Function

    <Fact>
    Public Sub SettingsAreStoredUpperCasedAndShownAgain()
        OpenPDA301().PDA300.PerformClick()
        Dim s As PDA300 = Shown(Of PDA300)()
        ' Before any save, all three boxes start checked.
        Assert.Equal({True, True, True}, {s.R03_16a.Checked, s.R03_17a.Checked, s.R03_37.Checked})
        ' Typed input is upper-cased at once. The Text set on R03_17 stays lower-case until saved,
        ' yet the stored row still holds B02.
        Type(s.R03_16, "a01")
        Assert.Equal("A01", s.R03_16.Text)
        s.R03_17.Text = "b02"
        s.R03_16a.Checked = False
        s.R03_37.Checked = False
        Assert.Equal({"存檔完成!!"}, Run(Sub() Menu(s, "存檔")))
        ' Check boxes are stored as Y or N, so the row reads A01 N B02 Y N.
        Assert.Equal("A01 N B02 Y N", Value("select R03_16||' '||R03_16a||' '||R03_17||' '||R03_17a||' '||R03_37 from R03"))
        Menu(s, "返回")
        Dim m As PDA301 = Shown(Of PDA301)()
        Assert.Equal({"使用者:U03", "U03"}, {m.Text, m.UserID.Text})
        m.PDA300.PerformClick()
        s = Shown(Of PDA300)()
        Assert.Equal({"A01", "B02"}, {s.R03_16.Text, s.R03_17.Text})
        Assert.Equal({False, True, False}, {s.R03_16a.Checked, s.R03_17a.Checked, s.R03_37.Checked})
    End Sub

    <Fact>
    Public Sub TransfersTakeTheDefaultsAndAreUploaded()
        Dim p As PDA311 = OpenPDA311(False)
        Assert.Equal({"A01", "B02"}, {p.r31_16.Text, p.r31_17.Text})
        ' Pressing Enter keeps only the part after the semicolon and upper-cases it: L009;mx-100
        ' becomes MX-100.
        p.r31_02.Text = "L009;mx-100"
        Key(p, "r31_02", Keys.Enter)
        Assert.Equal("MX-100", p.r31_02.Text)
        Assert.Empty(Transfer(p, "MX-100", "5"))
        ' After a save, model and in-warehouse are emptied and quantity drops to 0, while
        ' out-warehouse A01 stays, as PDA300 set them.
        Assert.Equal({"", "A01", "", "0"}, {p.r31_02.Text, p.r31_16.Text, p.r31_17.Text, p.r31_51.Text})
        Thread.Sleep(1000)
        p.r31_17.Text = "b03"
        Assert.Empty(Transfer(p, "MX-200", "6"))

        ' A lookup on the partial out-warehouse A0, picking row 0, loads the MX-200 transfer into
        ' the screen with in-warehouse B03 upper-cased.
        p.r31_16.Text = "A0"
        Run(Sub() Raise(p.btnOpWin, "OnClick", EventArgs.Empty), Pick(0))
        Assert.Equal({"MX-200", "6", "A01", "B03"}, {p.r31_02.Text, p.r31_51.Text, p.r31_16.Text, p.r31_17.Text})
        p.r31_51.Text = "8"
        ' Saving the picked transfer with quantity 8 leaves R31 at two rows, so it replaces that
        ' transfer instead of adding one.
        Assert.Empty(Run(Sub() Menu(p, "存檔")))
        Assert.Equal("2", Value("select count(*) from R31"))

        Menu(p, "返回")
        Dim m As PDA301 = Shown(Of PDA301)()
        ' While R31 holds rows, PDA311 refuses to open until they are uploaded.
        Assert.Equal({"尚有成品調撥資料未上傳，請先上傳調撥資料!!"}, Run(AddressOf m.PDA311.PerformClick))
        Assert.Equal({"上傳成功!!"}, Run(AddressOf m.Btn_upload.PerformClick))
        Assert.Equal({"MX-100 A01 B02 5 N U03", "MX-200 A01 B03 8 N U03"},
                     StoreRows("i27").Select(Function(r) String.Join(" ", r!i27_02_NO, r!i27_16_NO, r!i27_17_NO, r!i27_51_NO, r!i27_05_NO, r!i27_90_NO)))
        ' A successful upload empties R31, so a second upload reports there is nothing to send.
        Assert.Equal("0", Value("select count(*) from R31"))
        Assert.Equal({"目前無調撥資料!!"}, Run(AddressOf m.Btn_upload.PerformClick))
    End Sub

    <Fact>
    Public Sub IncompleteTransfersAreRefused()
        Dim p As PDA311 = OpenPDA311(True)
        Assert.Equal({"成品型號尚未輸入!!"}, Transfer(p, "", "5"))
        Assert.Equal({"數量尚未輸入!!"}, Transfer(p, "MX-100", "0"))
        p.r31_17.Text = ""
        Assert.Equal({"轉入庫別尚未輸入!!"}, Transfer(p, "MX-100", "5"))
        Assert.Equal("0", Value("select count(*) from R31"))
    End Sub

    <Fact>
    Public Sub WithoutSettingsNothingIsFilledOrRequired()
        Dim m As PDA301 = OpenPDA301()
        Run(AddressOf m.PDA311.PerformClick)
        Dim p As PDA311 = Shown(Of PDA311)()
        Assert.Equal({"", ""}, {p.r31_16.Text, p.r31_17.Text})
        p.r31_16.Text = "A01"
        Assert.Empty(Transfer(p, "MX-100", "5"))
        Thread.Sleep(1000)
        p.r31_16.Text = "C01"
        Assert.Empty(Transfer(p, "MX-200", "6"))
        Assert.Equal("A01 C01", Value("select min(R31_16)||' '||max(R31_16) from R31"))

        ' A lookup on a0 with model 100 finds nothing. TryOut gathers what the lookup reported,
        ' including the no-match message, into seen.
        p.r31_16.Text = "a0"
        p.r31_02.Text = "100"
        Dim seen As New List(Of String)
        Run(Sub() Raise(p.btnOpWin, "OnClick", EventArgs.Empty), TryOut(seen))
        Assert.Equal({"1", "查無符合資料!!", "True", "全螢幕手寫True", "注音False"}, seen)
    End Sub

    <Fact>
    Public Sub RefusedOrFailedTransferUploadKeepsTheTransfers()
        Dim p As PDA311 = OpenPDA311(False)
        Transfer(p, "MX-100", "5")
        Menu(p, "返回")
        Dim m As PDA301 = Shown(Of PDA301)()
        ' With i27 occupied, the upload is refused with an i27 timestamp already-exists message,
        ' and that same text is written to the log.
        Occupy("i27")
        Dim refused As String = Run(AddressOf m.Btn_upload.PerformClick).Single
        Assert.Matches("^上傳失敗:i27 \d{8} \d\d:\d\d:\d\d 資料已存在$", refused)
        Assert.Contains(refused, File.ReadAllText(Log))
        ' With DSN NONE the upload also fails. After both attempts the transfer is still in R31
        ' and i27 ends at 60 rows.
        UseDSN("NONE")
        Assert.StartsWith("上傳失敗:", Run(AddressOf m.Btn_upload.PerformClick).Single)
        Assert.Equal("1", Value("select count(*) from R31"))
        Assert.Equal(60, StoreRows("i27").Length)
    End Sub
End Class
