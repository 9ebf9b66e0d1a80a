Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>A refund request: the patient, the nurse station, the pharmacy and its lines.</summary>
    Public Class NSMedRefundReqMastDto
        Public Property DO_CODE As String
        Public Property IPNO As String
        Public Property PT_NO As String
        Public Property US_CODE As String
        Public Property OU_CODE As String
        Public Property ReqBy As String
        ''' <summary>Outlet code of the pharmacy asked to take the medicines back.</summary>
        Public Property PH_CODE As String
        Public Property NETAMT As Decimal
        Public Property Pattype As String
        Public Property BD_CODE As String
        Public Property Remarks As String
        Public Property NsMedReqList As List(Of NSMedRefundReqDto)
    End Class
End Namespace
