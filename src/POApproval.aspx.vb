Imports System.Collections.Generic
Imports System.Linq
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.Services
Imports Cylaza.Mediware.CAS.Domain
Imports System.Data
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Cylaza.Mediware.CAS.Core

Partial Class PharmacyStore_POApproval
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared helper instance that FillRepeater and the save handler's error path use for date
    ''' parsing, client script output and logging; the other methods create their own GenFunction
    ''' instances.
    ''' </summary>
    Dim _genFn As New GenFunction
    ''' <summary>
    ''' Set on every request in Page_Load from HON_DECIMAL. Because the web methods below are
    ''' Shared, they cannot read these instance fields, so ViewPODetails takes its precision from
    ''' the QtyDecimal value in paramData instead.
    ''' </summary>
    Public QtyDecimal As Integer
    ''' <summary>
    ''' Set on every request from HON_INVENTORYDECIMAL in the first hospital settings row.
    ''' </summary>
    Public invdecimal As Integer
    ''' <summary>
    ''' Order matters here: the session is checked first, then the settings are read, then the
    ''' default search runs on the first request only, and LoadRights runs on every request.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim _gen As New GenFunction
        ' This call sits outside the Try, so anything it throws is not caught by the handler
        ' below.
        _gen.CheckSession()
        Try
            Dim dtHospital As DataTable
            Dim _oBLL As New PharmacyStoreBLL
            dtHospital = _oBLL.GetInventorySettingsForHospital()
            ' Rows(0) needs at least one settings row. If the table is empty, the exception goes
            ' to the Catch, which logs it and skips the search and LoadRights for this request.
            QtyDecimal = dtHospital.Rows(0)("HON_DECIMAL")
            invdecimal = dtHospital.Rows(0)("HON_INVENTORYDECIMAL")
            If Not IsPostBack Then
                ' The default range is the last month. For example, on 15/03 the From box shows
                ' 15/02 and the To box shows 15/03. InvariantCulture keeps the dd/MM/yyyy form
                ' that FillRepeater parses back.
                txtFrmDate.Value = DateTime.Now.AddMonths(-1).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                txtToDate.Value = DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)

                ' Calls the search handler directly with Nothing arguments so the first view
                ' already lists purchase orders; the handler ignores both arguments.
                SearchBtn_ServerClick(Nothing, Nothing)

            End If
            ' Runs after the search on postbacks too, so the store-selection span is re-evaluated
            ' on each request.
            LoadRights()
        Catch ex As Exception
            Dim _gen1 As New GenFunction
            ' Only logs the method name, message and raw URL; the user sees no error message from
            ' a load failure.
            _gen1.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Page method called from client script. Being Shared, it has no page instance and reaches the
    ''' session through HttpContext.
    ''' </summary>
    <WebMethod()>
    Public Shared Function LoadAjax(paramData As Dictionary(Of String, String)) As String
        Dim objBo As New LabResultBLL
        Dim dt As DataTable = New DataTable
        Dim scriptStr As StringBuilder = New StringBuilder()
        scriptStr.Append("")
        Try
            ' Len of a missing session value is 0, so an expired session returns a one-item
            ' "Session Expired" list instead of raising an error.
            If Len(HttpContext.Current.Session("UserCode")) <= 0 Then
                scriptStr.AppendLine("<Ul>")
                scriptStr.AppendLine("<li><a><span style='color:red'>Session Expired</span></a><li>")
                scriptStr.AppendLine("</Ul>")
                LoadAjax = scriptStr.ToString()
                Exit Function
            End If
            ' Item throws if the key is absent, which lands in the Catch and returns "Initializing
            ' Error".
            Dim Type As String = paramData.Item("Type")
            Dim searchstring As String = ""
            Dim strquery As String = ""
            Dim CentralStoreFil As String
            Select Case Type
                Case "STORE"
                    ' The filter is upper-cased and its single quotes are doubled before it is
                    ' placed in a LIKE fragment for GetStore. For example, sFilter "o'neil"
                    ' becomes PSC_DESC like '%O''NEIL%'.
                    searchstring = " PSC_DESC like '%" & paramData.Item("sFilter").ToUpper.Replace("'", "''") & "%' "
                    ' Passed as GetStore's fourth argument. It is "Y" for every user except
                    ' SUPPORTADMIN, which is matched case-insensitively through ToUpper.
                    CentralStoreFil = "Y"
                    Dim _session As System.Web.SessionState.HttpSessionState = System.Web.HttpContext.Current.Session
                    ' The Len check above guarantees UserCode is set, so ToString does not meet
                    ' Nothing here.
                    If _session("UserCode").ToString().ToUpper = "SUPPORTADMIN" Then
                        CentralStoreFil = "N"
                    End If

                    Dim _oBo As New PharmacyStoreBLL
                    dt = _oBo.GetStore(paramData.Item("HoCode"), "", searchstring, CentralStoreFil)
                    If dt.Rows.Count > 0 Then
                        scriptStr.AppendLine("<Ul style='white-space: nowrap;'>")
                        Dim rowCount As Integer = 0
                        For Each dr As DataRow In dt.Rows
                            ' rowCount starts at 0 and is tested before appending, so up to 51
                            ' rows (counts 0 to 50) are written before the loop stops.
                            If rowCount > 50 Then
                                Exit For
                            End If
                            ' The onclick argument is JavaScript-string-encoded and then
                            ' HTML-encoded so it survives inside the attribute. The visible text
                            ' is proper-cased and HTML-encoded, and each case-insensitive match of
                            ' the encoded filter is wrapped in a red span. Regex.Escape makes the
                            ' filter literal, and "$" is doubled so the replacement does not read
                            ' it as a group reference. For example, filter "main" against "MAIN
                            ' STORE" gives "<span style='color:red'>main</span> Store", showing
                            ' the user's own casing.
                            scriptStr.AppendLine("<li><a href='javascript:void(0)' onclick=""" & "javascript:InsertStore('" & HttpUtility.HtmlEncode(HttpUtility.JavaScriptStringEncode(StrConv(dr("PSC_DESC"), vbProperCase, 0))) & "','" & dr("ST_CODE") & "');"">" & Regex.Replace(HttpUtility.HtmlEncode(StrConv(dr("PSC_DESC"), vbProperCase, 0)), Regex.Escape(HttpUtility.HtmlEncode(paramData.Item("sFilter"))), "<span style='color:red'>" & HttpUtility.HtmlEncode(paramData.Item("sFilter")).Replace("$", "$$") & "</span>", RegexOptions.IgnoreCase) & "</a></li>")
                            rowCount = rowCount + 1
                        Next
                        scriptStr.AppendLine("</Ul>")
                    Else
                        scriptStr.AppendLine("<Ul>")
                        scriptStr.AppendLine("<li><a><span style='color:red'>No Data Found</span></a><li>")
                        scriptStr.AppendLine("</Ul>")
                    End If

            End Select

            ' For a Type other than STORE this is the empty string set at the start.
            Return scriptStr.ToString()

        Catch ex As Exception
            Dim _gen1 As New GenFunction
            _gen1.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            ' Any failure returns this literal text rather than HTML, so the caller receives it as
            ' the list content.
            Return "Initializing Error"
        End Try

    End Function
    ''' <summary>
    ''' Renders one purchase order, identified by pocslno and hocode, as a header table followed by
    ''' an item table, returned as an HTML string.
    ''' </summary>
    <WebMethod()>
    Public Shared Function ViewPODetails(paramData As Dictionary(Of String, String)) As String
        Dim _isd As New PharmacyStoreBLL
        Dim _gen As New GenFunction
        Dim itmClass As String = ""
        Dim IP_Apr_Chk As String = ""
        Dim LabTest_Type As String = ""
        Dim sbIssueItem As New StringBuilder
        Dim dtViewItems As New DataTable

        Try
            ' Each returned row is one item line. The header fields are read from the first row
            ' only.
            dtViewItems = _isd.GetPOINDetl(paramData.Item("pocslno"), paramData.Item("hocode"))
            If Not IsNothing(dtViewItems) Then
                If dtViewItems.Rows.Count > 0 Then
                    ' PO number, date, store, supplier, order type, remarks and the footer total
                    ' PON_AMOUNT all come from this first row.
                    Dim row As DataRow = dtViewItems.Rows(0)
                    sbIssueItem.AppendLine("<table id='tblIssItem' class='CommonTable DataTable' style='colour:black;width:100%;font-size:1.3em;' cellpadding='0' cellspacing='0'>")
                    sbIssueItem.AppendLine("<tr>")
                    sbIssueItem.AppendLine("<td><b>PO NO</b></td>")
                    sbIssueItem.AppendLine("<td><b>:</b></td>")
                    sbIssueItem.AppendLine("<td><b>" & If(IsDBNull(row("PO_NO")), "", row("PO_NO")) & "</b></td>")
                    sbIssueItem.AppendLine("<td><b>Date</b></td>")
                    sbIssueItem.AppendLine("<td><b>:</b></td>")
                    sbIssueItem.AppendLine("<td><b>" & If(IsDBNull(row("POD_DATE")), "", row("POD_DATE")) & "</b></td>")
                    sbIssueItem.AppendLine("</tr>")
                    sbIssueItem.AppendLine("<tr>")
                    sbIssueItem.AppendLine("<td><b>Store</b></td>")
                    sbIssueItem.AppendLine("<td><b>:</b></td>")
                    sbIssueItem.AppendLine("<td><b>" & HttpUtility.HtmlEncode(If(IsDBNull(row("PSC_DESC")), "", row("PSC_DESC"))) & "</b></td>")
                    sbIssueItem.AppendLine("<td><b>Entered By</b></td>")
                    sbIssueItem.AppendLine("<td><b>:</b></td>")
                    sbIssueItem.AppendLine("<td><b>" & If(IsDBNull(row("USC_NAME")), "", row("USC_NAME")) & "</b></td>")
                    sbIssueItem.AppendLine("</tr>")

                    sbIssueItem.AppendLine("<tr>")
                    sbIssueItem.AppendLine("<td><b>Supplier</b></td>")
                    sbIssueItem.AppendLine("<td><b>:</b></td>")
                    sbIssueItem.AppendLine("<td><div>" & HttpUtility.HtmlEncode(If(IsDBNull(row("SUC_NAME")), "", row("SUC_NAME"))) & "</div></td>")
                    sbIssueItem.AppendLine("<td><b>Order Type</b></td>")
                    sbIssueItem.AppendLine("<td><b>:</b></td>")
                    sbIssueItem.AppendLine("<td><b>" & If(IsDBNull(row("TYPEDESC")), "", row("TYPEDESC")) & "</b></td>")
                    sbIssueItem.AppendLine("</tr>")
                    ' The remarks row appears only when POC_REMARK is not DBNull; an empty string
                    ' still produces the row.
                    If Not IsDBNull(row("POC_REMARK")) Then
                        sbIssueItem.AppendLine("<tr>")
                        sbIssueItem.AppendLine("<td><b>Remarks</b></td>")
                        sbIssueItem.AppendLine("<td><b>:</b></td>")
                        sbIssueItem.AppendLine("<td colspan='4'>")
                        sbIssueItem.AppendLine("<b>" & HttpUtility.HtmlEncode(If(IsDBNull(row("POC_REMARK")), "", row("POC_REMARK"))) & "</b>")
                        sbIssueItem.AppendLine("</td>")
                        sbIssueItem.AppendLine("</tr>")
                    End If
                    sbIssueItem.AppendLine("</table>")

                    sbIssueItem.AppendLine("<table id='tblIssItemDetail' class='CommonTable DataTable' style='colour:black;width:99%;font-size:1.1em;' cellpadding='0' cellspacing='0'>")
                    sbIssueItem.AppendLine("<thead>")
                    sbIssueItem.AppendLine("<th>Sl#</th>")
                    sbIssueItem.AppendLine("<th>Item</th>")
                    sbIssueItem.AppendLine("<th>Item Code</th>")
                    sbIssueItem.AppendLine("<th  style='text-align:right;'>Qty</th>")
                    sbIssueItem.AppendLine("<th style='padding-left:.5em;'>Qty Type</th>")
                    sbIssueItem.AppendLine("<th  style='text-align:right;'>Free Qty</th>")
                    sbIssueItem.AppendLine("<th style='padding-left:.5em;'>Free Type</th>")
                    sbIssueItem.AppendLine("<th  style='text-align:right;'>P.Rate</th>")
                    sbIssueItem.AppendLine("<th  style='text-align:right;'>MRP</th>")
                    sbIssueItem.AppendLine("<th  style='text-align:right;'>Disc(%)</th>")
                    sbIssueItem.AppendLine("<th style='text-align:right;'>Disc Amt</th>")
                    sbIssueItem.AppendLine("<th style='padding-left:.5em;'>Tax Desc</th>")
                    sbIssueItem.AppendLine("<th style='text-align:right;'>Tax Amt</th>")
                    sbIssueItem.AppendLine("<th style='text-align:right;'>Amount</th>")
                    sbIssueItem.AppendLine("<th style='width:0.5em;'></th>")
                    sbIssueItem.AppendLine("</thead><tbody>")

                    ' Quantity, free quantity, discount amount, tax and line value use the
                    ' caller's QtyDecimal, while rate and MRP use RateRound. A non-numeric value
                    ' makes CInt throw, and the method then returns an empty string.
                    For Each dr As DataRow In dtViewItems.Rows
                        sbIssueItem.AppendLine("<tr>")
                        sbIssueItem.AppendLine("<td>" & dr("SL") & "</td>")
                        sbIssueItem.AppendLine("<td title='" & HttpUtility.HtmlEncode(dr("ITC_DESC")) & "'><div class='overflowEllipsis'>" & HttpUtility.HtmlEncode(dr("ITC_DESC")) & "</div></td>")
                        sbIssueItem.AppendLine("<td>" & dr("ITC_ALIAS") & "</td>")
                        ' TriState.False turns off digit grouping, so 1234.5 with QtyDecimal 2
                        ' renders as "1234.50" with no thousands separator.
                        sbIssueItem.AppendLine("<td  style='text-align:right;'>" & FormatNumber(dr("PDN_QTY"), CInt(paramData.Item("QtyDecimal")), , , TriState.False) & "</td>")
                        sbIssueItem.AppendLine("<td style='padding-left:.5em;'>" & dr("ITC_PURTYPE") & "</td>")
                        sbIssueItem.AppendLine("<td  style='text-align:right;'>" & FormatNumber(dr("PDN_FREE"), CInt(paramData.Item("QtyDecimal")), , , TriState.False) & "</td>")
                        sbIssueItem.AppendLine("<td style='padding-left:.5em;'>" & dr("ITC_FRETYPE") & "</td>")
                        sbIssueItem.AppendLine("<td  style='text-align:right;'>" & FormatNumber(dr("PDN_RATE"), CInt(paramData.Item("RateRound")), , , TriState.False) & "</td>")
                        sbIssueItem.AppendLine("<td  style='text-align:right;'>" & FormatNumber(dr("PDN_MRP"), CInt(paramData.Item("RateRound")), , , TriState.False) & "</td>")
                        ' The discount percentage is written as stored, without FormatNumber.
                        sbIssueItem.AppendLine("<td  style='text-align:right;'>" & dr("PDN_DISPER") & "</td>")
                        sbIssueItem.AppendLine("<td  style='text-align:right;'>" & FormatNumber(dr("PDN_DISAMT"), CInt(paramData.Item("QtyDecimal")), , , TriState.False) & "</td>")
                        sbIssueItem.AppendLine("<td style='padding-left:.5em;'>" & dr("TXC_DESC") & "</td>")
                        sbIssueItem.AppendLine("<td style='text-align:right;'>" & FormatNumber(dr("PDN_TAXAMT"), CInt(paramData.Item("QtyDecimal")), , , TriState.False) & "</td>")
                        sbIssueItem.AppendLine("<td style='text-align:right;'>" & FormatNumber(dr("PDN_VALUE"), CInt(paramData.Item("QtyDecimal")), , , TriState.False) & "</td>")
                        ' The GetItem icon carries the item code and the HTML-encoded item name in
                        ' data attributes. These match the ItmCode and ItemName parameters of
                        ' lastThreePurchaseDetails.
                        sbIssueItem.AppendLine("<td style='text-align:right;width:.5em;'><img src='../Img/view.png' title='View Last Three Purchases' alt='' class='GetItem' data-itemCode='" & dr("IT_CODE") & "' data-itemName='" & HttpUtility.HtmlEncode(dr("ITC_DESC")) & "'>" & "</td>")
                        sbIssueItem.AppendLine("</tr>")
                    Next
                    sbIssueItem.AppendLine("</tbody>")
                    sbIssueItem.AppendLine("<tfoot>")
                    sbIssueItem.AppendLine("<tr style='font-size:1.1em;'>")
                    ' 13 spanned cells plus the label and value cells make 15, the same count as
                    ' the header cells above.
                    sbIssueItem.AppendLine("<td colspan='13'></td>")
                    sbIssueItem.AppendLine("<td><b>Total Amount :</b></td>")
                    sbIssueItem.AppendLine("<td ><b>" & FormatNumber(row("PON_AMOUNT"), CInt(paramData.Item("QtyDecimal")), , , TriState.False) & "</b></td>")
                    sbIssueItem.AppendLine("</tr>")
                    sbIssueItem.AppendLine("</tfoot>")
                    sbIssueItem.AppendLine("</table>")
                End If
            End If
            ' When no rows are found this returns an empty string, the same result as an
            ' exception, so the caller cannot tell the two apart.
            Return sbIssueItem.ToString()
        Catch ex As Exception
            _gen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            Return ""
        Finally

        End Try
    End Function

    <WebMethod()>
    Public Shared Function lastThreePurchaseDetails(ItmCode As String, ItemName As String, QtyRound As Integer, RateRound As Integer) As String
        Dim dt As DataTable = New DataTable
        Dim objBal As New IndentPreparationBLL
        Dim _gen As New GenFunction
        Dim scriptStr As New StringBuilder
        Try
            dt = objBal.GetlastThreePurchaseDetails(ItmCode)
            If Not IsNothing(dt) Then
                If dt.Rows.Count > 0 Then

                    scriptStr.Append("<div>")
                    ' The item name comes from the client and is HTML-encoded before it is shown
                    ' in the highlighted title.
                    scriptStr.Append("<table class='CommonTable' style='width:100%;height:100%;colour:black; border:none;font-size: 16px;     font-family: Arial, Helvetica, sans-serif;'><tr><td>Last 3 Purchase details of <b style='color: rgb(255, 255, 255);background-color: #FF6600;padding: 5px;text-shadow: 1px 1px 2px #2F2626;'>" & HttpUtility.HtmlEncode(ItemName) & "</b></td></tr></table>")
                    scriptStr.Append("<table style='width:100%;' class='RulledTable'>")
                    scriptStr.Append("<tr>")

                    scriptStr.Append("<th style='' align='left'>Doc#</th>")
                    scriptStr.Append("<th style='' align='left'>Bill#</th>")
                    scriptStr.Append("<th style='' align='left'>Pur.Date</th>")
                    scriptStr.Append("<th style='' align='left'>Party</th>")
                    scriptStr.Append("<th style='' align='left'>Batch</th>")
                    scriptStr.Append("<th style='' align='right'>Purch.Rate</th>")
                    scriptStr.Append("<th style='' align='right'>Stock Value</th>")
                    ' Qty and Free each span two columns so that purchtype and freetype sit beside
                    ' their amounts under one heading.
                    scriptStr.Append("<th colspan='2' align='center' style='text-align: right;'>Qty</th>")
                    scriptStr.Append("<th colspan='2' align='center' style='text-align: right;'>Free</th>")

                    scriptStr.Append("</tr>")
                    For Each dr As DataRow In dt.Rows
                        scriptStr.Append("<tr>")
                        scriptStr.Append("<td>" & dr("doc") & "</td>")
                        scriptStr.Append("<td>" & dr("bill") & "</td>")
                        ' CDate fails on a DBNull or non-date DAY, and the whole popup then
                        ' becomes an empty string.
                        scriptStr.Append("<td>" & CDate(dr("DAY")).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture) & "</td>")
                        If Not IsDBNull(dr("Suplier")) Then
                            scriptStr.Append("<td>" & HttpUtility.HtmlEncode(StrConv(dr("Suplier"), vbProperCase, 0)) & "</td>")
                        Else
                            scriptStr.Append("<td></td>")
                        End If

                        scriptStr.Append("<td>" & dr("itc_batchno") & "</td>")
                        If Not IsDBNull(dr("rates")) Then
                            ' Val returns 0 when the text has no leading number. TriState.True
                            ' keeps a leading zero, and the two False flags drop parentheses for
                            ' negatives and digit grouping. For example, rates 12.5 with RateRound
                            ' 2 shows "12.50".
                            scriptStr.Append("<td style='text-align: right;'>" & FormatNumber(Val(dr("rates")), RateRound, TriState.True, TriState.False, TriState.False) & "</td>")
                        Else
                            scriptStr.Append("<td style='text-align: right;'></td>")
                        End If
                        If Not IsDBNull(dr("stkvalue")) Then
                            ' Stock value is rounded with QtyRound, not RateRound.
                            scriptStr.Append("<td style='text-align: right;'>" & FormatNumber(Val(dr("stkvalue")), QtyRound, TriState.True, TriState.False, TriState.False) & "</td>")
                        Else
                            scriptStr.Append("<td style='text-align: right;'></td>")
                        End If
                        If Not IsDBNull(dr("qty")) Then
                            scriptStr.Append("<td style='text-align: right;'>" & FormatNumber(Val(dr("qty")), QtyRound, TriState.True, TriState.False, TriState.False) & "</td>")
                        Else
                            scriptStr.Append("<td style='text-align: right;'></td>")
                        End If
                        scriptStr.Append("<td>" & dr("purchtype") & "</td>")
                        If Not IsDBNull(dr("free")) Then
                            scriptStr.Append("<td style='text-align: right;'>" & FormatNumber(Val(dr("free")), QtyRound, TriState.True, TriState.False, TriState.False) & "</td>")
                        Else
                            scriptStr.Append("<td style='text-align: right;'></td>")
                        End If
                        scriptStr.Append("<td>" & dr("freetype") & "</td>")
                        scriptStr.Append("</tr>")
                    Next
                    scriptStr.Append("</table>")
                    scriptStr.Append("</div>")
                End If
            End If
            Return scriptStr.ToString
        Catch ex As Exception
            _gen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            Return ""
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Also invoked from Page_Load with Nothing arguments, which it does not use.
    ''' </summary>
    Protected Sub SearchBtn_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchBtn.ServerClick

        FillRepeater()

    End Sub
    ''' <summary>
    ''' Validates the date boxes, fetches purchase orders awaiting approval for the session's
    ''' hospital and the chosen supplier, and binds them to the repeater.
    ''' </summary>
    Sub FillRepeater()
        Try
            Dim dtDispatch As New DataTable
            Dim By_GrnDate As String
            Dim FromDate As DateTime

            Dim ToDate As DateTime
            ' Holds the supplier chosen on the client; it is empty when none is chosen and is
            ' passed through as is.
            Dim _suplercode As String = hidSuCode.Value.Trim()

            ' A blank box is skipped and leaves the variable at its default DateTime value,
            ' 01/01/0001. So a filled From with a blank To always trips the range check below.
            If txtFrmDate.Value.Trim.Length > 0 Then
                ' On a failed parse, a warning script is queued, focus returns to the box, and the
                ' method exits without rebinding the repeater.
                If _genFn.ConvertToDate(txtFrmDate.Value.Trim, FromDate, "dd/MM/yyyy") = False Then
                    _genFn.RunScript(Me, "ShowError('Warning','Invalid From Date ');", True)
                    txtFrmDate.Focus()
                    Exit Sub
                End If

            End If
            If txtToDate.Value.Trim.Length > 0 Then
                If _genFn.ConvertToDate(txtToDate.Value.Trim, ToDate, "dd/MM/yyyy") = False Then
                    _genFn.RunScript(Me, "ShowError('Warning','Invalid To Date ');", True)
                    txtToDate.Focus()
                    Exit Sub
                End If
            End If
            ' Example: From 10/03 with To 05/03 stops here. So does any filled From with a blank
            ' To, whose value is 01/01/0001.
            If FromDate > ToDate Then
                _genFn.RunScript(Me, "ShowError('Warning','From Date Cannot be Greater than To Date ');", True)
                txtFrmDate.Focus()
                Exit Sub
            End If
            By_GrnDate = ""
            Dim By_Grn As String = ""

            Dim _bl As New PharmacyStoreBLL
            ' By_GrnDate is always passed as an empty string, and the last argument is fixed at
            ' "B".
            dtDispatch = _bl.POListforApproval(FromDate, ToDate, By_GrnDate, Session("HoCode"), _suplercode, "B")

            ' Both branches rebind, so an empty result clears rows left over from an earlier
            ' search.
            If dtDispatch.Rows.Count > 0 Then
                rptGRNWiseSearch.DataSource = dtDispatch
                rptGRNWiseSearch.DataBind()
            Else
                rptGRNWiseSearch.DataSource = Nothing
                rptGRNWiseSearch.DataBind()
            End If
        Catch ex As Exception
            Dim _gen1 As New GenFunction
            _gen1.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Collects the checked repeater rows into one approval list, submits it in a single call,
    ''' reports the result and then reloads the list.
    ''' </summary>
    Protected Sub btnSave_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.ServerClick
        Try
            Dim _action As Boolean = False

            Dim _dt As New DataTable
            Dim _bal As New PharmacyStoreBLL
            Dim _mrn(100) As String
            Dim _poapprove As New List(Of POApprove)
            Dim _updetl As Boolean = False
            Dim _bselect As Boolean = False
            Dim _gen As New GenFunction
            With rptGRNWiseSearch
                ' Controls are found by ID in each repeater item. If the markup lacks an ID, CType
                ' yields Nothing and the property access throws, which the Catch turns into "Save
                ' Failed".
                For i As Integer = 0 To .Items.Count - 1
                    If (CType(.Items.Item(i).FindControl("chkAppprove"), CheckBox).Checked = True) Then
                        _bselect = True
                        Dim _poapp As New POApprove
                        _poapp.POC_SLNO = (CType(.Items.Item(i).FindControl("hidpocslno"), HtmlInputHidden).Value)
                        ' Each selected order gets the current session user as approver, and the
                        ' remark text is kept exactly as typed.
                        _poapp.PO_APPR_USR = Session("UserCode")
                        _poapp.POC_APPREMARK = (CType(.Items.Item(i).FindControl("txtRemarks"), TextBox).Text)
                        _poapprove.Add(_poapp)
                    End If
                Next
            End With

            ' With nothing checked, the method warns and returns without calling the BLL or
            ' refreshing the list.
            If _bselect = False Then
                _gen.RunScript(Me, "ShowError('Warning','Please select a Purchase Order')", False)
                Exit Sub
            End If
            ' The whole list goes in one call that returns a single Boolean, so the message cannot
            ' say which orders succeeded.
            _updetl = _bal.UpdatePOApprDisp(_poapprove)
            If _updetl = True Then
                _gen.RunScript(Me, "ShowError('Information','Purchase Order approval complete')", False)
            Else
                _gen.RunScript(Me, "ShowError('Warning','Purchase Order approval Failed')", False)
            End If
            ' Runs after both success and failure, using the current date boxes and supplier code.
            FillRepeater()

        Catch ex As Exception
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            ' The exception is logged before the generic error script is shown.
            _genFn.RunScript(Me, "ShowError('Error','Save Failed');", False)
        End Try
    End Sub

    ''' <summary>
    ''' Decides whether the store-selection span is shown, based on the user's menu rights for
    ''' module "PS".
    ''' </summary>
    Sub LoadRights()
        Dim _bl As New MenuBLL
        Dim _dt As New DataTable
        Dim _sb As New StringBuilder
        Dim IP_Apr_Chk As String = ""

        _dt = _bl.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "PS", "S", "")
        ' Select applies a filter expression to the menu table. A match only sets Visible to True;
        ' nothing here sets it back to False, so the markup's own setting applies otherwise.
        If _dt.Select("CMENU_UNIQUEID='ALLOW_STORE_SELECTION_POAPPROVAL'").Count > 0 Then
            spnStoreselect.Visible = True
        End If
    End Sub

End Class
