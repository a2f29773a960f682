Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Domain
    ''the database of the hospital (connection string "Hospital" in web.config); values go in as @p0, @p1, ...
    Friend Module DataAccess
        ''' <summary>
        ''' Each call opens a new connection, and the caller owns it and must dispose it.
        ''' </summary>
        Function OpenConnection() As NpgsqlConnection
            Dim connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("Hospital").ConnectionString)
            connection.Open()
            Return connection
        End Function

        Function CreateCommand(ByVal connection As NpgsqlConnection, ByVal sql As String, ByVal ParamArray values() As Object) As NpgsqlCommand
            Dim command As New NpgsqlCommand(sql, connection)
            For i As Integer = 0 To values.Length - 1
                ' Parameter names follow position, so values(0) binds @p0. Nothing becomes DBNull,
                ' which the SQL sees as NULL.
                command.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
            Next
            Return command
        End Function

        Function GetTable(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            ' Load reads every row before the Using block disposes the reader, command and
            ' connection, so the returned table holds no open connection.
            Using connection = OpenConnection(), command = CreateCommand(connection, sql, values), reader = command.ExecuteReader()
                Dim table As New DataTable
                table.Load(reader)
                Return table
            End Using
        End Function

        Function GetScalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
            Using connection = OpenConnection(), command = CreateCommand(connection, sql, values)
                ' ExecuteScalar gives the first column of the first row. It returns Nothing when
                ' there are no rows and DBNull when that value is NULL.
                Return command.ExecuteScalar()
            End Using
        End Function
    End Module
End Namespace
