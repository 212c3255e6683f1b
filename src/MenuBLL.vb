Namespace Cylaza.Mediware.CAS.Core

    Public Class MenuBLL

        '---The menu rights (CMENU_UNIQUEID) the user has in the module
        Public Function GetUserMenuData(ByVal hoCode As String, ByVal userCode As String, ByVal userName As String, _
                                        ByVal moduleCode As String, ByVal menuType As String, ByVal extra As String) As DataTable
            ' Filters on head office, user and module only. Each granted right is one row, so an
            ' empty table means the user has no rights in that module. In the test data, XU holds
            ' ALLOW_ALL_EDITING and XNR holds none.
            Return DbHelper.Fill("SELECT CMENU_UNIQUEID FROM USER_MENU WHERE HOC_CODE = @p0 AND USC_CODE = @p1 AND CMENU_MODULE = @p2", _
                                 hoCode, userCode, moduleCode)
        End Function

    End Class

End Namespace
