Imports System.Globalization

Partial Class NS_NSMedRefundReq
    Inherits System.Web.UI.Page

#Region "Variable Declaration"
    ''' <summary>
    ''' Shared helper used for logging and script registration. SaveMedRefundReq, LoadSpecificRights
    ''' and the shared web methods declare their own local GenFunction under the same name, and
    ''' inside them that local is used instead of this field.
    ''' </summary>
    Dim _genFun As New GenFunction
    ''' <summary>
    ''' Decimal places used by FormatNumber for the MRP column in Load_RefundedList. Page_Load sets
    ''' it on every request, postbacks included, because a plain field does not survive between
    ''' requests. It stays 0 when no settings row exists.
    ''' </summary>
    Public InveDecimal As Integer
    ''' <summary>
    ''' Decimal places used by FormatNumber for the Amount column in Load_RefundedList. It is loaded
    ''' from HON_DECIMAL on every request, like InveDecimal.
    ''' </summary>
    Public ADecimal As Integer
    ''' <summary>
    ''' Filled from the same HON_DECIMAL column as ADecimal, so the two fields always hold the same
    ''' value.
    ''' </summary>
    Public QtyDecimal As Integer
#End Region
#Region "IP Patient Details"
    ''' <summary>
    ''' Fills the patient header from the IpNo and Pt_No query-string values and the first row of
    ''' GetInPatientInfo. It also stores IpNo and Pt_No in hidden fields. Disp_PHbills,
    ''' Disp_MedItemWise and Load_RefundedList choose their branch by whether hdnIpNo is empty. Any
    ''' exception is logged, and the labels not yet set keep their markup values. Examples are a
    ''' missing query key, which throws on ToString, and an empty result table, where Rows(0)
    ''' throws.
    ''' </summary>
    Private Sub LoadInPatientInfo()
        Try
            Dim _inPatientBLL As New Cylaza.Mediware.CAS.Domain.InPatientBLL
            Dim _IpDetails As New DataTable
            _IpDetails = _inPatientBLL.GetInPatientInfo(Request.QueryString("IpNo").ToString())
            divLbl_pId.InnerText = Request.QueryString("Pt_No").ToString
            hdnIpNo.Value = Request.QueryString("IpNo")
            hdnPtNo.Value = Request.QueryString("Pt_No").ToString
            divLbl_IpNo.InnerText = Request.QueryString("IpNo").ToString
            Dim objGen As New GenFunction
            ' The admission date is shown in a 12-hour day/month/year format with seconds and an
            ' AM/PM marker.
            divLbl_AdmitDate.InnerText = objGen.GetDateString(_IpDetails.Rows(0)("AdmitDate"), "dd/MM/yyyy hh:mm:ss tt")
            Dim strPatientInfo As String = "<span>"
            ' Builds "gender/age" inside a span and appends only the age parts greater than zero.
            ' Example: YearAge 34, MonthAge 0 and DayAge 5 give "<span>G/34Y 5D</span>", where G
            ' is the Gender value.
            strPatientInfo &= _IpDetails.Rows(0)("Gender") + "/"
            ' AndAlso makes sure the numeric comparison never runs on a DBNull value. Each age
            ' part is skipped when it is null or zero.
            If Not IsDBNull(_IpDetails.Rows(0)("YearAge")) AndAlso _IpDetails.Rows(0)("YearAge") > 0 Then
                strPatientInfo += _IpDetails.Rows(0)("YearAge").ToString & "Y "
            End If
            If Not IsDBNull(_IpDetails.Rows(0)("MonthAge")) AndAlso _IpDetails.Rows(0)("MonthAge") > 0 Then
                strPatientInfo += _IpDetails.Rows(0)("MonthAge").ToString & "M "
            End If
            If Not IsDBNull(_IpDetails.Rows(0)("DayAge")) AndAlso _IpDetails.Rows(0)("DayAge") > 0 Then
                strPatientInfo += _IpDetails.Rows(0)("DayAge").ToString & "D"
            End If
            strPatientInfo += "</span>"
            ' The name is HTML-encoded because it goes into InnerHtml. The span built above is
            ' added as raw markup so that it renders as an element.
            divLbl_PatientName.InnerHtml = HttpUtility.HtmlEncode(_IpDetails.Rows(0)("PatientName")) & ",    " & strPatientInfo
            ' When a column is null, its label keeps whatever text the markup gave it. Only the
            ' room description below is reset to empty.
            If Not IsDBNull(_IpDetails.Rows(0)("NursingStation")) Then
                divLbl_NursingStation.InnerText = _IpDetails.Rows(0)("NursingStation")
            End If
            If Not IsDBNull(_IpDetails.Rows(0)("BedNo")) Then
                divLbl_BedNo.InnerText = _IpDetails.Rows(0)("BedNo")
            End If
            If Not IsDBNull(_IpDetails.Rows(0)("BedCode")) Then
                hdnbdcode.Value = _IpDetails.Rows(0)("BedCode")
            End If
            If Not IsDBNull(_IpDetails.Rows(0)("DoctorName")) Then
                div_Doctor.InnerText = "Dr. " + _IpDetails.Rows(0)("DoctorName")
            End If
            If Not IsDBNull(_IpDetails.Rows(0)("RoomType")) Then
                div_RoomType.InnerText = _IpDetails.Rows(0)("RoomType")
            End If
            If Not IsDBNull(_IpDetails.Rows(0)("RMC_DESC")) Then
                Div_Room.InnerText = _IpDetails.Rows(0)("RMC_DESC")
            Else
                Div_Room.InnerText = ""
            End If
            ' ReqDefaultUser=Y locks the requester field to the session user name. Any other
            ' value, or no value at all, leaves the field editable.
            If Not IsNothing(Request.QueryString("ReqDefaultUser")) Then
                If Request.QueryString("ReqDefaultUser") = "Y" Then
                    txtReqby.Value = Session("Username")
                    txtReqby.Disabled = True
                Else
                    txtReqby.Disabled = False
                End If
            Else
                txtReqby.Disabled = False
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Reads the decimal settings on every request, because Load_RefundedList can run on a
    ''' postback. On the first request only, it resolves the outlet's default pharmacy, sets the
    ''' scheduled-refund flag, binds an empty grid, fills the patient header and loads the print
    ''' rights. These steps run in that order.
    ''' </summary>
    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim _InventorySetting As New Cylaza.Mediware.CAS.Domain.PharmacyStoreBLL
        Dim dtqty As DataTable = _InventorySetting.GetInventorySettingsForHospital()
        ' With no settings row, all three decimal fields stay 0, so FormatNumber shows whole
        ' numbers.
        If dtqty.Rows.Count > 0 Then
            InveDecimal = dtqty.Rows(0)("HON_INVENTORYDECIMAL")
            ADecimal = dtqty.Rows(0)("HON_DECIMAL")
            QtyDecimal = dtqty.Rows(0)("HON_DECIMAL")
        End If
        If Not IsPostBack Then
            Dim NurseStationDto As New Cylaza.Mediware.CAS.Core.NurseStationDto
            Dim _nurseStationBLL As New Cylaza.Mediware.CAS.Domain.NurseStationBLL
            Dim _NSMedRefund As New Cylaza.Mediware.CAS.Domain.NSMedRefundReqBLL
            Dim dt As New DataTable
            Dim BillingModule As String = ""
            ' The session outlet's nurse parameters supply Default_OU_PHCODE. That code is passed
            ' as the second argument of GetPharmacy.
            NurseStationDto = _nurseStationBLL.GetNurseParam(Session("OutletCode"))
            BillingModule = NurseStationDto.Default_OU_PHCODE
            dt = _NSMedRefund.GetPharmacy("", BillingModule)
            If dt.Rows.Count > 0 Then
                ' When the outlet has no default pharmacy code, the pharmacy box is blanked even
                ' if rows came back. The hidden codes stay empty, so SaveMedRefundReq refuses to
                ' save until a pharmacy is chosen.
                If BillingModule = "" Then
                    txtPharm.Value = ""
                Else
                    txtPharm.Value = dt.Rows(0)("PHC_NAME").ToString
                    hdnPhCode.Value = dt.Rows(0)("PH_CODE").ToString
                    ' The Default copies keep the starting pharmacy. Disp_PHbills compares
                    ' hdnDefaultPhOuCode with the current hdnPhOuCode to decide which bill
                    ' checkboxes to enable.
                    hdnDefaultPhCode.Value = dt.Rows(0)("PH_CODE").ToString
                    hdnPhOuCode.Value = dt.Rows(0)("ou_code").ToString
                    hdnDefaultPhOuCode.Value = dt.Rows(0)("ou_code").ToString
                End If
            End If
            ' Exposes the SchMedRefund setting to the page as a Y/N string.
            If NurseStationDto.SchMedRefund = True Then
                hdnSchMedRef.Value = "Y"
            Else
                hdnSchMedRef.Value = "N"
            End If
            ' LoadGrid runs first and clears the medicine repeater. LoadSpecificRights runs last
            ' and sets hdnPrintRights, which the save and the refund list read later.
            LoadGrid()
            LoadInPatientInfo()
            LoadSpecificRights()
        End If
    End Sub

    ''' <summary>
    ''' Binds RptrMedlist to the lines of the bill in hdnBillNo for the item in hdnglItemcode. An
    ''' empty result is still bound, which clears any earlier rows, and a warning is shown as well.
    ''' </summary>
    Private Sub Load_MedicineDetails()
        Dim _NSMedRefundBLL As New Cylaza.Mediware.CAS.Domain.NSMedRefundReqBLL
        Dim Dt_orddtls As New DataTable
        Try
            Dt_orddtls = _NSMedRefundBLL.GetMEDDetls(hdnBillNo.Value.ToString, hdnglItemcode.Value.ToString)
            If Dt_orddtls.Rows.Count <= 0 Then
                RunScript("ShowError('Warning','No data found');", True)
            End If
            RptrMedlist.DataSource = Dt_orddtls
            RptrMedlist.DataBind()
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

#Region "Disp Bills"

    ''' <summary>
    ''' Re-reads the outlet's nurse parameters on each click. When DefaultPharmacy is set, a
    ''' pharmacy must be entered before the bill list opens. After the pop-up is built, the date,
    ''' medicine list and footer panels are disabled on the client.
    ''' </summary>
    Protected Sub btnBill_ServerClick(sender As Object, e As EventArgs) Handles btnBill.ServerClick
        Dim NurseStationDto As New Cylaza.Mediware.CAS.Core.NurseStationDto
        Dim _nurseStationBLL As New Cylaza.Mediware.CAS.Domain.NurseStationBLL
        NurseStationDto = _nurseStationBLL.GetNurseParam(Session("OutletCode"))
        If NurseStationDto.DefaultPharmacy = True Then
            If txtPharm.Value = "" Then
                RunScript("ShowError('Warning','Request to pharmacy cannot be empty');", True)
                Exit Sub
            Else
                Disp_PHbills()
                ' Disp_PHbills does not report whether any bills were found, so the panels are
                ' disabled even when only the "No bills" message appears.
                RunScript("$('#DivDate,#DivMedLst,#divFooterTools').addClass('disableDiv');", False)
            End If
        Else
            Disp_PHbills()
            RunScript("$('#DivDate,#DivMedLst,#divFooterTools').addClass('disableDiv');", False)
        End If
    End Sub

    ''' <summary>
    ''' Builds the bill-selection pop-up as an HTML string in DivMedBill: one row per bill, with
    ''' serial, number, date, type, pharmacy and a checkbox. When hdnIpNo is empty, the bills are
    ''' looked up by patient number and VisitDate. Otherwise they are looked up by IP number with an
    ''' empty patient number and Date.MinValue.
    ''' </summary>
    Private Sub Disp_PHbills()
        Dim _NSMedRefundBLL As New Cylaza.Mediware.CAS.Domain.NSMedRefundReqBLL
        Dim _dtBill As New DataTable
        Dim NurseStationDto As New Cylaza.Mediware.CAS.Core.NurseStationDto
        Dim _nurseStationBLL As New Cylaza.Mediware.CAS.Domain.NurseStationBLL
        Dim RowHTML As String = ""
        Dim accValue As Integer = 0
        Try
            NurseStationDto = _nurseStationBLL.GetNurseParam(Session("OutletCode"))
            If hdnIpNo.Value = "" Then
                Dim PtVisitdt As Date
                ' ConvertToDate writes the parsed dd/MM/yyyy VisitDate from the request into
                ' PtVisitdt.
                _genFun.ConvertToDate(Request("VisitDate"), PtVisitdt, "dd/MM/yyyy")
                _dtBill = _NSMedRefundBLL.GetMEDBills(hdnIpNo.Value, hdnPtNo.Value, PtVisitdt)
            Else
                _dtBill = _NSMedRefundBLL.GetMEDBills(hdnIpNo.Value, "", Date.MinValue)
            End If
            If _dtBill.Rows.Count > 0 Then
                RowHTML = "<div id='divMedbilIN'class='' style='width:100%;padding:2px;box-sizing:border-box'><h1 id='MedBillH'>Select Bills</h1>"
                RowHTML += "<table id='tblMedBill' class='CommonTable dataTable' style='width:100%;margin-top:0px;padding:3px;padding-top:0px;border-spacing:initial'>"
                RowHTML += "<thead><tr><th style=''>Sl#</th><th style=''>Bill No</th><th style=''>Bill Date</th>"
                RowHTML += "<th style=''>Bill Type</th><th style=''>Pharmacy</th><th style=''>Select</th>"
                RowHTML += "</tr></thead>"
                RowHTML += "<tbody>"
                ' accValue gives a serial number that starts at 1 for each bill row.
                For Each row In _dtBill.Rows
                    accValue = accValue + 1
                    RowHTML &= "<tr><td style='white-space:initial'>" & accValue & "</td>"
                    RowHTML &= "<td style='white-space:initial'>" & row("bm_no") & "</td>"
                    RowHTML &= "<td style='white-space:initial'>" & _genFun.GetDateString(row("bmd_date"), "dd/MM/yyyy") & "</td>"
                    RowHTML &= "<td style='white-space:initial'>" & row("Billtype") & "</td>"
                    RowHTML &= "<td style='white-space:initial'>" & row("PHC_NAME") & "</td>"
                    ' Decides which checkboxes are enabled. With DefaultPharmacy set and the
                    ' selected pharmacy equal to the default, every row is enabled. With default
                    ' A1 and selected B2, only rows whose ou_code is B2 are enabled and the rest
                    ' are disabled. Without DefaultPharmacy, every row is enabled.
                    If NurseStationDto.DefaultPharmacy = True Then
                        If hdnDefaultPhOuCode.Value = hdnPhOuCode.Value Then
                            ' These inputs are plain markup inside an InnerHtml string. The runat
                            ' text does not create server controls, so only client script can read
                            ' the checkbox state.
                            RowHTML += "<td id='tdMark' style='white-space:initial;padding-left:8px' class='billmark'><input type='checkbox' id='ChkMark' runat='server'/> "
                        ElseIf Not IsDBNull(row("ou_code").ToString()) Then
                            If (row("ou_code").ToString()) = hdnPhOuCode.Value Then
                                RowHTML += "<td id='tdMark' style='white-space:initial;padding-left:8px' class='billmark'><input type='checkbox' id='ChkMark' runat='server'/> "
                            Else
                                RowHTML += "<td id='tdMark' style='white-space:initial;padding-left:8px' class='billmark'><input type='checkbox' disabled='disabled' id='ChkMark' runat='server'/> "
                            End If
                        End If
                    Else
                        RowHTML += "<td id='tdMark' style='white-space:initial;padding-left:8px' class='billmark'><input type='checkbox' id='ChkMark'  runat='server'/> "
                    End If

                    ' Each row carries its BMC_SLNO and BMC_CACR in hidden inputs next to its
                    ' checkbox, so the selection can be read per row.
                    RowHTML &= "<input type='hidden' id='hdnbillno' value=" & row("BMC_SLNO") & " /> "
                    RowHTML &= "<input type='hidden' id='hdntype' value=" & row("BMC_CACR") & " /> </td>"
                    RowHTML += "</tr>"
                Next
                RowHTML += "</tbody>"
                RowHTML += "</table></div>"
                RowHTML += "<div id='DivBot' style='width:100%;height:15%;background-color: rgb(240,240,240);'>"
                ' The Close and Add buttons are plain input buttons. No server handler in this
                ' class is attached to them.
                RowHTML += "<input type='button'  id='btnBClose' class='NewButton PopBtn' style='width:17%'   value='Close'  />"
                RowHTML += "<input type='button'  id='btnAdd' class='NewButton PopBtn' style='width:17%'  value='Add'   />"
                RowHTML += "</div>"
                DivMedBill.InnerHtml = RowHTML
                ' The styling classes and the show call are registered after the markup is
                ' assigned, so they apply to the new elements. The show call waits for document
                ' ready.
                RunScript("$('#MedBillH').addClass('MedDivHead');", False)
                RunScript("$('#DivBot').addClass('LGBorder');", False)
                RunScript("$('#DivMedBill').show();", True)
                _genFun.RunScript(Me, "AdjustResolution();", False)
            Else
                RunScript("ShowError('Info','No bills for this patient');", True)
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub


    ''' <summary>
    ''' Builds the item-wise medicine list in divitemlist, using the same IP-number or visit-date
    ''' branch as Disp_PHbills. It then highlights the first row and calls GetMedItenwiseBill for
    ''' the first item, so that item's bills load without a click.
    ''' </summary>
    Private Sub Disp_MedItemWise()
        Dim _NSMedRefundBLL As New Cylaza.Mediware.CAS.Domain.NSMedRefundReqBLL
        Dim _dtBill As New DataTable
        Dim RowHTML As String = ""
        Dim counting As Integer = 0
        Dim firstitemcode As String = ""
        Dim Pagecode = ""
        Try
            If hdnIpNo.Value = "" Then
                Dim PtVisitdt As Date
                _genFun.ConvertToDate(Request("VisitDate"), PtVisitdt, "dd/MM/yyyy")
                _dtBill = _NSMedRefundBLL.GetItemWiseList(hdnIpNo.Value, hdnPtNo.Value, PtVisitdt)
            Else
                _dtBill = _NSMedRefundBLL.GetItemWiseList(hdnIpNo.Value, "", Date.MinValue)
            End If
            If _dtBill.Rows.Count > 0 Then
                RowHTML = "<table id='tblMedItem' class='CommonTable dataTable' style='width:100%;border-spacing:initial;margin-top:-3px;padding:3px'>"
                RowHTML += "<thead><tr><th style='width: 5%;'>Sl#</th><th style='width: 95%;padding-left:4px'>Medicine</th>"
                RowHTML += " </tr></thead>"
                RowHTML += " <tbody>"
                For Each row In _dtBill.Rows
                    counting = counting + 1
                    ' Only the first row's IT_CODE is kept. It becomes the argument of the client
                    ' call below.
                    If counting = 1 Then
                        firstitemcode = row("IT_CODE")
                    End If
                    RowHTML &= "<tr><td style='padding-left:5px;white-space:initial'>" & counting & "</td>"
                    RowHTML &= "<td style='padding-left:4px;white-space:initial'>" & row("ITC_DESC") & ""
                    RowHTML &= "<input type='hidden' id='hdnitcode' value=" & row("IT_CODE") & " /> </td>"
                    RowHTML += "</tr>"
                Next
                RowHTML += "</tbody>"
                RowHTML += "</table>"
                divitemlist.InnerHtml = RowHTML
                RunScript("$('#DivMedItemWise').show();", True)
                ' Example: IP number IP100 with first item IT7 gives the call
                ' GetMedItenwiseBill('IP100','IT7').
                Pagecode = "GetMedItenwiseBill('" & hdnIpNo.Value.ToString() & "','" & firstitemcode.ToString() & "')"
                ' All three scripts are wrapped in document-ready handlers and registered in this
                ' order. The list is shown first, then the first row is highlighted, and then its
                ' bills are requested.
                RunScript("$('#tblMedItem tbody tr').eq(0).addClass('Glow');", True)
                RunScript(Pagecode, True)
                _genFun.RunScript(Me, "AdjustResolution();", False)
            Else
                RunScript("ShowError('Info','No bills for this patient');", True)
            End If

        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
#End Region

#Region "Runscript"
    ''' <summary>
    ''' Registers script with ScriptManager, so it runs after both full and partial postbacks. With
    ''' addScriptTag set, the script is wrapped in a jQuery document-ready handler. The key is the
    ''' current time to the second plus the next Rnd value. Several calls within one second
    ''' therefore need different Rnd values, because a second block registered under the same type
    ''' and key is ignored.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional addScriptTag As Boolean = False)
        If addScriptTag Then
            Script = "$(document).ready(function() {   " + Script + "});"
        End If
        ScriptManager.RegisterClientScriptBlock(DirectCast(Me, Page), Me.[GetType](), DateTime.Now.ToString("yyyyMMddHHmmss") + CStr(Rnd(1500)), Script, True)
    End Sub
#End Region

    Protected Sub btnMedDtl_ServerClick(sender As Object, e As EventArgs) Handles btnMedDtl.ServerClick
        Load_MedicineDetails()
    End Sub

#Region "Save Med Refund Request"
    ''' <summary>
    ''' Checks that a pharmacy is selected, then builds the request header from the request, the
    ''' session and the form. It walks every repeater row. Rows of type "I" must belong to a patient
    ''' who is still admitted, and rows with a non-zero amount become detail DTOs. The header and
    ''' its list go to SaveMedRefundReq with Session hocode. On success the form is reset.
    ''' </summary>
    Private Sub SaveMedRefundReq()
        Dim _Dt_SaveList As New List(Of Cylaza.Mediware.CAS.Core.NSMedRefundReqDto)
        Dim _NSMedRefundBLL As New Cylaza.Mediware.CAS.Domain.NSMedRefundReqBLL
        Dim _NSMedRefundDto As New Cylaza.Mediware.CAS.Core.NSMedRefundReqMastDto
        Dim _genFun As New GenFunction
        Dim _docNo As String = ""
        Try
            Dim index As Integer
            Dim IpPresent As String
            ' Both the visible name and the hidden ou code must be non-empty. A typed name without
            ' a chosen pharmacy is refused.
            If txtPharm.Value = "" Or hdnPhOuCode.Value = "" Then
                RunScript("ShowError('Warning','Select a valid pharmacy');", True)
                txtPharm.Focus()
                Exit Sub
            End If
            With _NSMedRefundDto
                ' Request(...) searches the query string, form, cookies and server variables in
                ' turn, so these values may come from any of them.
                .DO_CODE = Request("DoCode")
                .IPNO = Request("IPNo")
                .PT_NO = Request("Pt_No")
                .US_CODE = Session("UserCode")
                ' In Visual Basic, a missing session value compares equal to "". So both a missing
                ' and an empty OutletCode fall back to the selected pharmacy's ou code.
                If Session("OutletCode") = "" Then
                    .OU_CODE = hdnPhOuCode.Value

                Else
                    .OU_CODE = Session("OutletCode")
                End If
                .ReqBy = txtReqby.Value
                ' PH_CODE is filled from hdnPhOuCode, the pharmacy's ou code, and not from
                ' hdnPhCode.
                .PH_CODE = hdnPhOuCode.Value
                ' Val reads only the leading number and gives 0 for blank or non-numeric text. For
                ' example, "125.50" gives 125.5 and "1,250" gives 1.
                .NETAMT = Val(txtgtot.Value)
                .Pattype = hdnpattype.Value
                .BD_CODE = hdnbdcode.Value
                ' Single quotes in the remarks are doubled before the text is passed on. For
                ' example, it's becomes it''s.
                .Remarks = txtRemarks.Value.Trim.Replace("'", "''")
            End With
            For index = 0 To RptrMedlist.Items.Count - 1
                IpPresent = DirectCast(RptrMedlist.Items(index).FindControl("hidBmcCacr"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                ' Rows whose hidBmcCacr is "I" are checked for discharge. One failing row stops
                ' the whole save, so no row is saved, including rows already collected.
                If IpPresent = "I" Then
                    Dim _billBLL As New Cylaza.Mediware.CAS.Domain.BillingBLL
                    Dim _adRowData As String = _billBLL.GetAdmitIpNo(Me.divLbl_pId.InnerText.Trim)
                    ' An empty admit number from GetAdmitIpNo for the patient id counts as
                    ' discharged.
                    If IsNothing(_adRowData) Or _adRowData = "" Then
                        _genFun.RunScript(Me, "ShowError('Warning','Bill cannot be return as inpatient, Patient discharged.');", False)
                        Exit Sub
                    Else
                        If Not divLbl_IpNo.InnerText.Trim = "" Then
                            Dim dtChk As New DataTable
                            Dim Ipcstatus As String = ""
                            dtChk = _billBLL.CheckDischargeStatus(Me.divLbl_IpNo.InnerText)
                            If dtChk.Rows.Count > 0 Then
                                Ipcstatus = dtChk.Rows(0)("Ipc_Status").ToString
                            End If
                            ' Any non-empty Ipc_Status blocks the save. When no status row is
                            ' returned, the status stays "" and the save continues.
                            If Ipcstatus <> "" Then
                                _genFun.RunScript(Me, "ShowError('Warning','Bill cannot be return as inpatient, Patient discharged.');", False)
                                Exit Sub
                            End If
                        End If
                    End If
                End If
                ' Rows whose amount is blank, zero or non-numeric are skipped. Both "0.00" and
                ' "abc" give 0 through Val.
                If DirectCast(RptrMedlist.Items(index).FindControl("txtamnt"), System.Web.UI.HtmlControls.HtmlInputText).Value <> "" And Val(DirectCast(RptrMedlist.Items(index).FindControl("txtamnt"), System.Web.UI.HtmlControls.HtmlInputText).Value) <> 0 Then
                    Dim _NSMedRefund As New Cylaza.Mediware.CAS.Core.NSMedRefundReqDto
                    ' A blank quantity or loose count gives 0 through Val, so a row can carry an
                    ' amount with zero requested quantity.
                    _NSMedRefund.ReqQty = Val(DirectCast(RptrMedlist.Items(index).FindControl("txtqty"), System.Web.UI.HtmlControls.HtmlInputText).Value)
                    _NSMedRefund.ReqLse = Val(DirectCast(RptrMedlist.Items(index).FindControl("txtloose"), System.Web.UI.HtmlControls.HtmlInputText).Value)
                    If Session("OutletCode") = "" Then
                        _NSMedRefund.OU_CODE = hdnPhOuCode.Value

                    Else
                        _NSMedRefund.OU_CODE = Session("OutletCode")
                    End If
                    _NSMedRefund.IT_CODE = DirectCast(RptrMedlist.Items(index).FindControl("hdnitcode"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                    _NSMedRefund.DOCNO = DirectCast(RptrMedlist.Items(index).FindControl("hdndocno"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                    _genFun.ConvertToDate(DirectCast(RptrMedlist.Items(index).FindControl("hdndocdt"), System.Web.UI.HtmlControls.HtmlInputHidden).Value, _NSMedRefund.DOCDT, "dd/MM/yyyy hh:mm:ss tt")
                    _NSMedRefund.DOCTYPE = DirectCast(RptrMedlist.Items(index).FindControl("hdndoctype"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                    _NSMedRefund.PRATE = Val(DirectCast(RptrMedlist.Items(index).FindControl("hdnprate"), System.Web.UI.HtmlControls.HtmlInputHidden).Value)
                    _NSMedRefund.PTYPE = DirectCast(RptrMedlist.Items(index).FindControl("hdnptype"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                    _NSMedRefund.MRP = Val(DirectCast(RptrMedlist.Items(index).FindControl("hdnmrp"), System.Web.UI.HtmlControls.HtmlInputHidden).Value)
                    _NSMedRefund.MTYPE = DirectCast(RptrMedlist.Items(index).FindControl("hdnMrptype"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                    _NSMedRefund.STRIP = Val(DirectCast(RptrMedlist.Items(index).FindControl("hdnStrip"), System.Web.UI.HtmlControls.HtmlInputHidden).Value)
                    _NSMedRefund.ITC_SLNO = DirectCast(RptrMedlist.Items(index).FindControl("hdnitcslno"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                    _NSMedRefund.BATCHNO = DirectCast(RptrMedlist.Items(index).FindControl("hdnbatchno"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                    ' A non-blank expiry text is parsed with CDate, which uses the current
                    ' culture. It is then rewritten as invariant dd/MM/yyyy and parsed again,
                    ' which drops any time part. A blank expiry leaves EXPDATE at its default
                    ' value.
                    If DirectCast(RptrMedlist.Items(index).FindControl("hdnexpdt"), System.Web.UI.HtmlControls.HtmlInputHidden).Value.Trim <> "" Then
                        _genFun.ConvertToDate(CDate(DirectCast(RptrMedlist.Items(index).FindControl("hdnexpdt"), System.Web.UI.HtmlControls.HtmlInputHidden).Value).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture), _NSMedRefund.EXPDATE, "dd/MM/yyyy")
                    End If
                    _NSMedRefund.MRNAMT = Val(DirectCast(RptrMedlist.Items(index).FindControl("txtamnt"), System.Web.UI.HtmlControls.HtmlInputText).Value)
                    _NSMedRefund.PACK = Val(DirectCast(RptrMedlist.Items(index).FindControl("hdnPack"), System.Web.UI.HtmlControls.HtmlInputHidden).Value)
                    _NSMedRefund.TX_CODE = DirectCast(RptrMedlist.Items(index).FindControl("hdntax"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                    _NSMedRefund.SALEPER = Val(DirectCast(RptrMedlist.Items(index).FindControl("hdnsalep"), System.Web.UI.HtmlControls.HtmlInputHidden).Value)
                    _NSMedRefund.BMC_SLNO = DirectCast(RptrMedlist.Items(index).FindControl("hdnbmcslno"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                    _NSMedRefund.AVBQTY = Val(DirectCast(RptrMedlist.Items(index).FindControl("hdnAqty"), System.Web.UI.HtmlControls.HtmlInputHidden).Value)
                    _NSMedRefund.AVBLSE = Val(DirectCast(RptrMedlist.Items(index).FindControl("hdnAloose"), System.Web.UI.HtmlControls.HtmlInputHidden).Value)
                    _NSMedRefund.DO_CODE = Request("DoCode")
                    _Dt_SaveList.Add(_NSMedRefund)
                End If
            Next
            ' The list is attached before the count check. An empty list never reaches the
            ' business layer; the user gets the "Add Medicine details" message instead.
            _NSMedRefundDto.NsMedReqList = _Dt_SaveList
            If _Dt_SaveList.Count > 0 Then
                If _NSMedRefundBLL.SaveMedRefundReq(_NSMedRefundDto, Session("hocode")) Then
                    ' The string "1" is converted for comparison with the number 1. The print
                    ' dialog is offered only to users that LoadSpecificRights marked with print
                    ' rights.
                    If hdnPrintRights.Value = 1 Then
                        _genFun.RunScript(Me, "ShowDialogforprint();", False)
                    End If
                    ' After a save, the repeater is emptied, the remarks are cleared and the
                    ' client-side CntrlClr resets the entry controls.
                    LoadGrid()
                    btSave.Enabled = True
                    txtRemarks.Value = ""
                    RunScript("CntrlClr();", True)
                    RunScript("ShowError('Info','Data Saved');", True)
                Else
                    RunScript("ShowError('Error','Failed to save medicine refund request');", False)
                End If
            Else
                RunScript("ShowError('Info','Add Medicine details');", True)
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            ' Any exception is logged and the generic save error is shown. The Finally block runs
            ' after every exit from Try, including the early Exit Sub paths, so the save button is
            ' always re-enabled.
            RunScript("ShowError('Error','Failed to save medicine refund request');", False)
        Finally
            RunScript("$('#btSave').removeAttr('disabled');", False)
        End Try
    End Sub
    'Save Med Refund Request
    Protected Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        SaveMedRefundReq()
    End Sub
#End Region

    ''' <summary>
    ''' Uses the same pharmacy gate as btnBill, but opens the item-wise list and leaves the entry
    ''' panels enabled.
    ''' </summary>
    Protected Sub btnItem_ServerClick(sender As Object, e As EventArgs) Handles btnItem.ServerClick
        Dim NurseStationDto As New Cylaza.Mediware.CAS.Core.NurseStationDto
        Dim _nurseStationBLL As New Cylaza.Mediware.CAS.Domain.NurseStationBLL
        NurseStationDto = _nurseStationBLL.GetNurseParam(Session("OutletCode"))
        If NurseStationDto.DefaultPharmacy = True Then
            If txtPharm.Value = "" Then
                RunScript("ShowError('Warning','Request to pharmacy cannot be empty');", True)
                Exit Sub
            Else
                Disp_MedItemWise()
            End If
        Else
            Disp_MedItemWise()
        End If
    End Sub

    ''' <summary>
    ''' Binding an empty DataTable removes all rows from RptrMedlist. Page_Load and a successful
    ''' save use this to clear the grid.
    ''' </summary>
    Private Sub LoadGrid()
        Dim Dt_orddtls As New DataTable
        RptrMedlist.DataSource = Dt_orddtls
        RptrMedlist.DataBind()
    End Sub

#Region "Load Refunded List"
    ''' <summary>
    ''' Lists earlier refund requests, grouped under a header row for each request date. A header
    ''' row is written whenever MRD_DATE differs from the previous row. Groups are contiguous only
    ''' if rows arrive ordered by that date; a date that reappears later starts a new group. When
    ''' rows exist, it switches the page to the list view and sets ViewButton to "Back".
    ''' </summary>
    Private Sub Load_RefundedList()
        Dim _NSMedRefundBLL As New Cylaza.Mediware.CAS.Domain.NSMedRefundReqBLL
        Dim _RefunList As New DataTable
        ' earlierdt starts at the default date, so the first row opens a group unless its MRD_DATE
        ' equals that default.
        Dim earlierdt As Date
        Dim reccnt As Integer
        Dim headno As String = ""
        Dim objGen As New GenFunction
        Try
            If hdnIpNo.Value = "" Then
                Dim PtVisitdt As Date
                _genFun.ConvertToDate(Request("VisitDate"), PtVisitdt, "dd/MM/yyyy")
                ' Unlike the other loaders, this one takes the IP number from Request("IPno") and
                ' not from hdnIpNo. hdnIpNo only selects the branch.
                _RefunList = _NSMedRefundBLL.LoadRefundList(Request("IPno"), hdnPtNo.Value, PtVisitdt)
            Else
                _RefunList = _NSMedRefundBLL.LoadRefundList(Request("IPno"), "", Date.MinValue)
            End If

            ' With no rows, nothing on the page changes and no message is shown. ViewButton keeps
            ' its text, so the next click tries again.
            If _RefunList.Rows.Count > 0 Then
                headno = "<table id='RefundList' class='CommonTable dataTable' border='0' style='width:100%;border-spacing:initial;padding:12px 0px;margin-top:-12px;'>"
                headno += "<thead>"
                headno += "<tr>"
                headno += "<th style='white-space:initial'>Sl#</th>"
                headno += "<th style='white-space:initial'>Medicine</th>"
                headno += "<th style='white-space:initial;width:15%;text-align:right;padding-right:25px'>MRP</th>"
                headno += "<th style='white-space:initial'>Batch No</th>"
                headno += "<th style='white-space:initial;'>Quantity</th>"
                headno += "<th style='white-space:initial'>Loose</th>"
                headno += "<th style='white-space:initial;text-align:right;padding-right:70px;width:10% !important'>Amount</th>"
                headno += "<th style='white-space:initial'>Type</th>"
                headno += "<th style='white-space:initial;width:5%'>Entered User</th>"
                headno += "<th style='white-space:initial;width:5%'></th>"
                ' The extra print column is added only with print rights. Group rows and data rows
                ' add a matching cell so that every row has the same number of columns.
                If hdnPrintRights.Value = 1 Then
                    headno += "<th style='padding-left:6px'></th>"
                End If
                headno += " </tr>"
                headno += "</thead>"
                headno += "<tbody>"
                For Each row In _RefunList.Rows
                    If earlierdt <> row("MRD_DATE") Then
                        ' The nine hidden cells plus the colspan cell give a group row the same td
                        ' count as a data row: 10, or 11 with print rights.
                        headno += "<tr style='width:100%'>"
                        headno += "<td style='display:none'></td>"
                        headno += "<td style='display:none'></td>"
                        headno += "<td style='display:none'></td>"
                        headno += "<td style='display:none'></td>"
                        headno += "<td style='display:none'></td>"
                        headno += "<td style='display:none'></td>"
                        headno += "<td style='display:none'></td>"
                        headno += "<td style='display:none'></td>"
                        headno += "<td style='display:none'></td>"
                        headno &= "<td colspan='10' style='font-weight: bold;font-size: 12px;'>" & "Date:&nbsp;&nbsp;" & objGen.GetDateString(row("MRD_DATE"), "dd/MM/yyyy hh:mm:ss tt") & "<span style='font-weight: normal;margin-left: 5%;'>Request to Pharmacy:&nbsp;&nbsp; " & row("PHC_NAME") & "</span></td>"
                        If hdnPrintRights.Value = 1 Then
                            ' The print button of a group holds the MRQ_SLNO of the group's first
                            ' row in hidslno.
                            headno &= "<td style='padding-left:6px'><input id='hidslno' type='hidden' value='" & row("MRQ_SLNO") & "' /><div class='NewButton' style='float: left; margin-top:2px;padding:4px' id='divPrintBtn' ToolTip='Print'>" &
                            "  <img src='../img/print.png' style='padding-left:3px' height='16' alt=' Print Report ' /></div> </td> "
                        End If

                        headno += "</tr>"
                        ' The serial restarts for each group. Rows dated D1, D1, D2 are numbered
                        ' 1, 2 and 1.
                        reccnt = 0
                    End If
                    reccnt = reccnt + 1
                    headno += "<tr>"
                    headno += "<td>" & reccnt & "</td>"
                    headno &= "<td style='white-space:initial'>" & row("ITC_desc") & "</td>"
                    ' For example, an MRP of 12.5 with InveDecimal 2 is shown as 12.50.
                    headno += "<td style='white-space:initial;width:15%;text-align:right;padding-right:25px'>" & FormatNumber(row("ITN_MRP"), InveDecimal) & "</td>"
                    headno &= "<td style='white-space:initial'>" & row("ITC_BATCHNO") & "</td>"
                    headno &= "<td style='white-space:initial;padding-left:12px'>" & row("MRN_QTY") & "</td>"
                    headno &= "<td style='white-space:initial;padding-left:12px'>" & row("MRN_LOOSE") & "</td>"
                    headno += "<td style='white-space:initial;text-align:right;padding-right:70px;width:10% !important'>" & FormatNumber(row("MRN_AMOUNT"), ADecimal) & "</td>"
                    headno &= "<td style='white-space:initial'>" & row("Billtype") & "</td>"
                    headno += "<td style='white-space:initial'>" + row("UserName").ToString() + "</td>"

                    ' The cancel icon appears only when both BDN_RETQTY and BDN_RETLOS are "0";
                    ' otherwise the row shows a "Billed" label. The hidden inputs carry the six
                    ' values that CancelRefundRequest takes: Slno, Itemcode, Billno, Doctype,
                    ' Itemslno and Docno.
                    headno &= "<td style='padding-left:4px;width:5%'>" & IIf(row("BDN_RETQTY") = "0" And row("BDN_RETLOS") = "0", "<img id='btnremove' src='../Img/Clear.png' alt='' class='btnclass' title='Cancel request' />", " <label id='Billed' style='font-weight: bold; cursor: pointer; border: 1px solid; padding: 3px;'>Billed</label>") & "<input id='hidSlno' type='hidden' value='" & row("MRQ_SLNO") & "' /><input id='hidItemcode' type='hidden' value='" & row("IT_CODE") & "' /><input id='hidBillno' type='hidden' value='" & row("BMC_SLNO") & "' />" &
                    "<input id='hiddoctype' type='hidden' value='" & row("ITC_DOCTYPE") & "' /><input id='hidItemslno' type='hidden' value='" & row("ITC_SLNO") & "' /><input id='hidDocno' type='hidden' value='" & row("ITC_DOCNO") & "' /></td>"
                    If hdnPrintRights.Value = 1 Then
                        headno += "<td style='padding-left:6px'></td>"
                    End If
                    headno += "</tr>"
                    ' Updated after each row, so the next row's date is compared with this one.
                    earlierdt = row("MRD_DATE")
                Next
                headno += "</tbody>"
                headno += "</table>"
                divrefundList.InnerHtml = headno
                objGen.RunScript(Me, "$('#DivMedLst').hide();$('#divrefundList').show();$('#divFooterTools').hide();", False)
                ViewButton.Value = "Back"
                _genFun.RunScript(Me, "AdjustResolution();", False)
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Toggles between the entry view and the refund list. The list is loaded when the button does
    ''' not read "Back", or when hdnBtnvalues asks for "View Previous". hdnBtnvalues is then
    ''' cleared, so a forced reload happens only once. Otherwise the entry panels are restored and
    ''' the button text becomes "View Previous".
    ''' </summary>
    Protected Sub ViewButton_ServerClick(sender As Object, e As EventArgs) Handles ViewButton.ServerClick
        Dim objGen As New GenFunction
        If ViewButton.Value <> "Back" Or hdnBtnvalues.Value = "View Previous" Then
            _genFun.RunScript(Me, "$('#DivDate').css('display','none');", True)
            Load_RefundedList()
            hdnBtnvalues.Value = ""
        Else
            objGen.RunScript(Me, "$('#DivMedLst').show();$('#divrefundList').hide();$('#divFooterTools').show();", False)
            ViewButton.Value = "View Previous"
        End If
    End Sub
#End Region

#Region "Cancel Refund Request"
    ''' <summary>
    ''' Page method that cancels one refund line. paramData must contain Slno, Itemcode, Billno,
    ''' Doctype, Itemslno and Docno; a missing key throws, and the exception is logged as a failure.
    ''' An empty Slno returns "failure" without calling the business layer. The result is exactly
    ''' "Success" or "failure", in that letter case.
    ''' </summary>
    <System.Web.Services.WebMethod()>
    Public Shared Function CancelRefundRequest(ByVal paramData As Dictionary(Of String, String)) As String
        Dim _NSMedRefundBLL As New Cylaza.Mediware.CAS.Domain.NSMedRefundReqBLL
        Dim _genFun As New GenFunction
        Try
            If Not paramData("Slno") = "" Then
                If _NSMedRefundBLL.CancelRefundRequest(paramData("Slno"), paramData("Itemcode"), paramData("Billno"), paramData("Doctype"), paramData("Itemslno"), paramData("Docno")) Then
                    Return "Success"
                Else
                    Return "failure"
                End If
            Else
                Return "failure"
            End If
        Catch ex As Exception
            Dim objGen As New GenFunction
            objGen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            Return "failure"
        End Try
    End Function
#End Region

#Region "GetMedCount"
    ''' <summary>
    ''' Page method that returns the GivenCount and ToGiveCount for an IP number and item code, as
    ''' strings, together with RowStatus "Y". When no row is found, it returns only RowStatus "N".
    ''' There is no Try block, so a missing Ipno or ItemCode key, or a data error, reaches the
    ''' caller as an exception.
    ''' </summary>
    <System.Web.Services.WebMethod()>
    Public Shared Function GetMedCount(ByVal paramData As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim _NSMedRefundBLL As New Cylaza.Mediware.CAS.Domain.NSMedRefundReqBLL
        Dim _genFun As New GenFunction
        Dim OutputList As New Dictionary(Of String, String)
        Dim _mrdChartIssue As New Cylaza.Mediware.CAS.Domain.MRDChartIssueBLL
        Dim _patientBLL As New Cylaza.Mediware.CAS.Domain.PatientBLL
        Dim dt As New DataTable
        Dim retuType As String = ""
        Dim _dtPatientList As New DataTable
        dt = _NSMedRefundBLL.GetMedCount(paramData("Ipno"), paramData("ItemCode"))
        If dt.Rows.Count > 0 Then
            OutputList.Add("RowStatus", "Y")
            OutputList.Add("Given", dt.Rows(0)("GivenCount").ToString())
            OutputList.Add("ToGive", dt.Rows(0)("ToGiveCount").ToString())
        Else
            OutputList.Add("RowStatus", "N")
        End If
        Return OutputList
    End Function
#End Region

#Region "Function Get Report Rights"
    ''' <summary>
    ''' Hides divTools1, resets the print right to 0 and then scans the user's NS menu rows. A row
    ''' with CMENU_UNIQUEID MEDICINEREFUNDPRINT sets hdnPrintRights to 1 and registers
    ''' ShowDialogforprint. The function returns True when the scan completes and False after a
    ''' logged exception.
    ''' </summary>
    Private Function LoadSpecificRights() As Boolean
        Dim _MenuBll As New Cylaza.Mediware.CAS.Domain.MenuBLL
        Dim dtReportData As New DataTable
        Dim _genFun As New GenFunction
        Try
            RunScript("$('#divTools1').css('display', 'none');", True)
            hdnPrintRights.Value = 0
            dtReportData = _MenuBll.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "NS", "S", "")
            If dtReportData.Rows.Count > 0 Then
                Dim DR As DataRow
                For Each DR In dtReportData.Select()
                    ' IIf turns a null CMENU_UNIQUEID into "" before the comparison, so null menu
                    ' rows never match.
                    If IIf(IsDBNull(DR("CMENU_UNIQUEID")), "", DR("CMENU_UNIQUEID")) = "MEDICINEREFUNDPRINT" Then
                        _genFun.RunScript(Me, "ShowDialogforprint();", False)
                        hdnPrintRights.Value = 1
                    End If
                Next
            End If
            Return True
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            Return False
        End Try
    End Function
#End Region

End Class
