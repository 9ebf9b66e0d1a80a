Namespace Cylaza.Mediware.CAS.Domain
    Public Class NurseStationBLL
        ''' <summary>The nurse station's settings; an unknown station has none set.</summary>
        Public Function GetNurseParam(ByVal outletCode As String) As NurseStationDto
            Dim param As New NurseStationDto
            Dim dt As DataTable = Query("SELECT DEFAULT_OU_PHCODE, DEFAULTPHARMACY, SCHMEDREFUND FROM NURSESTATION WHERE OU_CODE = @p0", outletCode)
            ' With no row for the outlet the defaults stand: an empty pharmacy code and both
            ' switches False.
            If dt.Rows.Count > 0 Then
                param.Default_OU_PHCODE = dt.Rows(0)("DEFAULT_OU_PHCODE").ToString()
                ' Each switch is True only when stored as 1; any other number reads as False.
                param.DefaultPharmacy = CInt(dt.Rows(0)("DEFAULTPHARMACY")) = 1
                param.SchMedRefund = CInt(dt.Rows(0)("SCHMEDREFUND")) = 1
            End If
            Return param
        End Function
    End Class
End Namespace
