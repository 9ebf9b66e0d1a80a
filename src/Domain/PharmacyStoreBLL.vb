Namespace Cylaza.Mediware.CAS.Domain
    Public Class PharmacyStoreBLL
        ''' <summary>The hospital's decimal places for amounts and for inventory rates.</summary>
        Public Function GetInventorySettingsForHospital() As DataTable
            Return Query("SELECT HON_DECIMAL, HON_INVENTORYDECIMAL FROM HOSPITAL LIMIT 1")
        End Function
    End Class
End Namespace
