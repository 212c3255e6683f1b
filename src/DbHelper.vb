Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Core

    '---Connection and commands for the business classes; values always go in as parameters @p0, @p1, ...
    Friend Class DbHelper

        ''' <summary>
        ''' Opens a connection from the "Stores" connection string. The caller owns the open
        ''' connection and must dispose it, as Fill and SaveRateEditing do with Using.
        ''' </summary>
        Friend Shared Function Open() As NpgsqlConnection
            Dim con As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("Stores").ConnectionString)
            con.Open()
            Return con
        End Function

        Friend Shared Function NewCommand(ByVal con As NpgsqlConnection, ByVal sql As String, ByVal ParamArray values() As Object) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sql, con)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
            Next
            Return cmd
        End Function

        ''' <summary>
        ''' Opens its own connection, fills a new table, and disposes both the adapter and the
        ''' connection before returning. The table comes back detached from the database.
        ''' </summary>
        Friend Shared Function Fill(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Dim dt As New DataTable
            Using con As NpgsqlConnection = Open(), da As New NpgsqlDataAdapter(NewCommand(con, sql, values))
                da.Fill(dt)
            End Using
            Return dt
        End Function

    End Class

End Namespace
