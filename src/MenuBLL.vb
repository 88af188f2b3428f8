Namespace Cylaza.Mediware.CAS.Core

    Public Class MenuBLL

        ''' <summary>The user's menu rows for a module and menu type, and for one menu code when one is given.</summary>
        Public Function GetUserMenuData(ByVal hoCode As String, ByVal userCode As String, ByVal userName As String, ByVal moduleCode As String, ByVal menuType As String, ByVal menuCode As String) As DataTable
            Dim dt As DataTable = LabResultBLL.GetTable("SELECT HO_CODE, USER_CODE, MODULE, MENU_TYPE, MENU_CODE, MENU_NAME FROM USER_MENU" &
                " WHERE HO_CODE = @p0 AND USER_CODE = @p1 AND MODULE = @p2 AND MENU_TYPE = @p3 AND (@p4 = '' OR MENU_CODE = @p4) ORDER BY MENU_CODE",
                hoCode, userCode, moduleCode, menuType, If(menuCode, ""))
            dt.TableName = "UserMenu"
            Return dt
        End Function

    End Class

End Namespace
