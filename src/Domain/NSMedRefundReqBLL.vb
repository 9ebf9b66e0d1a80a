Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>The nurse station's requests to a pharmacy to take back medicines billed to a patient.</summary>
    Public Class NSMedRefundReqBLL
        Private Const BillType As String = "CASE b.BMC_CACR WHEN 'I' THEN 'IP Credit' ELSE 'Cash' END AS Billtype"

        ''' <summary>The bill lines with what was billed, what is requested back and what is still open for refund.</summary>
        Private Const BillLines As String = "SELECT b.BMD_DATE, " & BillType & ", b.BMC_CACR AS Bmc_Cacr, it.MCC_ALIAS, it.ITC_DESC AS itc_Desc, d.*," &
            " IFNULL(r.ReqQty, 0) AS ReqQty, IFNULL(r.ReqLoose, 0) AS ReqLoose, d.BDN_QTY - IFNULL(r.ReqQty, 0) AS Avaqty, d.BDN_LOOSE - IFNULL(r.ReqLoose, 0) AS Avaloose" &
            " FROM BILL b JOIN BILLDETAIL d ON d.BMC_SLNO = b.BMC_SLNO LEFT JOIN ITEM it ON it.IT_CODE = d.IT_CODE" &
            " LEFT JOIN (SELECT BMC_SLNO, ITC_SLNO, SUM(MRN_QTY) AS ReqQty, SUM(MRN_LOOSE) AS ReqLoose FROM MEDREFUNDREQDTL GROUP BY BMC_SLNO, ITC_SLNO) r" &
            " ON r.BMC_SLNO = d.BMC_SLNO AND r.ITC_SLNO = d.ITC_SLNO"

        ''' <summary>The pharmacies, by code and by outlet code; "" takes any.</summary>
        Public Function GetPharmacy(ByVal phCode As String, ByVal ouCode As String) As DataTable
            Return Query("SELECT PH_CODE, OU_CODE AS ou_code, PHC_NAME FROM PHARMACY WHERE (@p0 = '' OR PH_CODE = @p0) AND (@p1 = '' OR OU_CODE = @p1) ORDER BY PHC_NAME", phCode, ouCode)
        End Function

        ''' <summary>The pharmacy bills of the admission, or with no admission, of the patient's visit.</summary>
        Public Function GetMEDBills(ByVal ipNo As String, ByVal ptNo As String, ByVal visitDate As Date) As DataTable
            Return Query("SELECT b.BMC_SLNO, b.BM_NO AS bm_no, b.BMD_DATE AS bmd_date, b.BMC_CACR, " & BillType & ", ph.PHC_NAME, b.OU_CODE AS ou_code" &
                " FROM BILL b LEFT JOIN PHARMACY ph ON ph.OU_CODE = b.OU_CODE WHERE " & PatientBills & " ORDER BY b.BMD_DATE, b.BMC_SLNO", ipNo, ptNo, Day(visitDate))
        End Function

        ''' <summary>The medicines billed to the admission, or with no admission, in the patient's visit.</summary>
        Public Function GetItemWiseList(ByVal ipNo As String, ByVal ptNo As String, ByVal visitDate As Date) As DataTable
            Return Query("SELECT DISTINCT d.IT_CODE, it.ITC_DESC FROM BILL b JOIN BILLDETAIL d ON d.BMC_SLNO = b.BMC_SLNO LEFT JOIN ITEM it ON it.IT_CODE = d.IT_CODE" &
                " WHERE " & PatientBills & " ORDER BY it.ITC_DESC", ipNo, ptNo, Day(visitDate))
        End Function

        ''' <summary>
        ''' The lines still open for refund of the bills given (BMC_SLNO, comma separated), of the item where one is
        ''' given. With an item and no bills, the item's lines on all bills of the patient the page is open for.
        ''' </summary>
        Public Function GetMEDDetls(ByVal billNos As String, ByVal itemCode As String) As DataTable
            Dim request As HttpRequest = HttpContext.Current.Request
            Dim visitDate As Date
            Call New GenFunction().ConvertToDate(request("VisitDate"), visitDate, "dd/MM/yyyy")
            Return Query(BillLines & " WHERE (instr(',' || @p3 || ',', ',' || b.BMC_SLNO || ',') > 0 OR (@p3 = '' AND @p4 <> '' AND " & PatientBills & "))" &
                " AND (@p4 = '' OR d.IT_CODE = @p4) AND (Avaqty > 0 OR Avaloose > 0) ORDER BY b.BMD_DATE, b.BMC_SLNO, d.ITC_SLNO",
                request("IpNo"), request("Pt_No"), Day(visitDate), billNos.Replace(" ", ""), itemCode)
        End Function

        ''' <summary>Saves the request and its lines as one. The page hands the remarks with their quotes doubled for SQL text; they are stored as typed.</summary>
        Public Function SaveMedRefundReq(ByVal req As NSMedRefundReqMastDto, ByVal hoCode As String) As Boolean
            Using con As SqliteConnection = Open(), tran As SqliteTransaction = con.BeginTransaction()
                Using cmd As SqliteCommand = Command(con, "INSERT INTO MEDREFUNDREQ (MRD_DATE, HO_CODE, IPNO, PT_NO, DO_CODE, US_CODE, OU_CODE, PH_CODE, REQBY, NETAMT, PATTYPE, BD_CODE, REMARKS)" &
                    " VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12); SELECT last_insert_rowid();",
                    {DateTime.Now, hoCode, req.IPNO, req.PT_NO, req.DO_CODE, req.US_CODE, req.OU_CODE, req.PH_CODE, req.ReqBy, req.NETAMT, req.Pattype, req.BD_CODE, req.Remarks.Replace("''", "'")})
                    Dim slno As Object = cmd.ExecuteScalar()
                    For Each line As NSMedRefundReqDto In req.NsMedReqList
                        Command(con, "INSERT INTO MEDREFUNDREQDTL (MRQ_SLNO, BMC_SLNO, ITC_SLNO, IT_CODE, ITC_DOCNO, ITC_DOCTYPE, ITD_DOCDT, ITC_BATCHNO, ITD_EXPDATE, ITN_MRP, ITC_MRPTYPE," &
                            " ITN_STRIP, ITN_PACK, ITN_PRATE, ITC_PURTYPE, TX_CODE, TXN_SALPER, MRN_QTY, MRN_LOOSE, MRN_AMOUNT, AVBQTY, AVBLSE, OU_CODE, DO_CODE)" &
                            " VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, @p16, @p17, @p18, @p19, @p20, @p21, @p22, @p23)",
                            {slno, line.BMC_SLNO, line.ITC_SLNO, line.IT_CODE, line.DOCNO, line.DOCTYPE, line.DOCDT, line.BATCHNO, line.EXPDATE, line.MRP, line.MTYPE,
                             line.STRIP, line.PACK, line.PRATE, line.PTYPE, line.TX_CODE, line.SALEPER, line.ReqQty, line.ReqLse, line.MRNAMT, line.AVBQTY, line.AVBLSE, line.OU_CODE, line.DO_CODE}).ExecuteNonQuery()
                    Next
                End Using
                tran.Commit()
            End Using
            Return True
        End Function

        ''' <summary>The requested lines of the admission, or with no admission, of the patient's visit; the newest request first.</summary>
        Public Function LoadRefundList(ByVal ipNo As String, ByVal ptNo As String, ByVal visitDate As Date) As DataTable
            Return Query("SELECT m.MRQ_SLNO, m.MRD_DATE, ph.PHC_NAME, it.ITC_DESC AS ITC_desc, r.ITN_MRP, r.ITC_BATCHNO, r.MRN_QTY, r.MRN_LOOSE, r.MRN_AMOUNT, " & BillType & "," &
                " IFNULL(u.USERNAME, m.US_CODE) AS UserName, r.BDN_RETQTY, r.BDN_RETLOS, r.IT_CODE, r.BMC_SLNO, r.ITC_DOCTYPE, r.ITC_SLNO, r.ITC_DOCNO" &
                " FROM MEDREFUNDREQ m JOIN MEDREFUNDREQDTL r ON r.MRQ_SLNO = m.MRQ_SLNO JOIN BILL b ON b.BMC_SLNO = r.BMC_SLNO LEFT JOIN ITEM it ON it.IT_CODE = r.IT_CODE" &
                " LEFT JOIN PHARMACY ph ON ph.OU_CODE = m.PH_CODE LEFT JOIN USERS u ON u.US_CODE = m.US_CODE" &
                " WHERE " & PatientBills & " ORDER BY m.MRD_DATE DESC, m.MRQ_SLNO DESC, r.rowid", ipNo, ptNo, Day(visitDate))
        End Function

        ''' <summary>Takes a requested line out of its request, which opens its quantity again; a line the pharmacy has taken back stays.</summary>
        Public Function CancelRefundRequest(ByVal slno As String, ByVal itemCode As String, ByVal billNo As String, ByVal docType As String, ByVal itemSlno As String, ByVal docNo As String) As Boolean
            Return Execute("DELETE FROM MEDREFUNDREQDTL WHERE MRQ_SLNO = @p0 AND IT_CODE = @p1 AND BMC_SLNO = @p2 AND IFNULL(ITC_DOCTYPE, '') = @p3 AND ITC_SLNO = @p4" &
                " AND IFNULL(ITC_DOCNO, '') = @p5 AND BDN_RETQTY = 0 AND BDN_RETLOS = 0", slno, itemCode, billNo, docType, itemSlno, docNo) > 0
        End Function

        ''' <summary>How many scheduled doses of the medicine the admitted patient was given, and how many are still to give.</summary>
        Public Function GetMedCount(ByVal ipNo As String, ByVal itemCode As String) As DataTable
            Return Query("SELECT SUM(GIVEN = 1) AS GivenCount, SUM(GIVEN = 0) AS ToGiveCount FROM MEDSCHEDULE WHERE IPNO = @p0 AND IT_CODE = @p1 GROUP BY IPNO, IT_CODE", ipNo, itemCode)
        End Function
    End Class
End Namespace
