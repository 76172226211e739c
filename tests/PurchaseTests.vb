Imports System.IO
Imports System.Threading

''' <summary>
''' Purchase receiving: the menu PDA201 with the purchase-data download, the entry screen PDA211
''' and its lookup openwin.
''' </summary>
Public Class PurchaseTests
    Inherits FormTest

    ''' <summary>
    ''' Sets up R00 and opens the purchase menu as user U02 without tapping anything, so download
    ''' tests start from an empty R15.
    ''' </summary>
    Private Shared Function OpenPDA201() As PDA201
        DataModule.CreateR00()
        Dim m As PDA201 = Open(Of PDA201)()
        m.Text = "使用者:U02"
        m.UserID.Text = "U02"
        Return m
    End Function

    Private Shared Function OpenPDA211() As PDA211
        Dim m As PDA201 = OpenPDA201()
        ' Downloads the purchase lines first and answers 確定 to the confirmation, so receipts have
        ' lines to be checked against.
        Run(AddressOf m.Btn_download_R15.PerformClick, Answer("確定"))
        Run(AddressOf m.PDA211.PerformClick)
        Return Shown(Of PDA211)()
    End Function

    ''' <summary>
    ''' Fills order, model, warehouse "w01" and quantity, then saves. A successful save shows no
    ''' message box, so an empty list means the receipt was kept.
    ''' </summary>
    Private Shared Function Receive(ByVal p As PDA211, ByVal order As String, ByVal model As String, ByVal qty As String) As List(Of String)
        p.r21_21.Text = order
        p.r21_02.Text = model
        p.r21_16.Text = "w01"
        p.r21_51.Text = qty
        Return Run(Sub() Menu(p, "存檔"))
    End Function

    <Fact>
    Public Sub DownloadReplacesThePurchaseLines()
        Dim m As PDA201 = OpenPDA201()
        Dim question As String = Nothing
        Run(AddressOf m.Btn_download_R15.PerformClick, Sub(f As Form)
                                                           question = Ctl(Of Label)(f, "Msg").Text
                                                           Menu(f, "取消")
                                                       End Sub)
        Assert.Equal("確定是否下載採購資料? ", question)
        ' After the cancelled download, the count comes back as empty text rather than a number.
        Assert.Equal("", Value("select count(*) from R15"))
        Assert.Equal({"採購資料下載完成!!"}, Run(AddressOf m.Btn_download_R15.PerformClick, Answer("確定")))
        Assert.Equal({"採購資料下載完成!!"}, Run(AddressOf m.Btn_download_R15.PerformClick, Answer("確定")))
        ' Two downloads leave 3 lines, not 6, so each download replaces the lines rather than
        ' adding to them.
        Assert.Equal("3", Value("select count(*) from R15"))
        ' One purchase line joined with its product name and supplier names, which shows the
        ' download brings those along.
        Assert.Equal("V0012 B 1 收納箱 45L 10 範例塑膠工業有限公司 範例塑膠", Value("select R15_04||' '||R15_22||' '||R15_50||' '||R12_02||' '||R13_52||' '||R14_02||' '||R14_03 from R15 where R15_02='LB-2001'"))

        UseDSN("NONE")
        Assert.Equal({"連線失敗，請確認網路是否連線或DSN設定!!"}, Run(AddressOf m.Btn_download_R15.PerformClick, Answer("確定")))
        ' A failed connection keeps the 3 lines already held and writes the failure to the log.
        Assert.Equal("3", Value("select count(*) from R15"))
        Assert.Contains("連線失敗", File.ReadAllText(Log))

        File.WriteAllText(Path.Combine(Store, "EMPTY.xml"), "<EMPTY />")
        UseDSN("EMPTY")
        Assert.Equal({"採購資料下載完成!!"}, Run(AddressOf m.Btn_download_R15.PerformClick, Answer("確定")))
        ' A store file with no lines empties R15, so the replacement happens even when the
        ' download brings nothing.
        Assert.Equal("0", Value("select count(*) from R15"))
    End Sub

    <Fact>
    Public Sub ReceiptsAreRecordedAgainstTheLinesAndUploaded()
        Dim p As PDA211 = OpenPDA211()
        p.r21_21.Text = "p261201001"
        p.r21_02.Text = "lb-1001"
        Run(Sub() Key(p, "r21_02", Keys.Enter))
        ' Enter in the model box upper-cases order and model and fills the product name and the
        ' supplier's short name.
        Assert.Equal({"P261201001", "LB-1001", "不鏽鋼層架 90cm", "範例五金"}, {p.r21_21.Text, p.r21_02.Text, p.R12_02.Text, p.R14_03.Text})
        Assert.Empty(Receive(p, "P261201001", "LB-1001", "3"))
        ' After a save, order and product name are emptied and the quantity is reset to "0".
        Assert.Equal({"", "0", ""}, {p.r21_21.Text, p.r21_51.Text, p.R12_02.Text})
        Thread.Sleep(1000)
        Assert.Empty(Receive(p, "P261203007", "LB-2001", "20"))

        Dim seen As New List(Of String)
        ' "1201" is a fragment of P261201001 only, so the first query lists one receipt. Emptying
        ' the query lists both.
        p.r21_21.Text = "1201"
        Run(Sub() Raise(p.btnOpWin, "OnClick", EventArgs.Empty), Sub(f As Form)
                                                                     Dim w As openwin = f
                                                                     w.btnQry.PerformClick()
                                                                     seen.Add(CType(w.Grid1.DataSource, DataTable).Rows.Count)
                                                                     w.QryValue1.Text = ""
                                                                     w.btnQry.PerformClick()
                                                                     seen.Add(CType(w.Grid1.DataSource, DataTable).Rows.Count)
                                                                     w.QryValue1.Text = "1201"
                                                                     Pick(0)(f)
                                                                 End Sub)
        Assert.Equal({"1", "2"}, seen)
        ' Picking the receipt reloads its fields, with the warehouse saved as "W01" although "w01"
        ' was typed.
        Assert.Equal({"P261201001", "LB-1001", "3", "W01", "範例五金"}, {p.r21_21.Text, p.r21_02.Text, p.r21_51.Text, p.r21_16.Text, p.R14_03.Text})
        p.r21_51.Text = "4"
        Assert.Empty(Run(Sub() Menu(p, "存檔")))
        ' Saving the picked receipt with quantity 4 changes it in place, so R21 still holds 2
        ' rows.
        Assert.Equal("2", Value("select count(*) from R21"))

        Menu(p, "返回")
        Dim m As PDA201 = Shown(Of PDA201)()
        Assert.Equal({"使用者:U02", "U02"}, {m.Text, m.UserID.Text})
        Assert.Equal({"尚有採購入庫資料未上傳，請先上傳採購資料!!"}, Run(AddressOf m.PDA211.PerformClick))
        Assert.Equal({"上傳成功!!"}, Run(AddressOf m.Btn_upload.PerformClick))
        ' Each store row joins order, model, the line's supplier and fields, the received
        ' quantity, the line's R13_52 value and the user. For LB-2001 that gives 20 received
        ' against 10.
        Assert.Equal({"P261201001 LB-1001 V0001 A 1 4 4 W01 N U02", "P261203007 LB-2001 V0012 B 1 20 10 W01 N U02"},
                     StoreRows("u27").Select(Function(r) String.Join(" ", r!u27_21_NO, r!u27_02_NO, r!u27_04_NO, r!u27_22_NO, r!u27_50_NO, r!u27_51_NO, r!u27_52_NO, r!u27_16_NO, r!u27_05_NO, r!u27_90_NO)))
        Assert.Equal({"目前無採購資料!!"}, Run(AddressOf m.Btn_upload.PerformClick))
        Run(AddressOf m.PDA211.PerformClick)
        ' Once nothing waits, PDA211 opens again.
        Assert.IsType(Of PDA211)(Shown(Of Form)())
    End Sub

    <Fact>
    Public Sub IncompleteOrUnknownReceiptsAreRefused()
        Dim p As PDA211 = OpenPDA211()
        Assert.Equal({"採購單號尚未輸入!!"}, Receive(p, "", "LB-1001", "3"))
        Assert.Equal({"成品型號尚未輸入!!"}, Receive(p, "P261201001", "", "3"))
        Assert.Equal({"數量尚未輸入!!"}, Receive(p, "P261201001", "LB-1001", "0"))
        ' LB-2001 is on order P261203007, not P261201001, so the pair has no purchase line.
        Assert.Equal({"查無採購單資料!!"}, Receive(p, "P261201001", "LB-2001", "3"))
        ' Enter in the model box checks the same pair and refuses it the same way.
        Assert.Equal({"查無採購單資料!!"}, Run(Sub() Key(p, "r21_02", Keys.Enter)))
        Assert.Equal("0", Value("select count(*) from R21"))

        Dim letter As New KeyPressEventArgs("a"c)
        Raise(p.r21_51, "OnKeyPress", letter)
        Assert.True(letter.Handled)
    End Sub

    <Fact>
    Public Sub LookupListsContainsMatchesAndSwitchesTheInputPanel()
        Dim p As PDA211 = OpenPDA211()
        Receive(p, "P261201001", "LB-1001", "3")
        Thread.Sleep(1000)
        Receive(p, "P261201001", "LB-1002", "2")
        p.r21_21.Text = "1201"
        ' Both receipts are on order P261201001, but only LB-1002 contains "1002", so the lookup
        ' lists one row.
        p.r21_02.Text = "1002"
        Dim seen As New List(Of String)
        Run(Sub() Raise(p.btnOpWin, "OnClick", EventArgs.Empty), TryOut(seen))
        Assert.Equal({"1", "查無符合資料!!", "True", "全螢幕手寫True", "注音False"}, seen)
        Assert.Equal("", p.R21_01.Text)
    End Sub

    <Fact>
    Public Sub RefusedOrFailedPurchaseUploadKeepsTheReceipts()
        Dim p As PDA211 = OpenPDA211()
        Receive(p, "P261201001", "LB-1001", "3")
        Menu(p, "返回")
        Dim m As PDA201 = Shown(Of PDA201)()
        Occupy("u27")
        Dim refused As String = Run(AddressOf m.Btn_upload.PerformClick).Single
        ' The clash with Occupy's rows is refused with the table, date and time, and the same text
        ' goes into the log.
        Assert.Matches("^上傳失敗:u27 \d{8} \d\d:\d\d:\d\d 資料已存在$", refused)
        Assert.Contains(refused, File.ReadAllText(Log))
        UseDSN("NONE")
        Assert.StartsWith("上傳失敗:", Run(AddressOf m.Btn_upload.PerformClick).Single)
        Assert.Equal("1", Value("select count(*) from R21"))
        ' The receipt still waits locally, and the store holds only Occupy's 60 rows.
        Assert.Equal(60, StoreRows("u27").Length)
    End Sub
End Class
