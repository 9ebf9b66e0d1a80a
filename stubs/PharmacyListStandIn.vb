''' <summary>
''' Stand-in for the hospital system's list lookup behind its clsDictList inputs, which is not part of
''' this project. /PharmacyList.aspx answers the pharmacies that Request to Pharmacy (txtPharm) picks
''' from as JSON: PH_CODE, ou_code and PHC_NAME of each.
''' </summary>
Public Class PharmacyListStandIn
    Implements IHttpHandler

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim pharmacies As New List(Of Dictionary(Of String, Object))
        For Each row As DataRow In New Cylaza.Mediware.CAS.Domain.NSMedRefundReqBLL().GetPharmacy("", "").Rows
            pharmacies.Add(New Dictionary(Of String, Object) From {{"PH_CODE", row("PH_CODE")}, {"ou_code", row("ou_code")}, {"PHC_NAME", row("PHC_NAME")}})
        Next
        context.Response.ContentType = "application/json"
        context.Response.Write(New Script.Serialization.JavaScriptSerializer().Serialize(pharmacies))
    End Sub
End Class
