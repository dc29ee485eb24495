Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class pharmacystore_poapproval_aspx
        Inherits Global.PharmacyStore_POApproval
        Implements System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean

        Private Shared __stringResource As Object

        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/PharmacyStore/POApproval.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/PharmacyStore/POApproval.aspx"
                dependencies(1) = "~/PharmacyStore/POApproval.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            Me.Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlTitle
            Dim ctrl As HtmlTitle = New HtmlTitle()
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl("Purchase Order Approval"))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlLink
            Dim ctrl As HtmlLink = New HtmlLink()
            ctrl.Href = "../CSS/EMRStyle.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim ctrl As HtmlLink = New HtmlLink()
            ctrl.Href = "../CSS/EMRPatientRecord.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim ctrl As HtmlLink = New HtmlLink()
            ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim ctrl As HtmlLink = New HtmlLink()
            ctrl.Href = "../CSS/jquery-DT-pagination.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlHead1() As HtmlHead
            Dim ctrl As HtmlHead = New HtmlHead("head")
            Me.Head1 = ctrl
            ctrl.ID = "Head1"
            Dim titleCtrl As HtmlTitle = Me.__BuildControl__control2()
            Dim link1 As HtmlLink
            Dim link2 As HtmlLink
            Dim link3 As HtmlLink
            Dim link4 As HtmlLink
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(titleCtrl)
            link1 = Me.__BuildControl__control3()
            parser.AddParsedSubObject(link1)
            link2 = Me.__BuildControl__control4()
            parser.AddParsedSubObject(link2)
            link3 = Me.__BuildControl__control5()
            parser.AddParsedSubObject(link3)
            link4 = Me.__BuildControl__control6()
            parser.AddParsedSubObject(link4)
            ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__RenderHead1))
            Return ctrl
        End Function

        Private Sub __RenderHead1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(__w)
            parameterContainer.Controls(1).RenderControl(__w)
            parameterContainer.Controls(2).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 0, 349, True)
            parameterContainer.Controls(3).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 349, 283, True)
            parameterContainer.Controls(4).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 632, 4931, True)
            __w.Write(Session("HoCode"))
            Me.WriteUTF8ResourceString(__w, 5563, 3818, True)
            __w.Write(Session("StoreCounter"))
            Me.WriteUTF8ResourceString(__w, 9381, 2225, True)
            __w.Write(Session("HoCode"))
            __w.Write("';" & vbCrLf & "                var QtyDecimal = '")
            __w.Write(QtyDecimal)
            __w.Write("'" & vbCrLf & "                var RateRound = '")
            __w.Write(invdecimal)
            Me.WriteUTF8ResourceString(__w, 11606, 1735, True)
            __w.Write(QtyDecimal)
            __w.Write("'" & vbCrLf & "                var RateRound = '")
            __w.Write(invdecimal)
            Me.WriteUTF8ResourceString(__w, 13341, 10467, True)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager2() As ScriptManager
            Dim ctrl As ScriptManager = New ScriptManager()
            Me.ScriptManager2 = ctrl
            ctrl.ID = "ScriptManager2"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control7(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div class=""divNormalMessage"" style=""margin-top:7%;position: absolute;width: 87%;margin-left: 6%;"">" & vbCrLf & "                Processing.. Please Wait..." & vbCrLf & "            </div>" & vbCrLf & "        "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim ctrl As UpdateProgress = New UpdateProgress()
            Me.divLoadMessage = ctrl
            ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control7))
            ctrl.ID = "divLoadMessage"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtFrmDate() As HtmlInputText
            Dim ctrl As HtmlInputText = New HtmlInputText()
            Me.txtFrmDate = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "javascript: NewCal('txtFrmDate', 'ddmmyyyy')")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 6em;")
            ctrl.ID = "txtFrmDate"
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtToDate() As HtmlInputText
            Dim ctrl As HtmlInputText = New HtmlInputText()
            Me.txtToDate = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "javascript: NewCal('txtToDate', 'ddmmyyyy')")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 6em;")
            ctrl.ID = "txtToDate"
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtSupplier() As HtmlInputText
            Dim ctrl As HtmlInputText = New HtmlInputText()
            Me.txtSupplier = ctrl
            ctrl.ID = "txtSupplier"
            CType(ctrl, IAttributeAccessor).SetAttribute("autofocus", "")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "Off")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "divDicEnable")
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Supplier")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidSuCode() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidSuCode = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidSuCode"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidIGSTsupplier() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidIGSTsupplier = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidIGSTsupplier"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidSupplierGSTtin() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidSupplierGSTtin = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidSupplierGSTtin"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlspnStoreselect() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.spnStoreselect = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "spnStoreselect"
            ctrl.Visible = False
            Dim supplierText As HtmlInputText
            Dim suCodeHidden As HtmlInputHidden
            Dim igstHidden As HtmlInputHidden
            Dim gstTinHidden As HtmlInputHidden
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        " & vbCrLf & "                        <div id=""Div1"" style=""font-size:12px !important;"" class=""hdrmsg"">" & vbCrLf & "                               Supplier</div>" & vbCrLf & "                      "))
            supplierText = Me.__BuildControltxtSupplier()
            parser.AddParsedSubObject(supplierText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                 "))
            suCodeHidden = Me.__BuildControlhidSuCode()
            parser.AddParsedSubObject(suCodeHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                       " & vbCrLf & "                                        "))
            igstHidden = Me.__BuildControlhidIGSTsupplier()
            parser.AddParsedSubObject(igstHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            gstTinHidden = Me.__BuildControlhidSupplierGSTtin()
            parser.AddParsedSubObject(gstTinHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSearchBtn() As HtmlInputButton
            Dim ctrl As HtmlInputButton = New HtmlInputButton()
            Me.SearchBtn = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "SearchBtn"
            ctrl.Value = "Search"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As CheckBox
            Dim ctrl As CheckBox = New CheckBox()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "")
            ctrl.ID = "chkAppDetl"
            ctrl.CssClass = "chkAll"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal __ctrl As Control)
            Dim checkAll As CheckBox
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(23808, 2793, True))
            checkAll = Me.__BuildControl__control10()
            parser.AddParsedSubObject(checkAll)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(26601, 348, True))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As DataBoundLiteralControl
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                    <body>" & vbCrLf & "                                        <tr style=""cursor: pointer !important;"">" & vbCrLf & "                                            <td style=""width: 3%; text-align: right; padding-right: .5em;"">" & vbCrLf & "                                                ")
            ctrl.SetStaticString(1, vbCrLf & "                                                ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control12
            Return ctrl
        End Function

        Public Sub __DataBind__control12(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(Container.ItemIndex + 1, CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidpocslno"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control13
            Return ctrl
        End Function

        Public Sub __DataBind__control13(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("POC_SLNO"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As DataBoundLiteralControl
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(12, 11)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width: 5%;"">" & vbCrLf & "                                                ")
            ctrl.SetStaticString(1, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width: 6%;"">" & vbCrLf & "                                                ")
            ctrl.SetStaticString(2, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width: 10%;"">" & vbCrLf & "                                                ")
            ctrl.SetStaticString(3, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td title='")
            ctrl.SetStaticString(4, "' style=""width: 10%;"">" & vbCrLf & "                                                <div class=""overflowEllipsis"">")
            ctrl.SetStaticString(5, " </div>" & vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width: 11%;"">" & vbCrLf & "                                                ")
            ctrl.SetStaticString(6, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""text-align: right; padding-right: 0.6em; width: 11%;"">" & vbCrLf & "                                                ")
            ctrl.SetStaticString(7, " " & vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width: 11%;"">" & vbCrLf & "                                                ")
            ctrl.SetStaticString(8, " " & vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width: 6%;"">" & vbCrLf & "                                                ")
            ctrl.SetStaticString(9, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""text-align: right; padding-right: 0.5em; width: 4%;"">" & vbCrLf & "                                                ")
            ctrl.SetStaticString(10, " " & vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width: 4%;"">" & vbCrLf & "                                                ")
            ctrl.SetStaticString(11, " " & vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width: 10%;"">" & vbCrLf & "                                                ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control14
            Return ctrl
        End Function

        Public Sub __DataBind__control14(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("PO_NO"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, System.Convert.ToString(If(Not IsDBNull(Container.DataItem("POD_DATE")), Container.DataItem("POD_DATE"), ""), CultureInfo.CurrentCulture))
            target.SetDataBoundString(2, HttpUtility.HtmlEncode(System.Convert.ToString(Container.DataItem("PSC_DESC"), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(3, HttpUtility.HtmlEncode(System.Convert.ToString(Container.DataItem("SUC_NAME"), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(4, HttpUtility.HtmlEncode(System.Convert.ToString(Container.DataItem("SUC_NAME"), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(5, HttpUtility.HtmlEncode(System.Convert.ToString(Container.DataItem("POC_REPNAME"), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(6, System.Convert.ToString(FormatNumber(Container.DataItem("PON_AMOUNT"), QtyDecimal, TriState.UseDefault, TriState.UseDefault, TriState.False), CultureInfo.CurrentCulture))
            target.SetDataBoundString(7, System.Convert.ToString(Container.DataItem("POC_DELIVERY"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(8, System.Convert.ToString(Container.DataItem("POD_VALIDUPTO"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(9, System.Convert.ToString(Container.DataItem("EXPIRY"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(10, System.Convert.ToString(Container.DataItem("USC_NAME"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As TextBox
            Dim ctrl As TextBox = New TextBox()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtRemarks"
            ctrl.MaxLength = 250
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As CheckBox
            Dim ctrl As CheckBox = New CheckBox()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "chkAppprove"
            ctrl.CssClass = "chkClass"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As DataBoundLiteralControl
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(3, 2)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width: 3%;"">" & vbCrLf & "                                                <img src=""../Img/view.png"" id=""imgView"" title=""View Details"" alt="""" class=""ViewButton"" data-pocslno=""")
            ctrl.SetStaticString(1, " "">" & vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width: 3%;"">" & vbCrLf & "                                                <img src=""../img/Tool-Print.png"" id=""btnPrint"" class=""btnPrint NewButton""  title=""Print""  data-pocslno='")
            ctrl.SetStaticString(2, "' " & vbCrLf & "                                                style= ""padding: 1px;margin-top: 1px;margin-bottom: 1px; margin-right: 6px;"" />" & vbCrLf & "                                            </td>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                    </body>" & vbCrLf & "                                ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control17
            Return ctrl
        End Function

        Public Sub __DataBind__control17(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("POC_SLNO"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, System.Convert.ToString(Container.DataItem("POC_SLNO"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal __ctrl As Control)
            Dim rowStart As DataBoundLiteralControl = Me.__BuildControl__control12()
            Dim slnoHidden As HtmlInputHidden
            Dim rowCells As DataBoundLiteralControl
            Dim remarksText As TextBox
            Dim approveCheck As CheckBox
            Dim rowEnd As DataBoundLiteralControl
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(rowStart)
            slnoHidden = Me.__BuildControl__control13()
            parser.AddParsedSubObject(slnoHidden)
            rowCells = Me.__BuildControl__control14()
            parser.AddParsedSubObject(rowCells)
            remarksText = Me.__BuildControl__control15()
            parser.AddParsedSubObject(remarksText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width: 5%;"">" & vbCrLf & "                                                "))
            approveCheck = Me.__BuildControl__control16()
            parser.AddParsedSubObject(approveCheck)
            rowEnd = Me.__BuildControl__control17()
            parser.AddParsedSubObject(rowEnd)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control18(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </table>" & vbCrLf & "                                "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlrptGRNWiseSearch() As Repeater
            Dim ctrl As Repeater = New Repeater()
            Me.rptGRNWiseSearch = ctrl
            ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control9))
            ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control11))
            ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control18))
            ctrl.ID = "rptGRNWiseSearch"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnSave() As HtmlInputButton
            Dim ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnSave = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnSave"
            ctrl.Value = "Save [Alt+S]"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton BtnStyle")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnClose() As HtmlInputButton
            Dim ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnClose = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnClose"
            ctrl.Value = "Close [Alt+O]"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton BtnStyle")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnpath() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnpath = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnpath"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnsmenuid() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnsmenuid = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnsmenuid"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivGRN() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.DivGRN = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "DivGRN"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGBorder")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "color: Black; width: 100%; margin-top: 5px; height:90%;overflow:auto;")
            Dim searchRepeater As Repeater
            Dim saveButton As HtmlInputButton
            Dim closeButton As HtmlInputButton
            Dim pathHidden As HtmlInputHidden
            Dim menuIdHidden As HtmlInputHidden
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            " & vbCrLf & "                         "))
            searchRepeater = Me.__BuildControlrptGRNWiseSearch()
            parser.AddParsedSubObject(searchRepeater)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(26949, 470, True))
            saveButton = Me.__BuildControlbtnSave()
            parser.AddParsedSubObject(saveButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            closeButton = Me.__BuildControlbtnClose()
            parser.AddParsedSubObject(closeButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    "))
            pathHidden = Me.__BuildControlhdnpath()
            parser.AddParsedSubObject(pathHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            menuIdHidden = Me.__BuildControlhdnsmenuid()
            parser.AddParsedSubObject(menuIdHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivBackground() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divBackground = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divBackground"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "BGDiv")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none; margin-top: 1%; ")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(" "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivDisplay() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divDisplay = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divDisplay"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control8(ByVal __ctrl As Control)
            Dim fromDateText As HtmlInputText
            Dim toDateText As HtmlInputText
            Dim storeSelectSpan As HtmlGenericControl
            Dim searchButton As HtmlInputButton
            Dim grnDiv As HtmlGenericControl
            Dim backgroundDiv As HtmlGenericControl
            Dim displayDiv As HtmlGenericControl
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(27419, 879, True))
            fromDateText = Me.__BuildControltxtFrmDate()
            parser.AddParsedSubObject(fromDateText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div style=""font-size: 12px !important; padding-left: 1%;"" class=""hdrmsg"">" & vbCrLf & "                        To" & vbCrLf & "                    </div>" & vbCrLf & "                    "))
            toDateText = Me.__BuildControltxtToDate()
            parser.AddParsedSubObject(toDateText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            storeSelectSpan = Me.__BuildControlspnStoreselect()
            parser.AddParsedSubObject(storeSelectSpan)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            searchButton = Me.__BuildControlSearchBtn()
            parser.AddParsedSubObject(searchButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "            "))
            grnDiv = Me.__BuildControlDivGRN()
            parser.AddParsedSubObject(grnDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "             "))
            backgroundDiv = Me.__BuildControldivBackground()
            parser.AddParsedSubObject(backgroundDiv)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(28298, 835, True))
            displayDiv = Me.__BuildControldivDisplay()
            parser.AddParsedSubObject(displayDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "              "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim ctrl As UpdatePanel = New UpdatePanel()
            Me.UpdatePanel1 = ctrl
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control8))
            ctrl.ID = "UpdatePanel1"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim ctrl As HtmlForm = New HtmlForm()
            Me.form1 = ctrl
            ctrl.ID = "form1"
            Dim scriptManagerCtrl As ScriptManager
            Dim progressCtrl As UpdateProgress
            Dim panelCtrl As UpdatePanel
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""MainGRNdiv"">" & vbCrLf & "        "))
            scriptManagerCtrl = Me.__BuildControlScriptManager2()
            parser.AddParsedSubObject(scriptManagerCtrl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "           "))
            progressCtrl = Me.__BuildControldivLoadMessage()
            parser.AddParsedSubObject(progressCtrl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            panelCtrl = Me.__BuildControlUpdatePanel1()
            parser.AddParsedSubObject(panelCtrl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As pharmacystore_poapproval_aspx)
            Me.InitializeCulture()
            Dim headCtrl As HtmlHead
            Dim formCtrl As HtmlForm
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            headCtrl = Me.__BuildControlHead1()
            parser.AddParsedSubObject(headCtrl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            formCtrl = Me.__BuildControlform1()
            parser.AddParsedSubObject(formCtrl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -1983554053
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
