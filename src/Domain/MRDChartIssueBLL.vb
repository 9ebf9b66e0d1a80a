Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>Created by GetMedCount and not called: no member is needed.</summary>
    Public Class MRDChartIssueBLL
    End Class

    ''' <summary>Created by GetMedCount and not called: no member is needed.</summary>
    Public Class PatientBLL
    End Class
End Namespace
