Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Public Class pharmacystore_storereturnmarking_aspx
        Inherits Global.PharmacyStore_StoreReturnMarking
        Implements System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean

        Private Shared __stringResource As Object

        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/PharmacyStore/StoreReturnMarking.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(7) As String
                dependencies(0) = "~/PharmacyStore/StoreReturnMarking.aspx"
                dependencies(1) = "~/PharmacyStore/PharmacyStore.master"
                dependencies(2) = "~/PharmacyStore/PharmacyStore.master.vb"
                dependencies(3) = "~/UIComponents/Alerts.ascx"
                dependencies(4) = "~/UIComponents/Alerts.ascx.vb"
                dependencies(5) = "~/UIComponents/ToolBar.ascx"
                dependencies(6) = "~/UIComponents/ToolBar.ascx.vb"
                dependencies(7) = "~/PharmacyStore/StoreReturnMarking.aspx.vb"
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Sub __BuildControlContent1(ByVal __ctrl As Control)
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__RenderContent1))
        End Sub

        Private Sub __RenderContent1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            Me.WriteUTF8ResourceString(__w, 0, 490, True)
            __w.Write(DateTime.Today.ToString("dd MMM yyyy"))
            __w.Write("');" & vbCrLf & vbCrLf & "            $('#txtSelectedDate').val('")
            __w.Write(DateTime.Today.ToString("dd/MM/yyyy"))
            Me.WriteUTF8ResourceString(__w, 490, 45, True)
            __w.Write(Session("StoreCounter"))
            Me.WriteUTF8ResourceString(__w, 535, 1929, True)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnCounterChange() As HtmlInputText
            Dim ctrl As HtmlInputText = New HtmlInputText()
            Me.btnCounterChange = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "btnCounterChange"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSpan1() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.Span1 = ctrl
            ctrl.ID = "Span1"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "UserName")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "cursor: default; margin-left: 10px; padding-right: 25px;")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl("From"))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtFrmDate() As HtmlInputText
            Dim ctrl As HtmlInputText = New HtmlInputText()
            Me.txtFrmDate = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "javascript: NewCal('DoctorContentPlaceHolder_txtFrmDate', 'ddmmyyyy')")
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 7%;")
            ctrl.ID = "txtFrmDate"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSpan2() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.Span2 = ctrl
            ctrl.ID = "Span2"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "UserName")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "cursor: default; margin-left: 10px; padding-right: 25px;")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl("To"))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtToDate() As HtmlInputText
            Dim ctrl As HtmlInputText = New HtmlInputText()
            Me.txtToDate = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "javascript: NewCal('DoctorContentPlaceHolder_txtToDate', 'ddmmyyyy')")
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 7%;")
            ctrl.ID = "txtToDate"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnShow() As HtmlInputButton
            Dim ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnShow = ctrl
            ctrl.ID = "btnShow"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "H")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click to view list")
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "3")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.Value = "Show [Alt+H]"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDivSerach() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.DivSerach = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "DivSerach"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Dim fromSpan As HtmlGenericControl = Me.__BuildControlSpan1()
            parser.AddParsedSubObject(fromSpan)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Dim fromDate As HtmlInputText = Me.__BuildControltxtFrmDate()
            parser.AddParsedSubObject(fromDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Dim toSpan As HtmlGenericControl = Me.__BuildControlSpan2()
            parser.AddParsedSubObject(toSpan)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Dim toDate As HtmlInputText = Me.__BuildControltxtToDate()
            parser.AddParsedSubObject(toDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Dim showButton As HtmlInputButton = Me.__BuildControlbtnShow()
            parser.AddParsedSubObject(showButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "         " & vbCrLf & "            "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtItemSearch() As HtmlInputText
            Dim ctrl As HtmlInputText = New HtmlInputText()
            Me.txtItemSearch = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtItemSearch"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Search Item")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnItemcode() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnItemcode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnItemcode"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlInputCheckBox
            Dim ctrl As HtmlInputCheckBox = New HtmlInputCheckBox()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.ID = "chkAll"
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click to select all")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "CheckAll(this);")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2464, 1081, True))
            Dim checkAll As HtmlInputCheckBox = Me.__BuildControl__control4()
            parser.AddParsedSubObject(checkAll)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3545, 218, True))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As DataBoundLiteralControl
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(11, 10)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                            <tr>" & vbCrLf & "                                                <td style=""width: 3%;"">" & vbCrLf & "                                                    ")
            ctrl.SetStaticString(1, vbCrLf & "                                                </td>" & vbCrLf & "                                                <td style=""width: 5%;"">" & vbCrLf & "                                                    ")
            ctrl.SetStaticString(2, vbCrLf & "                                                </td>" & vbCrLf & "                                                <td style=""width: 12%;"">" & vbCrLf & "                                                    ")
            ctrl.SetStaticString(3, vbCrLf & "                                                </td>" & vbCrLf & "                                                <td style=""width: 14%;"">" & vbCrLf & "                                                    ")
            ctrl.SetStaticString(4, vbCrLf & "                                                </td>" & vbCrLf & "                                                <td id=""tdrcvdBy"" style=""width: 15%;"">" & vbCrLf & "                                                    ")
            ctrl.SetStaticString(5, vbCrLf & "                                                </td>" & vbCrLf & "                                                <td class=""checkParam"" style=""width: 15%; cursor: pointer;"" title=""")
            ctrl.SetStaticString(6, """>" & vbCrLf & "                                                    " & vbCrLf & "                                                    ")
            ctrl.SetStaticString(7, vbCrLf & "                                        " & vbCrLf & "                                                </td>" & vbCrLf & "                                                <td style=""width: 20%;"">" & vbCrLf & "                                                    ")
            ctrl.SetStaticString(8, vbCrLf & "                                                </td>" & vbCrLf & "                                                <td style=""width: 10%;white-space: nowrap;"" title='")
            ctrl.SetStaticString(9, "'>" & vbCrLf & "                                                    <span  style=""max-width:60px;""class=""spnPatientName""> ")
            ctrl.SetStaticString(10, "</span>" & vbCrLf & "                                                </td>" & vbCrLf & "                                                <td style=""width: 6%; text-align: center;"">" & vbCrLf & "                                                    ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control6
            Return ctrl
        End Function

        Public Sub __DataBinding__control6(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(Container.ItemIndex + 1, CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, HttpUtility.HtmlEncode(Convert.ToString(Me.TrimString(Container.DataItem("SM_NO")), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(2, Convert.ToString(New GenFunction().GetDateString(CDate(Container.DataItem("SMD_DATE")), "dd/MM/yyyy"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(3, HttpUtility.HtmlEncode(Convert.ToString(Me.TrimString(Container.DataItem("SMC_RETURBY")), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(4, HttpUtility.HtmlEncode(Convert.ToString(Me.TrimString(Container.DataItem("SMC_RECVDBY")), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(5, HttpUtility.HtmlEncode(Convert.ToString(Left(StrConv(CStr(Container.DataItem("MHC_DESC")), VbStrConv.ProperCase), 35) & "...", CultureInfo.CurrentCulture)))
            target.SetDataBoundString(6, HttpUtility.HtmlEncode(Convert.ToString(StrConv(CStr(Container.DataItem("MHC_DESC")), VbStrConv.ProperCase), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(7, HttpUtility.HtmlEncode(Convert.ToString(Me.TrimString(StrConv(CStr(Container.DataItem("OUC_DESC")), VbStrConv.ProperCase)), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(8, HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("SMC_ENTREMARKS").ToString().Replace("'", ""), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(9, HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("SMC_ENTREMARKS").ToString(), CultureInfo.CurrentCulture)))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlInputCheckBox
            Dim ctrl As HtmlInputCheckBox = New HtmlInputCheckBox()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click to select")
            ctrl.ID = "chkItems"
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "GetCheckedItems(this);")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidSlno"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control8
            Return ctrl
        End Function

        Public Sub __DataBinding__control8(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Me.TrimString(Container.DataItem("SMC_SLNO")), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control5(ByVal __ctrl As Control)
            Dim rowLiteral As DataBoundLiteralControl = Me.__BuildControl__control6()
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(rowLiteral)
            Dim itemCheck As HtmlInputCheckBox = Me.__BuildControl__control7()
            parser.AddParsedSubObject(itemCheck)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            Dim slnoHidden As HtmlInputHidden = Me.__BuildControl__control8()
            parser.AddParsedSubObject(slnoHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </td>" & vbCrLf & "                                            </tr>" & vbCrLf & "                                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </tbody>" & vbCrLf & "                                </table>" & vbCrLf & "                                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlrptReturns() As Repeater
            Dim ctrl As Repeater = New Repeater()
            Me.rptReturns = ctrl
            ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control3))
            ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control5))
            ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control9))
            ctrl.ID = "rptReturns"
            ctrl.Visible = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivRpt() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divRpt = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divRpt"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGBorder DatatableWidthparent")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; height: 100%; overflow: auto; box-sizing: border-box;")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim returnsRepeater As Repeater = Me.__BuildControlrptReturns()
            parser.AddParsedSubObject(returnsRepeater)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLoadDiv() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.LoadDiv = ctrl
            ctrl.ID = "LoadDiv"
            ctrl.Visible = False
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; height: 300px;")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <div id=""divPageLoad"" style=""display: block;"">" & vbCrLf & "                                        </div>" & vbCrLf & "                                    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlplhreturns() As PlaceHolder
            Dim ctrl As PlaceHolder = New PlaceHolder()
            Me.plhreturns = ctrl
            ctrl.ID = "plhreturns"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivRightTableContent() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divRightTableContent = ctrl
            ctrl.ID = "divRightTableContent"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "overflow: auto; box-sizing: border-box;")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim returnsHolder As PlaceHolder = Me.__BuildControlplhreturns()
            parser.AddParsedSubObject(returnsHolder)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivRightDetails() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divRightDetails = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divRightDetails"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGBorder")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; display: inline-block; box-sizing: border-box; overflow: auto; height: 100%;")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim loadingDiv As HtmlGenericControl = Me.__BuildControlLoadDiv()
            parser.AddParsedSubObject(loadingDiv)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3763, 38, True))
            Dim tableContentDiv As HtmlGenericControl = Me.__BuildControldivRightTableContent()
            parser.AddParsedSubObject(tableContentDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnSave() As HtmlInputButton
            Dim ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnSave = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click to save")
            CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "S")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "height: 26px;")
            ctrl.ID = "btnSave"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            ctrl.Value = "Save [Alt+S]"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivFooterTools() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divFooterTools = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divFooterTools"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGBorder LGShadow")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "position: fixed; bottom: 8px; background-color: #f1f1f1; width: 100%; height: 48px; padding: 8px; text-align: right; word-spacing: 7px; box-sizing: border-box;")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3801, 127, True))
            Dim saveButton As HtmlInputButton = Me.__BuildControlbtnSave()
            parser.AddParsedSubObject(saveButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtndummy() As HtmlInputSubmit
            Dim ctrl As HtmlInputSubmit = New HtmlInputSubmit()
            Me.btndummy = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "submit")
            ctrl.Value = "text"
            ctrl.ID = "btndummy"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidSlno() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidSlno = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidSlno"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidScrollPos() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidScrollPos = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidScrollPos"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidPos() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidPos = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidPos"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim counterChange As HtmlInputText = Me.__BuildControlbtnCounterChange()
            parser.AddParsedSubObject(counterChange)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim searchDiv As HtmlGenericControl = Me.__BuildControlDivSerach()
            parser.AddParsedSubObject(searchDiv)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3928, 334, True))
            Dim itemSearch As HtmlInputText = Me.__BuildControltxtItemSearch()
            parser.AddParsedSubObject(itemSearch)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4262, 73, True))
            Dim itemCode As HtmlInputHidden = Me.__BuildControlhdnItemcode()
            parser.AddParsedSubObject(itemCode)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4335, 34, True))
            Dim repeaterDiv As HtmlGenericControl = Me.__BuildControldivRpt()
            parser.AddParsedSubObject(repeaterDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td style=""width: 60%; vertical-align: top;"">" & vbCrLf & "                                "))
            Dim detailsDiv As HtmlGenericControl = Me.__BuildControldivRightDetails()
            parser.AddParsedSubObject(detailsDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                        </tr>" & vbCrLf & "                    </table>" & vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "            "))
            Dim footerDiv As HtmlGenericControl = Me.__BuildControldivFooterTools()
            parser.AddParsedSubObject(footerDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim dummyButton As HtmlInputSubmit = Me.__BuildControlbtndummy()
            parser.AddParsedSubObject(dummyButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim slnoHidden As HtmlInputHidden = Me.__BuildControlhidSlno()
            parser.AddParsedSubObject(slnoHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                   "))
            Dim scrollPosHidden As HtmlInputHidden = Me.__BuildControlhidScrollPos()
            parser.AddParsedSubObject(scrollPosHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                   "))
            Dim posHidden As HtmlInputHidden = Me.__BuildControlhidPos()
            parser.AddParsedSubObject(posHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel2() As UpdatePanel
            Dim ctrl As UpdatePanel = New UpdatePanel()
            Me.UpdatePanel2 = ctrl
            ctrl.TemplateControl = Me
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
            ctrl.ID = "UpdatePanel2"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnChkIsChecked() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnChkIsChecked = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnChkIsChecked"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlContent2(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""divLoadStatus"" class=""divLoadStatus"" style=""display: none;"">" & vbCrLf & "        Refreshing...." & vbCrLf & "    </div>" & vbCrLf & "   " & vbCrLf & "    "))
            Dim panel As UpdatePanel = Me.__BuildControlUpdatePanel2()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Dim isCheckedHidden As HtmlInputHidden = Me.__BuildControlhdnChkIsChecked()
            parser.AddParsedSubObject(isCheckedHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As pharmacystore_storereturnmarking_aspx)
            __ctrl.Title = ""
            __ctrl.MasterPageFile = "~/PharmacyStore/PharmacyStore.master"
            __ctrl.EnableEventValidation = False
            Me.InitializeCulture()
            Me.AddContentTemplate("Masterhead", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent1)))
            Me.AddContentTemplate("DoctorContentPlaceHolder", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent2)))
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 753194726
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
