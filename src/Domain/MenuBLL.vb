Namespace Cylaza.Mediware.CAS.Domain
    Public Class MenuBLL
        ''' <summary>The menus of the module and menu type given to the user in the hospital, by CMENU_UNIQUEID.</summary>
        Public Function GetUserMenuData(ByVal hoCode As String, ByVal userCode As String, ByVal userName As String, ByVal moduleCode As String, ByVal menuType As String, ByVal parentMenu As String) As DataTable
            Return Query("SELECT CMENU_UNIQUEID FROM USERMENU WHERE HO_CODE = @p0 AND US_CODE = @p1 AND MODULE = @p2 AND MENU_TYPE = @p3", hoCode, userCode, moduleCode, menuType)
        End Function
    End Class
End Namespace
