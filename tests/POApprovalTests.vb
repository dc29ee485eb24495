''' <summary>The PO approval page's jobs, over HTTP against the started site, on the sample data.</summary>
Public Class POApprovalTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own HttpClient and cookies
    ''' and starts with no session.
    ''' </summary>
    Private ReadOnly _site As New Site

    Public Sub New()
        ' Runs before every test, so changes that one test makes to the sample data never reach
        ' another.
        Site.ResetData()
    End Sub

    ''' <summary>
    ''' Gives a date in the page's dd/MM/yyyy form, counted back from today: Day(0) is today and
    ''' Day(6) is six days ago.
    ''' </summary>
    Private Shared Function Day(ByVal daysBack As Integer) As String
        Return DateTime.Today.AddDays(-daysBack).ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
    End Function

    <Fact>
    Public Sub Opening_ListsLastMonthsPOsAwaitingApproval_WithTheStoreFieldForTheRight()
        ' In SQL a doubled apostrophe is one apostrophe; these names check that the page
        ' HTML-encodes apostrophes and ampersands.
        Site.Scalar("UPDATE supplier SET suc_name = 'D''SOUZA & SONS' WHERE su_code = 'SU02'; UPDATE po SET poc_repname = 'O''Neil' WHERE poc_slno = 2")
        Assert.Equal(Site.PageUrl, _site.SignIn("U01"))
        Assert.Contains("id=""txtFrmDate"" type=""text""", _site.Html)
        ' The From date defaults to one month before today, and the To date defaults to today.
        Assert.Contains("value=""" & DateTime.Today.AddMonths(-1).ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture) & """", _site.Html)
        Assert.Contains("value=""" & Day(0) & """", _site.Html)
        For Each poNo In {"PO/24/001", "PO/24/002", "PO/24/003"}
            Assert.Contains(poNo, _site.Html)
        Next
        Assert.DoesNotContain("PO/24/004", _site.Html)  ' approved
        Assert.DoesNotContain("PO/24/005", _site.Html)  ' older than a month
        Assert.Contains("1234.57", _site.Html)          ' the hospital's 2 decimals
        Assert.Contains("var RateRound = '3'", _site.Html)
        ' U01 has the right to the store field in the sample data, and U02 does not.
        Assert.Contains("id=""txtSupplier""", _site.Html)
        Assert.Contains("<td title='D&#39;SOUZA &amp; SONS'", _site.Html)
        Assert.Contains("O&#39;Neil", _site.Html)
    End Sub

    <Fact>
    Public Sub Opening_HidesTheStoreFieldWithoutTheRight()
        _site.SignIn("U02")
        Assert.Contains("PO/24/001", _site.Html)
        Assert.DoesNotContain("id=""txtSupplier""", _site.Html)
    End Sub

    <Fact>
    Public Sub NotSignedIn_GoesToTheSignInPage()
        ' CheckSession redirects a request with no UserCode, and HttpClient follows it to the
        ' sign-in page.
        Assert.Equal("/Login.aspx", _site.Get(Site.PageUrl))
        Assert.DoesNotContain("PO/24/001", _site.Html)
    End Sub

    <Fact>
    Public Sub Search_NarrowsToTheRangeAndTheStore_KeepingTheDecimals()
        _site.SignIn("U01")
        ' PO/24/003 falls inside the month but is older than six days, so this narrower range
        ' drops it.
        Dim delta = _site.PostBack("SearchBtn", "txtFrmDate", Day(6), "txtToDate", Day(0))
        Assert.Contains("PO/24/001", delta)
        Assert.Contains("PO/24/002", delta)
        Assert.DoesNotContain("PO/24/003", delta)
        Assert.Contains("1234.57", delta)
        ' hidSuCode carries a store code; ST02 keeps only the POs of that store.
        delta = _site.PostBack("SearchBtn", "txtFrmDate", Day(30), "txtToDate", Day(0), "hidSuCode", "ST02")
        Assert.Contains("PO/24/002", delta)
        Assert.DoesNotContain("PO/24/001", delta)
        Assert.DoesNotContain("PO/24/003", delta)
    End Sub

    <Fact>
    Public Sub Search_WarnsOfAnInvalidFromDateAndOfFromAfterTo()
        _site.SignIn("U01")
        ' There is no 31 February, so TryParseExact fails; the To date keeps the value already on
        ' the page.
        Assert.Contains("ShowError('Warning','Invalid From Date ');", _site.PostBack("SearchBtn", "txtFrmDate", "31/02/2026"))
        ' The From date is today and the To date is five days back, so From comes after To.
        Dim delta = _site.PostBack("SearchBtn", "txtFrmDate", Day(0), "txtToDate", Day(5))
        Assert.Contains("ShowError('Warning','From Date Cannot be Greater than To Date ');", delta)
    End Sub

    <Fact>
    Public Sub Save_ApprovesTheTickedPOsWithTheirRemarks()
        _site.SignIn("U01")
        ' RowField finds each row's form prefix by its hidden PO number; "on" is what a browser
        ' sends for a ticked box that has no value.
        Dim delta = _site.PostBack("btnSave", _site.RowField(1, "chkAppprove"), "on", _site.RowField(1, "txtRemarks"), "Rates checked",
                                   _site.RowField(3, "chkAppprove"), "on", _site.RowField(3, "txtRemarks"), "Urgent")
        Assert.Contains("ShowError('Information','Purchase Order approval complete')", delta)
        Assert.DoesNotContain("PO/24/001", delta)
        Assert.DoesNotContain("PO/24/003", delta)
        Assert.Contains("PO/24/002", delta)
        ' Checks in one query the status, the approving user, the remark, and that the approval
        ' date was set within the last hour.
        Assert.Equal("A|U01|Rates checked|true", Site.Scalar("SELECT poc_status || '|' || po_appr_usr || '|' || poc_appremark || '|' || (pod_apprdate > now() - interval '1 hour') FROM po WHERE poc_slno = 1"))
        Assert.Equal("A|Urgent", Site.Scalar("SELECT poc_status || '|' || poc_appremark FROM po WHERE poc_slno = 3"))
        Assert.Equal("B", Site.Scalar("SELECT poc_status FROM po WHERE poc_slno = 2"))
    End Sub

    <Fact>
    Public Sub Save_WarnsWhenNoneIsTicked()
        _site.SignIn("U01")
        Assert.Contains("ShowError('Warning','Please select a Purchase Order')", _site.PostBack("btnSave"))
        ' PO 4 is approved in the sample data, so it is left out; a count of 0 means nothing new
        ' was approved. count(*) comes back as a Long.
        Assert.Equal(0L, Site.Scalar("SELECT count(*) FROM po WHERE poc_status = 'A' AND poc_slno <> 4"))
    End Sub

    <Fact>
    Public Sub Save_ChangesNothingWhenOneWasApprovedMeanwhile()
        _site.SignIn("U01")
        ' PO 1 is approved outside the page after the list was loaded, so its row is still in
        ' Html. Its UPDATE then matches no row with status 'B'. UpdatePOApprDisp returns without
        ' committing, and PO 2's update is undone along with it.
        Site.Scalar("UPDATE po SET poc_status = 'A' WHERE poc_slno = 1")
        Dim delta = _site.PostBack("btnSave", _site.RowField(2, "chkAppprove"), "on", _site.RowField(1, "chkAppprove"), "on")
        Assert.Contains("ShowError('Warning','Purchase Order approval Failed')", delta)
        Assert.Equal("B", Site.Scalar("SELECT poc_status FROM po WHERE poc_slno = 2"))
    End Sub

    <Fact>
    Public Sub ViewPODetails_ShowsTheHeaderAndTheLinesRounded_AndLogsAFault()
        ' A remark with < and &, and an item with an apostrophe, check that the detail table
        ' encodes them.
        Site.Scalar("UPDATE item SET itc_desc = 'SURGEON''S GLOVES 7.5' WHERE it_code = 'IT03'; UPDATE po SET poc_remark = 'Rate < 5.50 & before the month end' WHERE poc_slno = 2")
        _site.SignIn("U01")
        Dim table = _site.PageMethod("ViewPODetails", "{""paramData"":{""pocslno"":""2"",""hocode"":""H1"",""QtyDecimal"":""2"",""RateRound"":""3""}}")
        ' QtyDecimal 2 and RateRound 3 produce quantities like 120.00 and rates like 5.200.
        For Each expected In {"PO/24/002", "CENTRAL SURGICAL STORE", "CARE PHARMA AGENCIES", "Urgent", "Rate &lt; 5.50 &amp; before the month end", "title='SURGEON&#39;S GLOVES 7.5'", "GST 12%",
                          ">120.00<", ">5.200<", ">74.88<", "<b>655.20</b>", "data-itemCode='IT03' data-itemName='SURGEON&#39;S GLOVES 7.5'"}
            Assert.Contains(expected, table)
        Next
        ' "x" is not a valid PO number, so the method returns an empty string and logs the fault.
        Assert.Equal("", _site.PageMethod("ViewPODetails", "{""paramData"":{""pocslno"":""x"",""hocode"":""H1"",""QtyDecimal"":""2"",""RateRound"":""3""}}"))
        ' The expected path takes the LogFolder setting to be App_Data/Log under the site.
        Assert.Contains("Method : ViewPODetails", File.ReadAllText(Site.RepoFile("site/App_Data/Log/Log_" & DateTime.Today.ToString("yyyyMMdd") & ".txt")))
    End Sub

    <Fact>
    Public Sub LastThreePurchaseDetails_ShowsTheThreeLatestNewestFirst()
        _site.SignIn("U01")
        Dim table = _site.PageMethod("lastThreePurchaseDetails", "{""ItmCode"":""IT01"",""ItemName"":""PARACETAMOL 500MG TAB"",""QtyRound"":2,""RateRound"":3}")
        ' Collects the document numbers in the order they appear in the table.
        Dim docs = Regex.Matches(table, "GRN/\d+").Cast(Of Match)().Select(Function(m) m.Value)
        ' Of the item's receipts, only the three latest come back, newest first.
        Assert.Equal({"GRN/104", "GRN/103", "GRN/102"}, docs)
        Assert.Contains("<td>" & Day(7) & "</td><td>Mediline Distributors</td><td>PB1004</td><td style='text-align: right;'>8.457</td><td style='text-align: right;'>1014.80</td>", table)
    End Sub

    <Fact>
    Public Sub LoadAjaxStore_ListsTheCentralStoresThatMatch_AndAllForTheSupportAdmin()
        ' Without a session, the page method answers "Session Expired" instead of redirecting.
        Assert.Contains("Session Expired", _site.PageMethod("LoadAjax", "{""paramData"":{""Type"":""STORE"",""sFilter"":""central"",""HoCode"":""H1""}}"))
        _site.SignIn("U01")
        Dim list = _site.PageMethod("LoadAjax", "{""paramData"":{""Type"":""STORE"",""sFilter"":""surgical"",""HoCode"":""H1""}}")
        ' The match is case-insensitive and shown in red inside the store's title-cased name; ST01
        ' does not pass the filter.
        Assert.Contains("InsertStore('Central Surgical Store','ST02');"">Central <span style='color:red'>surgical</span> Store", list)
        Assert.DoesNotContain("ST01", list)
        ' The ward store is not central, so U01 gets no match.
        Assert.Contains("No Data Found", _site.PageMethod("LoadAjax", "{""paramData"":{""Type"":""STORE"",""sFilter"":""ward"",""HoCode"":""H1""}}"))
        ' Signing in again on the same client replaces the session's values.
        _site.SignIn("SUPPORTADMIN")
        Assert.Contains("InsertStore('Ward Pharmacy','ST03')", _site.PageMethod("LoadAjax", "{""paramData"":{""Type"":""STORE"",""sFilter"":""ward"",""HoCode"":""H1""}}"))
    End Sub

End Class
