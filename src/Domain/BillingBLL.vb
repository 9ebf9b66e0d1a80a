Namespace Cylaza.Mediware.CAS.Domain
    Public Class BillingBLL
        ''' <summary>The patient's current admission no, or "" where the patient is not admitted.</summary>
        Public Function GetAdmitIpNo(ByVal ptNo As String) As String
            Dim dt As DataTable = Query("SELECT IPNO FROM INPATIENT WHERE PT_NO = @p0 AND IPC_STATUS = '' ORDER BY ADMITDATE DESC LIMIT 1", ptNo)
            Return If(dt.Rows.Count > 0, dt.Rows(0)("IPNO").ToString(), "")
        End Function

        ''' <summary>The admission's discharge status in Ipc_Status: "" while admitted.</summary>
        Public Function CheckDischargeStatus(ByVal ipNo As String) As DataTable
            Return Query("SELECT IPC_STATUS AS Ipc_Status FROM INPATIENT WHERE IPNO = @p0", ipNo)
        End Function
    End Class
End Namespace
