' Stand-in for Microsoft SQL Server for the TELROVAN control's tests and demo: entry point (database setup, TCP listener).
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports Microsoft.Data.Sqlite

''' <summary>
''' SqlServerStandIn &lt;port&gt; &lt;databaseFile&gt; [sqlFile ...]
''' Listens on 127.0.0.1:port for SQL Server clients (TDS 7.4) and runs what they send on the
''' SQLite file databaseFile. A missing databaseFile is created (WAL mode) from the sqlFiles.
''' </summary>
Module Program

    Function Main(args As String()) As Integer
        Dim port As Integer
        If args.Length < 2 OrElse Not Integer.TryParse(args(0), port) Then
            Console.Error.WriteLine("usage: SqlServerStandIn <port> <databaseFile> [sqlFile ...]")
            Return 2
        End If
        Dim dbFile As String = Path.GetFullPath(args(1))
        Dim connectionString As String = New SqliteConnectionStringBuilder With {
            .DataSource = dbFile, .Mode = SqliteOpenMode.ReadWriteCreate, .Pooling = False}.ToString()

        If Not File.Exists(dbFile) Then
            Try
                CreateDatabase(connectionString, args.Skip(2).ToArray())
            Catch ex As Exception
                Console.Error.WriteLine("creating " & dbFile & " failed: " & ex.Message)
                For Each f As String In {dbFile, dbFile & "-wal", dbFile & "-shm"}
                    Try
                        File.Delete(f)
                    Catch
                    End Try
                Next
                Return 1
            End Try
        End If

        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1:" & port)
        Console.Out.Flush()

        Dim spid As Integer = 50
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            spid += 1
            Dim session As New TdsSession(client, connectionString, spid)
            Dim t As New Thread(AddressOf session.Run)
            t.IsBackground = True
            t.Start()
        Loop
    End Function

    ''' <summary>Creates the database file, sets WAL mode and runs the SQL files in order.</summary>
    Private Sub CreateDatabase(connectionString As String, sqlFiles As String())
        Using cn As New SqliteConnection(connectionString)
            cn.Open()
            Using cmd As SqliteCommand = cn.CreateCommand()
                cmd.CommandText = "PRAGMA journal_mode=WAL"
                cmd.ExecuteNonQuery()
            End Using
            Using tr As SqliteTransaction = cn.BeginTransaction()
                For Each sqlFile As String In sqlFiles
                    Using cmd As SqliteCommand = cn.CreateCommand()
                        cmd.Transaction = tr
                        cmd.CommandText = File.ReadAllText(sqlFile)
                        Try
                            cmd.ExecuteNonQuery()
                        Catch ex As SqliteException
                            Throw New Exception(sqlFile & ": " & ex.Message, ex)
                        End Try
                    End Using
                Next
                tr.Commit()
            End Using
        End Using
    End Sub

End Module
