Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports Cylaza.Mediware.CAS.Domain

Public Class PharmacyStore_StoreReturnMarking
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared helper used for registering client scripts, writing the log file and formatting
    ''' dates; one instance serves every method of the page for the request.
    ''' </summary>
    Dim _genFn As New GenFunction
    Dim objBLL As New Cylaza.Mediware.CAS.Domain.PharmacyStoreBLL
    ''' <summary>
    ''' Number of decimals for MRP values in the details grid. It is kept in ViewState so that
    ''' postbacks, which skip FillRepeaterAndDetails, still round with the hospital setting. Val
    ''' returns 0 when the key is missing, which would mean whole numbers.
    ''' </summary>
    Public Property InveDecimal As Integer
        Get
            Return Val(ViewState("InveDecimal"))
        End Get
        Set(value As Integer)
            ViewState("InveDecimal") = value
        End Set
    End Property
    ''' <summary>
    ''' Number of decimals for return quantities, read from the store parameters and kept in
    ''' ViewState like InveDecimal. A missing entry reads as 0 decimals.
    ''' </summary>
    Public Property QtyDecimal As Integer
        Get
            Return Val(ViewState("QtyDecimal"))
        End Get
        Set(value As Integer)
            ViewState("QtyDecimal") = value
        End Set
    End Property

    ''' <summary>
    ''' The date range is set only on the first request. The details grid is rebuilt on every
    ''' request, postbacks included, because its controls are created in code. Rebuilding it here,
    ''' before click handlers run, lets btnSave find the checkboxes and hidden fields by ID and read
    ''' their posted values.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then
            ' The dates are formatted with the invariant culture, so the text is always
            ' day/month/year whatever the server culture. The From date starts three months before
            ' today.
            Me.txtToDate.Value = DateTime.Now.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
            Me.txtFrmDate.Value = DateTime.Now.AddMonths(-3).ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
            ' On the first request this also sets InveDecimal and QtyDecimal, which must happen
            ' before LoadDetails below formats any numbers.
            FillRepeaterAndDetails()
        End If

        ' hidSlno holds the quoted serial list built by btndummy. It is empty on the first
        ' request, and then only the grid area is cleared.
        LoadDetails(hidSlno.Value)
        CheckParam()

    End Sub

    ''' <summary>
    ''' Shows or hides every element with class checkParam in the browser, depending on the
    ''' hospital's CentralStore setting. It registers a script and changes no server control, so it
    ''' has to run again on each request.
    ''' </summary>
    Sub CheckParam()
        Try
            Dim settingsBLL As New Cylaza.Mediware.CAS.Domain.SettingsBLL
            Dim settings = settingsBLL.GetHospitalSettings()

            If settings.CentralStore Then
                _genFn.RunScript(Me, "$('.checkParam').show();", True)
            Else
                _genFn.RunScript(Me, "$('.checkParam').hide();", True)
            End If
        Catch ex As Exception
            _genFn.RunScript(Me, "ShowError('Error','Failed to load parameter settings');", True)
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Shortens a value for display to its first 16 characters and turns DBNull into an empty
    ''' string. It is Protected, so the page class generated from the markup can call it.
    ''' </summary>
    Protected Function TrimString(ByVal Val As Object) As String
        Try
            If IsDBNull(Val) Then Return ""
            If Val.ToString.Trim.Length > 16 Then
                Return Val.ToString.Substring(0, 16)
            Else
                ' The value is returned as it came in and converted to String on return.
                Return Val
            End If
        Catch ex As Exception
            _genFn.RunScript(Me, "ShowError('Error','Failed to load details ');", True)
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Function

    ''' <summary>
    ''' Rebinds the list of returns for the current store counter, taken from Session, optionally
    ''' filtered by the hidden item code. It also reloads the two decimal settings. The Save button
    ''' is enabled only when at least one return exists.
    ''' </summary>
    Private Sub FillRepeaterAndDetails()
        Try
            Dim DtData As DataTable = objBLL.GetStoreReturnMasterDetails(Session("StoreCounter"), Me.hdnItemcode.Value.Trim())
            If DtData.Rows.Count > 0 Then
                Me.rptReturns.DataSource = DtData
                Me.rptReturns.DataBind()
                Me.plhreturns.Controls.Clear()
                Me.divRpt.Visible = True
                Me.divRightDetails.Visible = True
                _genFn.RunScript(Me, "$('input[id*=btnSave]').removeAttr('disabled')", True)
            Else
                ' An empty table is bound so that rows from an earlier search do not remain in the
                ' repeater.
                Me.rptReturns.DataSource = New DataTable 'emty rpt
                Me.rptReturns.DataBind()
                Me.plhreturns.Controls.Clear()

                ' With no returns there is nothing to mark, so Save is disabled in the browser and
                ' the client-side checkbox check runs again.
                _genFn.RunScript(Me, "CheckBoxValueCheckedCheck(); $('input[id*=btnSave]').attr('disabled','disabled')", True)
            End If

            Dim dtInve As DataTable
            dtInve = objBLL.GetInventorySettingsForHospital
            ' Only the first row of the inventory settings is read. If the table is empty, the
            ' exception below is caught and logged, and InveDecimal keeps its earlier value.
            InveDecimal = dtInve.Rows(0)("HON_INVENTORYDECIMAL")

            Dim dtStoreSettings As DataTable
            dtStoreSettings = objBLL.GetStoreParams(Session("StoreCounter"))
            ' Quantity decimals come from the store parameters of the same session counter used
            ' for the list.
            QtyDecimal = dtStoreSettings(0)("PSN_GRNQTYDECIMAL")


        Catch ex As Exception
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFn.RunScript(Me, "ShowError('Error','Failed to load list ');", True)
        End Try
        ' This sits outside the Try, so the checkParam visibility is applied even when loading the
        ' list fails.
        CheckParam()
    End Sub

    Protected Sub btnShow_ServerClick(sender As Object, e As System.EventArgs) Handles btnShow.ServerClick
        FillRepeaterAndDetails()
    End Sub

    ''' <summary>
    ''' Collects the serial numbers of the checked repeater rows into a quoted, comma-separated
    ''' list. For example, checked rows with serials 5 and 7 give '5','7'. The list is stored in
    ''' hidSlno so that later postbacks redraw the same details, and it is passed to LoadDetails.
    ''' </summary>
    Protected Sub btndummy_ServerClick(sender As Object, e As System.EventArgs) Handles btndummy.ServerClick
        Try
            Dim strSlNo As String = ""
            For i As Integer = 0 To rptReturns.Items.Count - 1
                ' Both controls come from the repeater item template. DirectCast fails if either
                ' one is missing, and that failure ends in the Catch below.
                Dim chkControl As HtmlInputCheckBox = DirectCast(Me.rptReturns.Items(i).FindControl("chkItems"), HtmlInputCheckBox)
                Dim hidRowSlno As HtmlInputHidden = DirectCast(Me.rptReturns.Items(i).FindControl("hidSlno"), HtmlInputHidden)
                If chkControl.Checked = True Then
                    strSlNo &= "'" & hidRowSlno.Value & "',"
                End If
            Next
            Dim charsToTrim() As Char = {","c}
            ' Removes the comma left after the last quoted serial. If nothing was checked, the
            ' string stays empty and the details area is cleared.
            strSlNo = strSlNo.TrimEnd(charsToTrim)
            Me.hidSlno.Value = strSlNo
            ' Page_Load has already drawn the grid from the previous hidSlno. DrawDetails clears
            ' the placeholder first, so this second draw replaces that grid.
            LoadDetails(strSlNo)
        Catch ex As Exception
            _genFn.RunScript(Me, "ShowError('Error','Failed to load details');", True)
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Fetches the detail rows for the given serial list and hands them to DrawDetails. An empty
    ''' list draws from an empty table, which clears the placeholder. If the fetch returns Nothing,
    ''' the grid from any earlier draw in this request is left in place.
    ''' </summary>
    Private Sub LoadDetails(Optional ByVal SlNo As String = "")
        Try
            ' LoadDiv is hidden again at the end of the method, so it stays visible in the
            ' response only when an exception skips that line.
            LoadDiv.Visible = True
            Dim strSMNo As String = ""
            If SlNo <> "" Then
                Dim DtData As DataTable
                DtData = objBLL.GetStoreReturnDetails(Session("StoreCounter"), SlNo)
                If Not IsNothing(DtData) Then
                    DrawDetails(DtData)
                End If
            Else
                DrawDetails(New DataTable)
            End If
            LoadDiv.Visible = False
        Catch ex As Exception
            _genFn.RunScript(Me, "ShowError('Error','Failed to load details');", True)
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the details table in the placeholder. A header row is followed by one banner row per
    ''' distinct return number (SM_NO). Under each banner come that return's items, each with a
    ''' checkbox and hidden fields that carry the keys btnSave needs. The serial count runs across
    ''' all groups, while j is the group index. Both values go into the control IDs, for example
    ''' chkTest_3_1 for the third item overall, which lies in the second group.
    ''' </summary>
    Private Sub DrawDetails(ByVal DtData As DataTable)
        Try
            Dim tblMaster As New HtmlGenericControl("table")
            Dim DtOrder As DataTable
            Dim tblbodyMaster As HtmlGenericControl
            Dim tblTheadMaster As HtmlGenericControl
            tblTheadMaster = New HtmlGenericControl("thead")
            tblbodyMaster = New HtmlGenericControl("tbody")
            Dim row As TableRow
            Dim tcel0, tcel1, tcel2, tcel3 As TableCell
            Dim tcel4, tcel5, tcel6, tcel7, tcel8 As TableCell
            Dim chkHead As HtmlInputCheckBox
            ' Any controls from an earlier draw in the same request are removed first, so
            ' duplicate IDs cannot occur.
            Me.plhreturns.Controls.Clear()
            tblMaster.Attributes.Add("cellpadding", "0")
            tblMaster.Attributes.Add("cellspacing", "0")
            tblMaster.Attributes.Add("class", "RulledTable")
            tblMaster.ID = "tblMasterItems"
            tblMaster.Style.Add("margin-bottom", "0px")
            tblMaster.Style.Add("margin-top", "0px")
            tblMaster.Style.Add("line-height", "15px")
            tblMaster.Style.Add("cursor", "pointer")
            tblMaster.Style.Add("text-align", "left")
            tblMaster.Style.Add("width", "100%")

            ' There are nine header cells. That count matches the ColumnSpan of each return banner
            ' row.
            row = New TableRow
            row.Style.Add("background-color", "#dddddd")
            row.TableSection = TableRowSection.TableHeader
            tcel8 = New TableCell
            tcel8.Style.Add("width", "4%")
            tcel8.Text = "<b>Sl#</b>"
            row.Controls.Add(tcel8)
            tcel4 = New TableCell
            tcel4.Style.Add("width", "25%")
            tcel4.Text = "<b>Item</b>"
            row.Controls.Add(tcel4)
            tcel1 = New TableCell
            tcel1.Style.Add("width", "10%")
            tcel1.Text = "<b>Category</b>"
            row.Controls.Add(tcel1)
            tcel0 = New TableCell
            tcel0.Style.Add("width", "10%")
            tcel0.Text = "<b>Batch</b>"
            row.Controls.Add(tcel0)
            tcel7 = New TableCell
            tcel7.Style.Add("width", "20%")
            tcel7.Text = "<b>Supplier</b>"
            row.Controls.Add(tcel7)
            tcel2 = New TableCell
            tcel2.Style.Add("width", "10%")
            tcel2.Text = "<b>Exp Date</b>"
            row.Controls.Add(tcel2)
            tcel5 = New TableCell
            tcel5.Style.Add("width", "6%")
            tcel5.Style.Add("text-align", "right")
            tcel5.Text = "<b>Qty</b>"
            row.Controls.Add(tcel5)
            tcel6 = New TableCell
            tcel6.Style.Add("width", "10%")
            tcel6.Style.Add("text-align", "right")
            tcel6.Text = "<b>MRP</b>"
            row.Controls.Add(tcel6)
            tcel3 = New TableCell
            tcel3.Style.Add("width", "5%")
            tcel3.Style.Add("text-align", "center")
            ' The header checkbox calls the client function CheckAllTest to toggle the row
            ' checkboxes. It is checked only when there are rows to show.
            chkHead = New HtmlInputCheckBox
            chkHead.ID = "chkAllTest"
            chkHead.Attributes.Add("onclick", "CheckAllTest(this)")
            tcel3.Controls.Add(chkHead)
            row.Controls.Add(tcel3)
            tblTheadMaster.Controls.Add(row)
            tblMaster.Controls.Add(tblTheadMaster)

            If Not IsNothing(DtData) Then
                If DtData.Rows.Count > 0 Then
                    Dim dv As DataView = New DataView(DtData)
                    ' Takes the distinct return numbers and sorts them in ascending order. They
                    ' are saved in ViewState, so that btnSave knows how many groups exist when it
                    ' rebuilds the control IDs.
                    DtOrder = dv.ToTable(True, "SM_NO")
                    DtOrder = DtOrder.Select("", "SM_NO ASC").CopyToDataTable()
                    ViewState("HeaderTable") = DtOrder

                    Dim count As Integer = 1
                    If Not IsNothing(DtOrder) Then
                        chkHead.Checked = True
                        For j As Integer = 0 To DtOrder.Rows.Count - 1
                            Dim rowtbody As New TableRow

                            Dim tcelbody As New TableCell
                            tcelbody.ColumnSpan = 9
                            tcelbody.Style.Add("padding", "2px")
                            tcelbody.Style.Add("font-size", "12px")
                            tcelbody.Style.Add("text-align", "left")
                            tcelbody.Style.Add("background-color", "white")
                            ' The inset shadow draws a grey block on the left of the banner, which
                            ' makes the white text readable there.
                            tcelbody.Style.Add("box-shadow", "inset 83px 0px 0px 0px grey")
                            tcelbody.Style.Add("border-top", "1px #e5e5e5 solid")
                            tcelbody.Style.Add("border-bottom", "none")
                            tcelbody.Style.Add("color", "white")
                            tcelbody.Text = "<b>Ret# : </b>" & Server.HtmlEncode(DtOrder.Rows(j)("SM_NO").ToString) & " "
                            rowtbody.Controls.Add(tcelbody)
                            tblbodyMaster.Controls.Add(rowtbody)


                            ' Any single quotes in the return number are doubled, so the
                            ' DataTable.Select filter string stays valid.
                            Dim strGroupBy As String = "[SM_NO]='" & DtOrder.Rows(j)("SM_NO").ToString().Replace("'", "''") & "'"
                            Dim rows = DtData.Select(strGroupBy)

                            If Not IsNothing(rows) Then
                                For Each Dr As DataRow In rows
                                    Dim row1 As New TableRow
                                    Dim tcele4 As New TableCell
                                    tcele4.Style.Add("width", "4%")
                                    tcele4.Text = count.ToString
                                    row1.Controls.Add(tcele4)

                                    Dim tcele1 As New TableCell
                                    tcele1.Style.Add("width", "25%")
                                    tcele1.Text = Server.HtmlEncode(Dr("ITC_DESC").ToString)
                                    row1.Controls.Add(tcele1)

                                    Dim tcele3 As New TableCell
                                    tcele3.Style.Add("width", "10%")
                                    tcele3.Text = Server.HtmlEncode(Dr("MCC_ALIAS").ToString)
                                    row1.Controls.Add(tcele3)

                                    Dim tcele0 As New TableCell
                                    tcele0.Style.Add("width", "10%")
                                    ' The batch number is left blank when the item category does
                                    ' not require batches. The expiry date below follows the same
                                    ' rule.
                                    tcele0.Text = IIf(Dr("MCC_BATCHRQD") = "N", "", Server.HtmlEncode(Dr("ITC_BATCHNO").ToString()))
                                    row1.Controls.Add(tcele0)


                                    Dim tcele9 As New TableCell
                                    tcele9.Style.Add("width", "20%")
                                    tcele9.Text = Server.HtmlEncode(Dr("SUC_NAME").ToString)
                                    row1.Controls.Add(tcele9)

                                    Dim tcele2 As New TableCell
                                    tcele2.Style.Add("width", "10%")
                                    tcele2.Text = IIf(Dr("MCC_BATCHRQD") = "N", "", _genFn.GetDateString(Dr("ITD_EXPDATE"), "dd/MM/yyyy"))
                                    row1.Controls.Add(tcele2)

                                    Dim tcele5 As New TableCell
                                    tcele5.Style.Add("width", "6%")
                                    tcele5.Style.Add("text-align", "right")

                                    If Not IsDBNull(Dr("SDN_QTY")) Then
                                        ' For example, a quantity of 2 with QtyDecimal 3 shows as
                                        ' 2.000. A null quantity gives an empty cell.
                                        tcele5.Text = FormatNumber(Dr("SDN_QTY"), QtyDecimal)
                                    Else
                                        tcele5.Text = ""
                                    End If

                                    row1.Controls.Add(tcele5)

                                    Dim tcele6 As New TableCell
                                    tcele6.Style.Add("width", "10%")
                                    tcele6.Style.Add("text-align", "right")
                                    ' The MRP is rounded to InveDecimal places. For example,
                                    ' 12.3456 with 2 decimals shows as 12.35.
                                    tcele6.Text = Math.Round(Dr("ITN_MRP"), InveDecimal)
                                    row1.Controls.Add(tcele6)

                                    Dim tcele7 As New TableCell
                                    tcele7.Style.Add("width", "5%")
                                    tcele7.Style.Add("text-align", "center")

                                    Dim chkChild As New HtmlInputCheckBox
                                    chkChild.ID = "chkTest_" & count & "_" & j
                                    ' Every item starts checked, so saving without changes marks
                                    ' all the shown rows.
                                    chkChild.Checked = True
                                    tcele7.Controls.Add(chkChild)

                                    ' The five hidden fields carry the row keys and are read back
                                    ' by btnSave under the same count_j suffix. The return is
                                    ' marked from these posted values without querying the details
                                    ' again.
                                    Dim HiSmcSlno As New HtmlInputHidden
                                    HiSmcSlno.ID = "hidsmcslno" & count & "_" & j
                                    HiSmcSlno.Value = Dr("SMC_SLNO").ToString()
                                    tcele7.Controls.Add(HiSmcSlno)

                                    Dim HiItCode As New HtmlInputHidden
                                    HiItCode.ID = "hiditcode" & count & "_" & j
                                    HiItCode.Value = Dr("IT_CODE").ToString()
                                    tcele7.Controls.Add(HiItCode)

                                    Dim HiItcDocNo As New HtmlInputHidden
                                    HiItcDocNo.ID = "hiditcdocno" & count & "_" & j
                                    HiItcDocNo.Value = Dr("ITC_DOCNO").ToString()
                                    tcele7.Controls.Add(HiItcDocNo)

                                    Dim HiItdDocdt As New HtmlInputHidden
                                    HiItdDocdt.ID = "hiditddocdt" & count & "_" & j
                                    HiItdDocdt.Value = Dr("ITD_DOCDT").ToString()
                                    tcele7.Controls.Add(HiItdDocdt)

                                    Dim HiItcDoctype As New HtmlInputHidden
                                    HiItcDoctype.ID = "hiditcdoctype" & count & "_" & j
                                    HiItcDoctype.Value = Dr("ITC_DOCTYPE").ToString()
                                    tcele7.Controls.Add(HiItcDoctype)

                                    row1.Controls.Add(tcele7)
                                    tblbodyMaster.Controls.Add(row1)
                                    count = count + 1
                                Next
                            End If
                        Next
                        ' This value is one more than the number of item rows. For example, groups
                        ' with 2 and 1 items give 4. btnSave loops up to it, and its lookups for
                        ' IDs that do not exist return Nothing and are skipped.
                        ViewState("TotalCount") = count
                    End If

                    tblMaster.Controls.Add(tblbodyMaster)
                    plhreturns.Controls.Add(tblMaster)
                    ' The table is added only when rows exist. That is why btnSave treats a
                    ' missing tblMasterItems as "nothing selected".
                    _genFn.RunScript(Me, "$('input[id$=chkAllTest]').focus();", True)
                Else
                    chkHead.Checked = False
                    plhreturns.Controls.Clear()
                End If
            Else
                chkHead.Checked = False
                plhreturns.Controls.Clear()
            End If
        Catch ex As Exception
            _genFn.RunScript(Me, "ShowError('Error','Failed to load details');", True)
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the checked rows from the grid that Page_Load rebuilt for this request, puts their
    ''' keys in a table and sends it to the update. Every pair of group index j and serial i up to
    ''' TotalCount is tried. For example, 2 groups and TotalCount 4 give 8 lookups, of which only
    ''' the existing IDs match.
    ''' </summary>
    Protected Sub btnSave_ServerClick(sender As Object, e As System.EventArgs) Handles btnSave.ServerClick
        Try
            Dim tblMaster As HtmlGenericControl = DirectCast(plhreturns.FindControl("tblMasterItems"), HtmlGenericControl)
            If IsNothing(tblMaster) Then
                _genFn.RunScript(Me, "ShowError('Warning','Select an item to mark');", False)
                Exit Sub
            End If

            Dim DtMark As New DataTable
            DtMark.Columns.Add("SmcSlno")
            DtMark.Columns.Add("ItCode")
            DtMark.Columns.Add("ItcDocNo")
            DtMark.Columns.Add("ItdDocdt")
            DtMark.Columns.Add("ItcDocType")

            ' Both values come from the last DrawDetails. HeaderTable is read directly, so it must
            ' have been drawn with rows before Save can work.
            Dim DtHead As DataTable = DirectCast(ViewState("HeaderTable"), DataTable)
            Dim totalCount As Double = Val(ViewState("TotalCount"))

            For j As Integer = 0 To DtHead.Rows.Count - 1
                For i As Integer = 1 To totalCount
                    Dim chkChild As HtmlInputCheckBox = DirectCast(tblMaster.FindControl("chkTest_" & i & "_" & j), HtmlInputCheckBox)
                    If Not IsNothing(chkChild) Then
                        If chkChild.Checked = True Then
                            Dim drNew As DataRow
                            drNew = DtMark.NewRow()

                            ' The hidden fields share the checkbox's suffix. A checked box
                            ' therefore always has all five of them.
                            drNew("SmcSlno") = DirectCast(tblMaster.FindControl("hidsmcslno" & i & "_" & j), HtmlInputHidden).Value
                            drNew("ItCode") = DirectCast(tblMaster.FindControl("hiditcode" & i & "_" & j), HtmlInputHidden).Value
                            drNew("ItcDocNo") = DirectCast(tblMaster.FindControl("hiditcdocno" & i & "_" & j), HtmlInputHidden).Value
                            drNew("ItdDocdt") = DirectCast(tblMaster.FindControl("hiditddocdt" & i & "_" & j), HtmlInputHidden).Value
                            drNew("ItcDocType") = DirectCast(tblMaster.FindControl("hiditcdoctype" & i & "_" & j), HtmlInputHidden).Value
                            DtMark.Rows.Add(drNew)
                        End If
                    End If
                Next i
            Next j

            If DtMark.Rows.Count > 0 Then
                Dim Dv As DataView = New DataView(DtMark)
                ' Passing True keeps only distinct rows across all five key columns, so a
                ' duplicated key set is sent only once.
                Dim DtMarkDistinct As DataTable = Dv.ToTable(True, "SmcSlno", "ItCode", "ItcDocNo", "ItdDocdt", "ItcDocType")
                Dim isSaved As Boolean
                isSaved = objBLL.UpdateStoreDetails(DtMarkDistinct)

                If isSaved Then
                    _genFn.RunScript(Me, "ShowError('Info','Data saved successfully ');", True)

                    ' After a successful save, the list is rebound so that marked returns drop
                    ' out, and the details area is cleared.
                    FillRepeaterAndDetails()
                    LoadDetails("")
                Else
                    _genFn.RunScript(Me, "ShowError('Error','Failed to save data ');", True)
                End If
            Else
                _genFn.RunScript(Me, "ShowError('Warning','No data to save ');", True)
            End If
        Catch ex As Exception
            _genFn.RunScript(Me, "ShowError('Error','Failed to save data ');", True)
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' A change of store counter refreshes the list, which reads the counter from Session.
    ''' </summary>
    Protected Sub btnCounterChange_ServerChange(sender As Object, e As System.EventArgs) Handles btnCounterChange.ServerChange
        FillRepeaterAndDetails()
    End Sub
End Class
