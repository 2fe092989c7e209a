Namespace Cylaza.Mediware.CAS.Core

    Public Class LabResultBLL

        ''' <summary>
        ''' The procedure groups (PG_CODE, PGC_DESC) the user may use in the module.
        ''' </summary>
        Public Function GetProcedureGroups(ByVal ModuleCode As String, ByVal UserCode As String) As DataTable
            Return Database.Query("SELECT g.pg_code, g.pgc_desc FROM user_procedure_group u JOIN procedure_group g ON g.pg_code = u.pg_code" &
                " WHERE u.module_code = @module AND u.us_code = @user ORDER BY g.pgc_desc", "module", ModuleCode, "user", UserCode)
        End Function

    End Class

End Namespace
