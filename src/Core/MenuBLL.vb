Namespace Cylaza.Mediware.CAS.Core

    Public Class MenuBLL

        ''' <summary>The rights granted to the user in the hospital and module; an empty parent means any.</summary>
        Public Function GetUserMenuData(ByVal hoCode As String, ByVal userCode As String, ByVal userName As String, ByVal moduleCode As String, ByVal menuType As String, ByVal parent As String) As DataTable
            Return GetTable("SELECT cmenu_uniqueid FROM user_menu WHERE ho_code = @ho AND usc_code = @user AND cmenu_module = @module AND cmenu_type = @type" &
                            " AND (@parent = '' OR cmenu_parent = @parent)",
                            "ho", hoCode, "user", userCode, "module", moduleCode, "type", menuType, "parent", parent)
        End Function

    End Class

End Namespace
