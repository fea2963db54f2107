Imports Mono.Data.Sqlite

Namespace Cylaza.Mediware.CAS.Domain
    Public Class MenuBLL
        ''' <summary>The user's menu rights (CMENU_UNIQUEID) in a hospital for a module and menu type.</summary>
        Public Function GetUserMenuData(ByVal hoCode As String, ByVal userCode As String, ByVal userName As String,
                                        ByVal moduleCode As String, ByVal menuType As String, ByVal menuId As String) As DataTable
            ' The join on hospital and user code also requires userName to match that user's row.
            ' A right is returned only when hospital, code, name, module and menu type all agree,
            ' and a null argument compares as NULL and yields no rows.
            Return GetDataTable(
                "SELECT m.CMENU_UNIQUEID FROM USER_MENU m " &
                "JOIN APP_USER u ON u.HO_CODE = m.HO_CODE AND u.USER_CODE = m.USER_CODE " &
                "WHERE m.HO_CODE = @hoCode AND m.USER_CODE = @userCode AND u.USER_NAME = @userName " &
                "AND m.MODULE = @module AND m.MENU_TYPE = @menuType",
                New SqliteParameter("@hoCode", hoCode), New SqliteParameter("@userCode", userCode),
                New SqliteParameter("@userName", userName), New SqliteParameter("@module", moduleCode),
                New SqliteParameter("@menuType", menuType))
        End Function
    End Class
End Namespace
