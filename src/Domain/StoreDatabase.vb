Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>Opens the store database that web.config names and reads a query into a table.</summary>
    Friend Module StoreDatabase

        Function OpenConnection() As NpgsqlConnection
            Dim conn As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("PharmacyStore").ConnectionString)
            conn.Open()
            Return conn
        End Function

        ''' <summary>Runs the query with its values as the parameters @p0, @p1, ...</summary>
        Function GetTable(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Using conn As NpgsqlConnection = OpenConnection(), cmd As New NpgsqlCommand(sql, conn)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("p" & i, values(i))
                Next
                Dim dt As New DataTable
                Using da As New NpgsqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
                Return dt
            End Using
        End Function
    End Module
End Namespace
