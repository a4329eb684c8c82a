' SQL Server stand-in (stubs/): not SQL Server. It listens on 127.0.0.1:1433, speaks the part of
' TDS that System.Data.SqlClient uses for the six programs, and runs every statement on SQLite
' through Mono.Data.Sqlite.
' Usage: SqlServerStandIn.exe <folder of NAME.sql> <folder of NAME.db>
' Database NAME is built from NAME.sql on first use and kept in NAME.db, as a server keeps its data.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Mono.Data.Sqlite

Module Program

    Private schemaDir, dataDir As String
    Private ReadOnly createLock As New Object

    Sub Main(args As String())
        schemaDir = args(0)
        dataDir = args(1)
        Directory.CreateDirectory(dataDir)
        Dim listener As New TcpListener(IPAddress.Loopback, 1433)
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:1433")
        Do
            Dim session As New TdsSession(listener.AcceptTcpClient())
            Dim worker As New Thread(AddressOf session.Run)
            worker.IsBackground = True
            worker.Start()
        Loop
    End Sub

    ''' <summary>Opens database name, building it from name.sql when it has no file yet.</summary>
    Function OpenDatabase(name As String) As SqliteConnection
        Dim dbFile = Path.Combine(dataDir, name & ".db")
        SyncLock createLock
            Dim script As String = Nothing
            If Not File.Exists(dbFile) Then script = File.ReadAllText(Path.Combine(schemaDir, name & ".sql"))
            Dim cn As New SqliteConnection("Data Source=" & dbFile)
            cn.Open()
            Using cmd As New SqliteCommand("PRAGMA foreign_keys = ON; PRAGMA busy_timeout = 5000;", cn)
                cmd.ExecuteNonQuery()
                If script IsNot Nothing Then
                    ' STRICT tables refuse a value of the wrong type, as SQL Server does; they take
                    ' only base type names.
                    script = Regex.Replace(script, "\bn?varchar\s*\(\s*\d+\s*\)", "text", RegexOptions.IgnoreCase)
                    script = Regex.Replace(script, "(\bCREATE\s+TABLE\b[^;]*\))\s*;", "$1 STRICT;", RegexOptions.IgnoreCase)
                    cmd.CommandText = ToSqlite(script)
                    cmd.ExecuteNonQuery()
                End If
            End Using
            Return cn
        End SyncLock
    End Function

    ''' <summary>T-SQL's N'...' literals become plain SQLite strings.</summary>
    Function ToSqlite(sql As String) As String
        Return Regex.Replace(sql, "\bN'", "'")
    End Function

End Module
