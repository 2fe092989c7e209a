Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' Opens connections to the PostgreSQL database named by the RadiologyDb connection string
    ''' and runs parameterised queries on it.
    ''' </summary>
    Friend Module Database

        Friend Function Connect() As NpgsqlConnection
            Dim connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("RadiologyDb").ConnectionString)
            connection.Open()
            Return connection
        End Function

        ''' <summary>
        ''' Runs the query with the parameters given as name, value pairs; Nothing is sent as NULL.
        ''' </summary>
        Friend Function Query(ByVal sql As String, ByVal ParamArray nameValues As Object()) As DataTable
            Using connection As NpgsqlConnection = Connect(), command As New NpgsqlCommand(sql, connection)
                For i As Integer = 0 To nameValues.Length - 1 Step 2
                    command.Parameters.AddWithValue(CStr(nameValues(i)), If(nameValues(i + 1), DBNull.Value))
                Next
                Dim table As New DataTable
                Using adapter As New NpgsqlDataAdapter(command)
                    adapter.Fill(table)
                End Using
                Return table
            End Using
        End Function

    End Module

End Namespace
