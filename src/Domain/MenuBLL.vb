Namespace Cylaza.Mediware.CAS.Domain

    Public Class MenuBLL

        ''' <summary>
        ''' The user's rights in the module, column CMENU_UNIQUEID. A missing module is the empty one.
        ''' The user name, menu type and parent menu are not needed to find them.
        ''' </summary>
        Public Function GetUserMenuData(ByVal hoCode As String, ByVal usCode As String, ByVal usName As String, ByVal moduleName As String, ByVal menuType As String, ByVal parentMenu As String) As DataTable
            Return Query("SELECT cmenu_uniqueid FROM user_menu WHERE mh_code = @p0 AND us_code = @p1 AND module = @p2", hoCode, usCode, If(moduleName, ""))
        End Function

    End Class

End Namespace
