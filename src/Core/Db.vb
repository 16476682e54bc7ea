Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' The hospital database, named by the connection string "CAS" in web.config. Values always go
    ''' in as parameters @p0, @p1, ... in the order given.
    ''' </summary>
    Friend Module Db

        Function Connect() As NpgsqlConnection
            Dim conn As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
            conn.Open()
            Return conn
        End Function

        Function Command(sql As String, conn As NpgsqlConnection, values As IList(Of Object)) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sql, conn)
            For i As Integer = 0 To values.Count - 1
                cmd.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
            Next
            Return cmd
        End Function

        Function Query(sql As String, ParamArray values() As Object) As DataTable
            Using conn As NpgsqlConnection = Connect(), cmd As NpgsqlCommand = Command(sql, conn, values), reader As NpgsqlDataReader = cmd.ExecuteReader()
                Dim table As New DataTable
                table.Load(reader)
                Return table
            End Using
        End Function

    End Module

End Namespace
