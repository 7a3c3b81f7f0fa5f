Namespace Cylaza.Mediware.CAS.Domain

    Public Class MenuBLL

        Public Function GetModuleName(ByVal moduleCode As String) As DataTable
            Return DataAccess.GetTable("SELECT modl_name AS ""MODL_NAME"" FROM module WHERE modl_code = @p1", moduleCode)
        End Function

        ' The menus the user has rights to in the hospital, by group, then menu; menuArea "MM" keeps
        ' the left main menu's. An argument given as "" filters nothing; the user code alone names the user.
        Public Function GetUserMenuData(ByVal hoCode As Object, ByVal userCode As Object, ByVal userName As Object, ByVal moduleCode As String, ByVal menuType As String, ByVal menuArea As String) As DataTable
            Return DataAccess.GetTable("SELECT g.group_id AS ""MenuGroupId"", g.group_name AS ""MenuGroup"", m.menu_id AS ""MenuId"", m.menu_name AS ""MenuName"", m.menu_url AS ""MenuUrl""," &
                " m.report_code AS ""ReportCode"", g.modl_code AS ""Module"", m.tool_button AS ""WMC_TOOLBUTTON""" &
                " FROM menu_right r JOIN menu m ON m.menu_id = r.menu_id JOIN menu_group g ON g.group_id = m.group_id" &
                " WHERE (@p1 = '' OR r.ho_code = @p1) AND (@p2 = '' OR r.user_code = @p2) AND (@p3 = '' OR g.modl_code = @p3)" &
                " AND (@p4 = '' OR m.menu_type = @p4) AND (@p5 = '' OR m.menu_area = @p5) ORDER BY g.group_id, m.menu_id",
                hoCode, userCode, moduleCode, menuType, menuArea)
        End Function

    End Class

End Namespace
