Imports Npgsql

Namespace Cylaza.Mediware.CAS.Domain

    ' Runs the Domain layer's SQL on the database of web.config's CareDesk connection string.
    Friend Class DataAccess

        ' The values stand for @p1, @p2, ... in the SQL; Nothing for NULL.
        Public Shared Function GetTable(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Using conn As New NpgsqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("CareDesk").ConnectionString)
                Dim cmd As New NpgsqlCommand(sql, conn)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("p" & (i + 1), If(values(i), DBNull.Value))
                Next
                Dim dt As New DataTable
                Dim adapter As New NpgsqlDataAdapter(cmd)
                adapter.Fill(dt)
                Return dt
            End Using
        End Function

    End Class

End Namespace
