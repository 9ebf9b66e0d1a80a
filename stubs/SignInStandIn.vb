''' <summary>
''' Stand-in for the hospital system's sign-in, which is not part of this project. /SignIn.aspx puts
''' UserCode, UserName, OutletCode and HoCode from its query into the session, as the sign-in would,
''' then goes on to the refund page with the rest of the query (IpNo, Pt_No, DoCode, ...).
''' </summary>
Public Class SignInStandIn
    Implements IHttpHandler, SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim query As Specialized.NameValueCollection = HttpUtility.ParseQueryString(context.Request.Url.Query)
        For Each key As String In {"UserCode", "UserName", "OutletCode", "HoCode"}
            context.Session(key) = query(key)
            query.Remove(key)
        Next
        context.Response.Redirect("NS/NSMedRefundReq.aspx?" & query.ToString(), False)
    End Sub
End Class
