''' <summary>The page's jobs and the rules they rest on, through the page as served over HTTP.</summary>
Public Class PageTests
    Private Shared Function Found(ByVal html As String, ByVal pattern As String) As Integer
        ' Singleline lets . cross line breaks, so a pattern such as .{0,200} can span the markup
        ' of a table row.
        Return Regex.Matches(html, pattern, RegexOptions.Singleline).Count
    End Function

    ''' <summary>Enters a quantity on each line of the medicine list ("" leaves the line out) with its amount at MRP 10, then saves.</summary>
    Private Shared Function Save(ByVal page As Browser, ByVal ParamArray strips() As Integer) As String
        ' names(i) and amounts(i) key page.Fields, so list row i takes strips(i) and an amount of
        ' strips(i) times 10, e.g. strips 1 and 2 give 10.00 and 20.00 with a grand total of
        ' 30.00.
        Dim names As List(Of String) = page.Lines("txtqty"), amounts As List(Of String) = page.Lines("txtamnt")
        For i As Integer = 0 To strips.Length - 1
            page.Fields(names(i)) = CStr(strips(i))
            page.Fields(amounts(i)) = (strips(i) * 10).ToString("0.00")
        Next
        Return page.PostBack("btSave", "txtgtot", (strips.Sum() * 10).ToString("0.00"))
    End Function

    ''' <summary>Opens the page for the ward's admission with a saved request for 1 strip of MedA and 2 of MedB on BillA.</summary>
    Private Shared Function OpenWithSavedRequest(ByVal w As Ward) As Browser
        Dim page As Browser = w.Open()
        ' BillA's lines are loaded, then requested as 1 and 2 strips in the order they are listed.
        page.PostBack("btnMedDtl", "hdnBillNo", CStr(w.BillA))
        Save(page, 1, 2)
        Return page
    End Function

    Private Shared Function Values(ByVal page As Browser, ByVal field As String) As String()
        ' The field's value on each list row, in list order.
        Return page.Lines(field).Select(Function(name) page.Fields(name)).ToArray()
    End Function

    <Fact>
    Public Sub Open_ShowsThePatientTodayAndTheDefaultPharmacy()
        Dim w As New Ward()
        ' The name holds < and > to show that the page encodes them.
        Ward.Sql("UPDATE PATIENT SET PATIENTNAME = 'Baby <Twin 1> ' || PT_NO WHERE PT_NO = @p0", w.Pt)
        Dim page As Browser = w.Open()
        Assert.Contains("Baby &lt;Twin 1&gt; " & w.Pt & ",    <span>F/30Y 2M", page.Html)
        Assert.Contains(">" & w.Ip & "</div>", page.Html)
        ' The pharmacy name and outlet code come filled in before any pick.
        Assert.Equal("Pharmacy A " & w.Id, page.Fields("txtPharm"))
        Assert.Equal(w.PhA, page.Fields("hdnPhOuCode"))
        Assert.Matches("name=""txtReqby""[^>]*value=""Nurse " & w.User & """ disabled=""disabled""", page.Html)
        ' Today's date reaches the page script as dd/MM/yyyy in the invariant culture.
        Assert.Contains("var Today = '" & Date.Today.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture) & "'", page.Html)
        Assert.Contains(".toFixed(2)", page.Html)
        Assert.Empty(page.Lines("txtqty"))
    End Sub

    <Fact>
    Public Sub Bills_ListsTheBillsOfTheAdmissionToTick()
        Dim w As New Ward()
        Dim html As String = w.Open().PostBack("btnBill")
        ' Each bill row pairs its pharmacy name with a checkbox and a hidden field holding its
        ' BMC_SLNO.
        Assert.Equal(1, Found(html, "Pharmacy A " & w.Id & "</td>.{0,200}<input type='checkbox' id='ChkMark'.{0,80}id='hdnbillno' value=" & w.BillA & " "))
        Assert.Equal(1, Found(html, "Pharmacy B " & w.Id & "</td>.{0,200}<input type='checkbox' id='ChkMark'.{0,80}id='hdnbillno' value=" & w.BillB & " "))
        Assert.Contains("$('#DivMedBill').show();", html)
    End Sub

    <Fact>
    Public Sub Add_LoadsTheLinesOfTheTickedBills()
        Dim w As New Ward()
        Dim page As Browser = w.Open()
        ' BillB alone holds one MedA line.
        page.PostBack("btnMedDtl", "hdnBillNo", CStr(w.BillB), "hdnglItemcode", "")
        Assert.Equal({w.MedA}, Values(page, "hdnitcode"))
        page.PostBack("btnMedDtl", "hdnBillNo", w.BillA & "," & w.BillB)
        ' Two bills list in the BMD_DATE, BMC_SLNO, ITC_SLNO order of GetMEDDetls: BillA's MedA
        ' and MedB, then BillB's MedA.
        Assert.Equal({w.MedA, w.MedB, w.MedA}, Values(page, "hdnitcode"))
        Assert.Contains("Med B " & w.MedB, page.Html)
    End Sub

    <Fact>
    Public Sub Items_ListsTheMedicinesAndLoadsThePickedOnesLinesOfThisPatient()
        Dim w As New Ward(), other As New Ward()
        ' Another admission's MedA bill must not show: with an item and no bills, GetMEDDetls
        ' keeps to PatientBills for the page's own IpNo.
        other.Bill(other.Ip, other.PhA, "2026-12-02 10:00:00", "I", {w.MedA, "7"})
        Dim page As Browser = w.Open()
        Dim html As String = page.PostBack("btnItem")
        Assert.Contains("GetMedItenwiseBill('" & w.Ip & "','" & w.MedA & "')", html)
        Assert.Contains("id='hdnitcode' value=" & w.MedB & " ", html)
        page.PostBack("btnMedDtl", "hdnBillNo", "", "hdnglItemcode", w.MedA)
        ' The open quantities 3 and 1 are this patient's two MedA lines; the other ward's 7 is
        ' left out.
        Assert.Equal({"3", "1"}, Values(page, "hdnAqty"))
    End Sub

    <Fact>
    Public Sub Save_StoresTheRequestWithItsLinesAndClearsTheList()
        Dim w As New Ward()
        Dim page As Browser = w.Open()
        page.PostBack("btnMedDtl", "hdnBillNo", CStr(w.BillA), "hdnpattype", "I")
        ' The apostrophe checks that the remarks are stored as typed once SaveMedRefundReq undoes
        ' the doubled quotes.
        page.Fields("txtRemarks") = "Patient's own stock"
        ' Only the 2 strips of MedA, 20.00, are entered; the 0 line must not be stored, which the
        ' count of 1 checks.
        Dim html As String = Save(page, 2, 0)
        Assert.Contains("ShowError('Info','Data Saved')", html)
        Assert.Empty(page.Lines("txtqty"))
        Dim saved As String = "SELECT m.PH_CODE || '|' || m.US_CODE || '|' || m.REQBY || '|' || m.PATTYPE || '|' || m.NETAMT || '|' || r.IT_CODE || '|' || r.MRN_QTY || '|' || r.MRN_AMOUNT || '|' || m.REMARKS" &
            " FROM MEDREFUNDREQ m JOIN MEDREFUNDREQDTL r ON r.MRQ_SLNO = m.MRQ_SLNO WHERE m.IPNO = @p0"
        ' NETAMT and MRN_AMOUNT are both 20, from the amounts Save entered.
        Assert.Equal(w.PhA & "|" & w.User & "|Nurse " & w.User & "|I|20|" & w.MedA & "|2|20|Patient's own stock", Ward.Sql(saved, w.Ip))
        Assert.Equal(1L, Ward.Sql("SELECT COUNT(*) FROM (" & saved & ")", w.Ip))
    End Sub

    <Fact>
    Public Sub ViewPrevious_ListsTheRequestsWithTheirUserAndWhatThePharmacyTookBack_AndBackReturns()
        Dim w As New Ward()
        Dim page As Browser = OpenWithSavedRequest(w)
        ' A nonzero BDN_RETQTY marks MedB as taken back, so CancelRefundRequest's BDN_RETQTY = 0
        ' condition keeps it.
        Ward.Sql("UPDATE MEDREFUNDREQDTL SET BDN_RETQTY = 2 WHERE IT_CODE = @p0", w.MedB)
        Dim html As String = page.PostBack("ViewButton")
        Assert.Contains("Request to Pharmacy:&nbsp;&nbsp; Pharmacy A " & w.Id, html)
        ' Both lines of the one request show the user name; LoadRefundList falls back to US_CODE
        ' only where USERS has no name.
        Assert.Equal(2, Found(html, "<td style='white-space:initial'>Nurse " & w.User & "</td>"))
        ' MedA, not taken back, has a remove button; MedB is shown as billed.
        Assert.Equal(1, Found(html, "Med A " & w.MedA & ".{0,900}id='btnremove'.{0,600}Med B " & w.MedB & ".{0,900}>Billed</label>"))
        ' While the list is shown the button reads Back, and pressing it again shows the medicine
        ' list.
        Assert.Equal("Back", Regex.Match(html, "name=""ViewButton""[^>]*value=""(\w+)""").Groups(1).Value)
        html = page.PostBack("ViewButton")
        Assert.Contains("$('#DivMedLst').show();$('#divrefundList').hide();", html)
    End Sub

    <Fact>
    Public Sub Cancel_TakesTheLineOutOfTheList_ButNotALineThePharmacyTookBack()
        Dim w As New Ward()
        Dim page As Browser = OpenWithSavedRequest(w)
        Ward.Sql("UPDATE MEDREFUNDREQDTL SET BDN_RETQTY = 2 WHERE IT_CODE = @p0", w.MedB)
        Dim html As String = page.PostBack("ViewButton")
        ' Slno is read from the list's hidden field; Itemslno is 1 for MedA and 2 for MedB, their
        ' line serials on BillA.
        Dim line = Function(item As String, billNo As Long) New Dictionary(Of String, String) From {
            {"Slno", Regex.Match(html, "id='hidSlno' type='hidden' value='(\d+)'").Groups(1).Value}, {"Itemcode", item}, {"Billno", CStr(billNo)},
            {"Doctype", "GRN"}, {"Itemslno", If(item = w.MedA, "1", "2")}, {"Docno", "GRN1"}}
        ' MedB was taken back, so the DELETE matches no row and the answer is failure; MedA's line
        ' is removed.
        Assert.Equal("failure", page.PageMethod("CancelRefundRequest", line(w.MedB, w.BillA)))
        Assert.Equal("Success", page.PageMethod("CancelRefundRequest", line(w.MedA, w.BillA)))
        html = page.PostBack("ViewButton", "hdnBtnvalues", "View Previous")
        Assert.DoesNotContain("Med A " & w.MedA, html)
        Assert.Contains("Med B " & w.MedB, html)
    End Sub

    <Fact>
    Public Sub GetMedCount_GivesTheGivenAndToGiveDosesOfAMedicine()
        Dim w As New Ward()
        ' One dose given and two still to give, which SUM(GIVEN = 1) and SUM(GIVEN = 0) count as 1
        ' and 2.
        Ward.Sql("INSERT INTO MEDSCHEDULE VALUES (@p0, @p1, '2026-12-04 08:00:00', 1), (@p0, @p1, '2026-12-04 20:00:00', 0), (@p0, @p1, '2026-12-05 08:00:00', 0)", w.Ip, w.MedA)
        Dim page As Browser = w.Open()
        Dim counts As Object = page.PageMethod("GetMedCount", New Dictionary(Of String, String) From {{"Ipno", w.Ip}, {"ItemCode", w.MedA}})
        Assert.Equal({"Y", "1", "2"}, {counts("RowStatus"), counts("Given"), counts("ToGive")})
        ' MedB has no schedule rows, so the GROUP BY yields no row and RowStatus is N.
        Assert.Equal("N", page.PageMethod("GetMedCount", New Dictionary(Of String, String) From {{"Ipno", w.Ip}, {"ItemCode", w.MedB}})("RowStatus"))
    End Sub

    <Fact>
    Public Sub PrintRight_GivesThePrintDialogAndButtonsToItsUsersOnly()
        Dim w As New Ward(printRight:=True)
        Dim page As Browser = w.Open()
        ' A user with the print right gets hdnPrintRights 1 and the print dialog both on opening
        ' and after a save.
        Assert.Equal("1", page.Fields("hdnPrintRights"))
        Assert.Contains("ShowDialogforprint();", page.Html)
        page.PostBack("btnMedDtl", "hdnBillNo", CStr(w.BillA))
        Assert.Contains("ShowDialogforprint();", Save(page, 1))
        Dim slno As Object = Ward.Sql("SELECT MRQ_SLNO FROM MEDREFUNDREQ WHERE IPNO = @p0", w.Ip)
        ' The list carries the saved request's MRQ_SLNO next to its print button.
        Assert.Contains("<input id='hidslno' type='hidden' value='" & slno.ToString() & "' /><div class='NewButton'", page.PostBack("ViewButton"))
        ' A second user at the same station, expected to lack the print right.
        Dim without As Browser = New Browser("NP" & w.Id, w.Ns, "IpNo=" & w.Ip & "&Pt_No=" & w.Pt & "&DoCode=DR1")
        Assert.Equal("0", without.Fields("hdnPrintRights"))
        Assert.DoesNotContain("ShowDialogforprint();", without.Html)
        ' Without the right the list still shows the request, only without the print button.
        Dim list As String = without.PostBack("ViewButton")
        Assert.Contains("Med A " & w.MedA, list)
        Assert.DoesNotContain("id='divPrintBtn'", list)
    End Sub

    <Fact>
    Public Sub OpenQuantity_FallsWithASavedRequestAndComesBackWithACancel()
        Dim w As New Ward()
        Dim page As Browser = OpenWithSavedRequest(w)
        page.PostBack("btnMedDtl", "hdnBillNo", CStr(w.BillA))
        ' MedA's 3 billed strips less 1 requested leave 2; all of MedB's strips were requested, so
        ' its line drops out of the open list.
        Assert.Equal({"2"}, Values(page, "hdnAqty"))
        Assert.Equal({"1"}, Values(page, "hdnRqty"))
        Dim slno As String = Ward.Sql("SELECT MRQ_SLNO FROM MEDREFUNDREQ WHERE IPNO = @p0", w.Ip).ToString()
        page.PageMethod("CancelRefundRequest", New Dictionary(Of String, String) From {
            {"Slno", slno}, {"Itemcode", w.MedB}, {"Billno", CStr(w.BillA)}, {"Doctype", "GRN"}, {"Itemslno", "2"}, {"Docno", "GRN1"}})
        page.PostBack("btnMedDtl", "hdnBillNo", CStr(w.BillA))
        ' Deleting MedB's request line opens its 2 strips again, so both lines list.
        Assert.Equal({"2", "2"}, Values(page, "hdnAqty"))
    End Sub

    <Fact>
    Public Sub Save_RefusesTheBillsOfADischargedInPatient()
        Dim w As New Ward()
        Dim page As Browser = w.Open()
        page.PostBack("btnMedDtl", "hdnBillNo", CStr(w.BillA))
        ' The discharge is set after the lines are loaded, so it is caught at save.
        Ward.Sql("UPDATE INPATIENT SET IPC_STATUS = 'D' WHERE IPNO = @p0", w.Ip)
        Assert.Contains("Patient discharged.", Save(page, 1))
        ' A newer admission of the same patient still leaves the old admission's bills refused;
        ' nothing is stored either time.
        Ward.Sql("INSERT INTO INPATIENT (IPNO, PT_NO, ADMITDATE) VALUES (@p0 || 'R', @p1, '2026-12-09 08:00:00')", w.Ip, w.Pt)
        Assert.Contains("Patient discharged.", Save(page, 1))
        Assert.Equal(0L, Ward.Sql("SELECT COUNT(*) FROM MEDREFUNDREQ WHERE PT_NO = @p0", w.Pt))
    End Sub

    <Fact>
    Public Sub Bills_OfAnotherPharmacyAreLockedOnlyWhereTheStationUsesItsDefault()
        Dim w As New Ward()
        Dim page As Browser = w.Open()
        Dim locked As String = "disabled='disabled' id='ChkMark' runat='server'/> <input type='hidden' id='hdnbillno' value="
        ' With pharmacy B picked, BillA of pharmacy A is locked and BillB is not.
        Dim html As String = page.PostBack("btnBill", "hdnPhOuCode", w.PhB)
        Assert.Equal({1, 0}, {Found(html, locked & w.BillA & " "), Found(html, locked & w.BillB & " ")})
        ' Once the station no longer uses its default pharmacy, no bill is locked.
        Ward.Sql("UPDATE NURSESTATION SET DEFAULTPHARMACY = 0 WHERE OU_CODE = @p0", w.Ns)
        Assert.Equal(0, Found(page.PostBack("btnBill", "hdnPhOuCode", w.PhB), "disabled='disabled' id='ChkMark'"))
    End Sub

    <Fact>
    Public Sub Bills_OfAnOutPatientAreThoseOfTheVisitDate()
        Dim w As New Ward()
        ' Out-patient bills have an empty IPNO, so PatientBills matches PT_NO and the VisitDate
        ' day: only the visit day's bill lists, not the next day's nor the admission's BillA.
        Dim visit As Long = w.Bill("", w.PhA, "2026-12-05 09:00:00", "C", {w.MedA, "1"})
        Dim later As Long = w.Bill("", w.PhA, "2026-12-06 09:00:00", "C", {w.MedA, "1"})
        Dim html As String = w.Open("IpNo=&Pt_No=" & w.Pt & "&DoCode=DR1&VisitDate=05/12/2026").PostBack("btnBill")
        Assert.Equal({1, 0, 0}, {Found(html, "id='hdnbillno' value=" & visit & " "), Found(html, "id='hdnbillno' value=" & later & " "), Found(html, "id='hdnbillno' value=" & w.BillA & " ")})
    End Sub

    <Fact>
    Public Sub Messages_ForAnEmptyPharmacyNoBillsNoDataAndNothingEntered()
        Dim w As New Ward()
        Dim page As Browser = w.Open()
        ' An empty pharmacy stops both the bill and the item lists before any query.
        Assert.Contains("ShowError('Warning','Request to pharmacy cannot be empty')", page.PostBack("btnBill", "txtPharm", ""))
        Assert.Contains("ShowError('Warning','Request to pharmacy cannot be empty')", page.PostBack("btnItem"))
        Assert.Contains("ShowError('Warning','Select a valid pharmacy')", page.PostBack("btSave"))
        ' A pharmacy name alone, with no bills and no item picked, finds no lines.
        Assert.Contains("ShowError('Warning','No data found')", page.PostBack("btnMedDtl", "txtPharm", "Pharmacy A", "hdnBillNo", "", "hdnglItemcode", ""))
        Assert.Contains("ShowError('Info','Add Medicine details')", page.PostBack("btSave"))
        ' A visit date with no bills of the patient gives the same message for bills and for
        ' items.
        Dim outPatient As Browser = w.Open("IpNo=&Pt_No=" & w.Pt & "&DoCode=DR1&VisitDate=01/01/2020")
        Assert.Contains("ShowError('Info','No bills for this patient')", outPatient.PostBack("btnBill"))
        Assert.Contains("ShowError('Info','No bills for this patient')", outPatient.PostBack("btnItem"))
    End Sub
End Class
