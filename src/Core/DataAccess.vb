Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>Connections and queries on the Care Desk database named in web.config.</summary>
    Friend Class DataAccess
        ''' <summary>
        ''' The caller owns the returned open connection and must dispose it, as
        ''' SaveNurseProcedureStatus does with Using.
        ''' </summary>
        Public Shared Function Open() As NpgsqlConnection
            Dim Con As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CareDesk").ConnectionString)
            Con.Open()
            Return Con
        End Function

        ''' <summary>
        ''' Each call opens and closes its own connection. Params is enumerated once into the
        ''' command, and the filled table outlives the connection.
        ''' </summary>
        Public Shared Function GetDataTable(ByVal Sql As String, ByVal Params As IEnumerable(Of NpgsqlParameter)) As DataTable
            Dim Dt As New DataTable
            Using Con As NpgsqlConnection = Open(), Cmd As New NpgsqlCommand(Sql, Con)
                Cmd.Parameters.AddRange(Params.ToArray())
                Using Adapter As New NpgsqlDataAdapter(Cmd)
                    Adapter.Fill(Dt)
                End Using
            End Using
            Return Dt
        End Function
    End Class
End Namespace
