Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Core
    ' The business classes' way to the database: the connection string "ChartIssue" of the config file,
    ' values as parameters @p0, @p1, ... in the order given.
    Friend Module Db
        ''' <summary>
        ''' Opens a new connection from the ChartIssue connection string; the caller owns it and
        ''' must dispose it, as GetTable and SaveChartIssue do with Using.
        ''' </summary>
        Friend Function Connect() As NpgsqlConnection
            Dim conn As NpgsqlConnection = New NpgsqlConnection(ConfigurationManager.ConnectionStrings("ChartIssue").ConnectionString)
            conn.Open()
            Return conn
        End Function

        Friend Function NewCommand(ByVal conn As NpgsqlConnection, ByVal sql As String, ByVal values() As Object) As NpgsqlCommand
            Dim cmd As NpgsqlCommand = New NpgsqlCommand(sql, conn)
            ' An empty array, as GetTable passes when no values are given, adds no parameters.
            For i As Integer = 0 To values.Length - 1
                ' Names follow array position, not place in the SQL: {a, Nothing} gives @p0 = a
                ' and @p1 = NULL, since Nothing becomes DBNull.Value.
                cmd.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
            Next
            Return cmd
        End Function

        Friend Function GetTable(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Dim dt As DataTable = New DataTable()
            Using conn As NpgsqlConnection = Connect()
                Using da As NpgsqlDataAdapter = New NpgsqlDataAdapter(NewCommand(conn, sql, values))
                    da.Fill(dt)
                End Using
            End Using
            Return dt
        End Function
    End Module
End Namespace
