''' <summary>
''' Runs a query on SQL Server or PostgreSQL, picked by a type string, and returns all its rows as a
''' DataTable; the shared fields hold the company database settings, which Program and the tests
''' overwrite.
''' </summary>
Public Module DBModule
    ' The company database: its type ("SQL" for SQL Server, "PGSQL" for PostgreSQL) and connection string.
    Public dsnCompType As String = "SQL"
    Public dsnCompStr As String = My.MySettings.Default.MyConnStr

    Public Function getdata(dsnType As String, dsnStr As String, sql As String) As DataTable
        Dim conn As Common.DbConnection
        Select Case dsnType
            Case "SQL" : conn = New Microsoft.Data.SqlClient.SqlConnection(dsnStr)
            Case "PGSQL" : conn = New Npgsql.NpgsqlConnection(dsnStr)
            Case Else : Throw New ArgumentException("Unknown database type: " & dsnType, "dsnType")
        End Select
        Using conn
            conn.Open()
            Using cmd = conn.CreateCommand()
                cmd.CommandText = sql
                Dim dt As New DataTable
                ' The reader is drained into the table before the Using blocks close the
                ' connection, so the returned table needs no open connection.
                dt.Load(cmd.ExecuteReader())
                Return dt
            End Using
        End Using
    End Function
End Module
