Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>A nurse station's settings.</summary>
    Public Class NurseStationDto
        ''' <summary>Outlet code of the pharmacy the station requests from, or "".</summary>
        Public Property Default_OU_PHCODE As String = ""
        ''' <summary>Whether the station refunds medicines still scheduled for the patient.</summary>
        Public Property SchMedRefund As Boolean
        ''' <summary>Whether the station works with its default pharmacy.</summary>
        Public Property DefaultPharmacy As Boolean
    End Class
End Namespace
