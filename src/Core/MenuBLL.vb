Namespace Cylaza.Mediware.CAS.Core

    Public Class MenuBLL

        ''' <summary>
        ''' The user's menu rights (CMENU_UNIQUEID) in the module. Mode "S" selects them; the user
        ''' name and the last argument narrow nothing.
        ''' </summary>
        Public Function GetUserMenuData(ByVal HoCode As String, ByVal UserCode As String, ByVal UserName As String, ByVal ModuleCode As String, ByVal Mode As String, ByVal MenuId As String) As DataTable
            Return Database.Query("SELECT cmenu_uniqueid FROM user_menu WHERE ho_code = @ho AND us_code = @user AND module_code = @module",
                "ho", HoCode, "user", UserCode, "module", ModuleCode)
        End Function

    End Class

End Namespace
