Imports OpenQA.Selenium.Chrome
Imports OpenQA.Selenium.Support.UI

''' <summary>The page script's jobs, in headless Chromium on the started site.</summary>
Public Class PageScriptTests
    Implements IDisposable

    Private ReadOnly _browser As ChromeDriver
    Private ReadOnly _wait As WebDriverWait

    Public Sub New()
        Site.ResetData()
        Dim options As New ChromeOptions With {.BinaryLocation = "/usr/bin/chromium"}
        ' The window size gives a desktop-sized viewport; the other switches cut background
        ' network and update traffic.
        options.AddArguments("--headless", "--no-sandbox", "--disable-gpu", "--disable-quic", "--no-first-run", "--disable-background-networking",
                             "--disable-component-update", "--disable-sync", "--window-size=1400,900")
        _browser = New ChromeDriver(ChromeDriverService.CreateDefaultService("/usr/bin", "chromedriver"), options)
        ' Until polls the condition for up to ten seconds and stops at the first result that is
        ' not null or False; past that it throws a timeout.
        _wait = New WebDriverWait(_browser, TimeSpan.FromSeconds(10))
        _browser.Navigate().GoToUrl(Site.Url & "/Login.aspx?UserCode=U01&UserName=Anil&HoCode=H1&StoreCounter=1")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _browser.Quit()
    End Sub

    ''' <summary>
    ''' Skips matching elements that are hidden, and waits until a visible one appears.
    ''' </summary>
    Private Function Find(ByVal css As String) As IWebElement
        Return _wait.Until(Function(d) d.FindElements(By.CssSelector(css)).FirstOrDefault(Function(e) e.Displayed))
    End Function

    <Fact>
    Public Sub ViewIcon_ShowsThePOInThePopup_WithAnItemsLastThreePurchases()
        Find(".ViewButton[data-pocslno^='1']").Click()
        Assert.Contains("PO/24/001", Find("#divDisplay #tblIssItem").Text)
        ' Clicks an item link in the PO popup to load that item's last three purchases.
        Find(".GetItem[data-itemCode='IT01']").Click()
        Assert.Contains("GRN/104", Find("#divLastThree table.RulledTable").Text)
        Find("#btnPopupClose").Click()
        ' FindElement is used here because Find would wait for a visible popup.
        Assert.False(_browser.FindElement(By.Id("divPopup")).Displayed)
    End Sub

    <Fact>
    Public Sub StoreField_PicksAStoreThatSearchSends_AndTheRowsKeepTheirScriptAfterwards()
        ' Checks that the apostrophe survives into the input value, and that the name is shown
        ' title-cased.
        Site.Scalar("UPDATE store SET psc_desc = 'DOCTOR''S SURGICAL STORE' WHERE st_code = 'ST02'")
        Find("#txtSupplier").SendKeys("surg")
        Find("#divStoreList a").Click()
        Assert.Equal("Doctor's Surgical Store", _browser.FindElement(By.Id("txtSupplier")).GetAttribute("value"))
        ' Picking a store also writes its code to the hidden field that Search sends.
        Assert.Equal("ST02", _browser.FindElement(By.Id("hidSuCode")).GetAttribute("value"))
        Find("#SearchBtn").Click()
        ' The update-panel postback is asynchronous, so the test waits until the list has narrowed
        ' to one row. The View click after it checks that the new rows still respond.
        _wait.Until(Function(d) d.FindElements(By.CssSelector(".ViewButton")).Count = 1)
        Find(".ViewButton").Click()
        Assert.Contains("PO/24/002", Find("#divDisplay #tblIssItem").Text)
        Find("#btnPopupClose").Click()
        ' Clearing the text also clears the stored code.
        Find("#txtSupplier").SendKeys(Keys.Control & "a" & Keys.Delete)
        Assert.Equal("", _browser.FindElement(By.Id("hidSuCode")).GetAttribute("value"))
    End Sub

    <Fact>
    Public Sub CheckAll_TicksEveryRow_AndAltSSavesThem()
        ' The header box ticks every row.
        Find(".chkAll input").Click()
        Assert.All(_browser.FindElements(By.CssSelector(".chkClass input")), Sub(box) Assert.True(box.Selected))
        _browser.FindElement(By.TagName("body")).SendKeys(Keys.Alt & "s")
        ' The page shows its message as a browser alert that reads "Information: ...".
        Assert.Equal("Information: Purchase Order approval complete", _wait.Until(Function(d) d.SwitchTo().Alert()).Text)
        ' All three listed POs are approved; PO 4 was approved before the test.
        Assert.Equal(3L, Site.Scalar("SELECT count(*) FROM po WHERE poc_status = 'A' AND poc_slno <> 4"))
    End Sub

    <Fact>
    Public Sub PrintIcon_PrintsThePOFromAWindowOfItsOwn_AndAltOClosesTheScreen()
        Dim screen As String = _browser.CurrentWindowHandle
        Find(".btnPrint[data-pocslno='2']").Click()
        ' Waits for the print window, the first handle that differs from the screen's.
        _browser.SwitchTo().Window(_wait.Until(Function(d) d.WindowHandles.FirstOrDefault(Function(h) h <> screen)))
        Assert.Contains("PO/24/002", Find("#tblIssItem").Text)
        _browser.SwitchTo().Window(screen)
        ' Alt+O closes the screen, which leaves the window on about:blank.
        _browser.FindElement(By.TagName("body")).SendKeys(Keys.Alt & "o")
        _wait.Until(Function(d) d.Url = "about:blank")
    End Sub

End Class
