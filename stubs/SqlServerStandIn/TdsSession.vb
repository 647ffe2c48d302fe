' Stand-in for Microsoft SQL Server for the TELROVAN control's tests and demo: one client connection (TDS 7.4) on its own SQLite connection.
Imports System.Globalization
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite

''' <summary>
''' Serves one TDS client: PRELOGIN, LOGIN7, SQL batches, RPC sp_executesql, transaction
''' manager requests and attention. Each session has its own SQLite connection.
''' </summary>
Friend Class TdsSession

    ' packet types
    Private Const PktSqlBatch As Integer = &H1
    Private Const PktRpc As Integer = &H3
    Private Const PktReply As Integer = &H4
    Private Const PktAttention As Integer = &H6
    Private Const PktTransaction As Integer = &HE
    Private Const PktLogin7 As Integer = &H10
    Private Const PktPrelogin As Integer = &H12

    ' tokens
    Private Const TokDone As Integer = &HFD
    Private Const TokDoneProc As Integer = &HFE
    Private Const TokDoneInProc As Integer = &HFF

    ' DONE status bits and current commands
    Private Const DoneMore As Integer = &H1
    Private Const DoneError As Integer = &H2
    Private Const DoneCount As Integer = &H10
    Private Const DoneAttn As Integer = &H20
    Private Const CmdSelect As Integer = &HC1
    Private Const CmdInsert As Integer = &HC3

    ' column kinds of a result set
    Private Const KindUnknown As Integer = 0
    Private Const KindInt As Integer = 1
    Private Const KindReal As Integer = 2
    Private Const KindText As Integer = 3

    ' SQL_Latin1_General_CP1_CI_AS (LCID 0x0409, code page 1252)
    Private Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Private Const ServerName As String = "SqlServerStandIn"
    ' How long a statement waits for another connection's write lock (well under SqlClient's 30 s).
    Private Const BusySeconds As Integer = 5

    Private Shared ReadOnly DmlPattern As New Regex("(?i)(^|;)\s*(insert|update|delete|replace)\b")
    Private Shared ReadOnly Trace As Boolean = Environment.GetEnvironmentVariable("SQLSTANDIN_TRACE") = "1"

    Private ReadOnly _client As TcpClient
    Private ReadOnly _connectionString As String
    Private ReadOnly _spid As Integer
    Private _stream As NetworkStream
    Private _db As SqliteConnection
    Private _packetSize As Integer = 4096
    Private _transactionId As Long

    Public Sub New(client As TcpClient, connectionString As String, spid As Integer)
        _client = client
        _connectionString = connectionString
        _spid = spid
    End Sub

    Public Sub Run()
        Try
            _client.NoDelay = True
            _stream = _client.GetStream()
            _db = New SqliteConnection(_connectionString)
            _db.Open()
            Using cmd As SqliteCommand = _db.CreateCommand()
                ' SQL Server by default waits for a lock with no time limit and leaves it to the
                ' client's command timeout. Here a statement that cannot get SQLite's write lock
                ' fails after BusySeconds.
                cmd.CommandText = "PRAGMA busy_timeout=" & (BusySeconds * 1000)
                cmd.ExecuteNonQuery()
            End Using
            Do
                Dim type As Integer, status As Integer
                Dim body As Byte() = ReadMessage(type, status)
                If body Is Nothing Then Exit Do
                ' Reset-connection bit (pooled connection reused): only an open transaction is dropped.
                If (status And &H18) <> 0 AndAlso InTransaction() Then RunSql("ROLLBACK")
                Select Case type
                    Case PktPrelogin : Prelogin()
                    Case PktLogin7 : Login(body)
                    Case PktSqlBatch : SqlBatch(body)
                    Case PktRpc : Rpc(body)
                    Case PktTransaction : TransactionRequest(body)
                    ' Each request runs to its end before the next packet is read, so an attention
                    ' never stops anything here and this DONE only acknowledges it. SQL Server
                    ' cancels the request that is running.
                    Case PktAttention
                        Dim w As New TdsBuffer()
                        Done(w, TokDone, DoneAttn, 0, 0)
                        Send(w)
                    Case Else
                        ' Any other message type, such as bulk load, gets an error here, while SQL
                        ' Server accepts it.
                        SendError("TDS message type " & type & " is not supported by the stand-in", False)
                End Select
            Loop
        Catch ex As IOException
        Catch ex As SocketException
        Catch ex As Exception
            Console.Error.WriteLine("session " & _spid & ": " & ex.ToString())
        Finally
            If _db IsNot Nothing Then _db.Dispose()
            _client.Close()
        End Try
    End Sub

    ' ---------------------------------------------------------------- packets

    ''' <summary>Reads packets up to the one with the EOM bit; returns the joined payload.</summary>
    Private Function ReadMessage(ByRef type As Integer, ByRef status As Integer) As Byte()
        Dim body As New MemoryStream()
        Dim header(7) As Byte
        Dim first As Boolean = True
        Do
            If Not ReadFull(header) Then Return Nothing
            Dim length As Integer = (CInt(header(2)) << 8) Or header(3)
            If first Then
                type = header(0)
                status = header(1)
                first = False
            End If
            If length > 8 Then
                Dim payload(length - 9) As Byte
                If Not ReadFull(payload) Then Return Nothing
                body.Write(payload, 0, payload.Length)
            End If
            If (header(1) And 1) <> 0 Then Exit Do
        Loop
        Return body.ToArray()
    End Function

    Private Function ReadFull(buffer As Byte()) As Boolean
        Dim got As Integer = 0
        While got < buffer.Length
            Dim n As Integer = _stream.Read(buffer, got, buffer.Length - got)
            If n <= 0 Then Return False
            got += n
        End While
        Return True
    End Function

    ''' <summary>Sends a token stream as tabular-result packets of the negotiated size.</summary>
    Private Sub Send(w As TdsBuffer, Optional type As Integer = PktReply)
        Dim data As Byte() = w.ToArray()
        Dim room As Integer = _packetSize - 8
        Dim offset As Integer = 0
        Dim packetId As Integer = 1
        Do
            Dim n As Integer = Math.Min(room, data.Length - offset)
            Dim last As Boolean = offset + n >= data.Length
            Dim packet(n + 7) As Byte
            packet(0) = CByte(type)
            packet(1) = If(last, CByte(1), CByte(0))
            packet(2) = CByte((n + 8) >> 8)
            packet(3) = CByte((n + 8) And &HFF)
            packet(4) = CByte((_spid >> 8) And &HFF)
            packet(5) = CByte(_spid And &HFF)
            packet(6) = CByte(packetId And &HFF)
            packet(7) = 0
            Buffer.BlockCopy(data, offset, packet, 8, n)
            _stream.Write(packet, 0, packet.Length)
            offset += n
            packetId += 1
            If last Then Exit Do
        Loop
    End Sub

    ' ---------------------------------------------------------------- login

    Private Sub Prelogin()
        ' options: VERSION, ENCRYPTION (not supported), INSTOPT, THREADID (empty), MARS (off)
        Dim options As New List(Of KeyValuePair(Of Integer, Byte()))
        options.Add(New KeyValuePair(Of Integer, Byte())(0, New Byte() {15, 0, &H7, &HD0, 0, 0}))
        options.Add(New KeyValuePair(Of Integer, Byte())(1, New Byte() {2}))
        options.Add(New KeyValuePair(Of Integer, Byte())(2, New Byte() {0}))
        options.Add(New KeyValuePair(Of Integer, Byte())(3, New Byte() {}))
        options.Add(New KeyValuePair(Of Integer, Byte())(4, New Byte() {0}))
        Dim w As New TdsBuffer()
        Dim offset As Integer = options.Count * 5 + 1
        For Each o In options
            w.U8(o.Key)
            w.U8(offset >> 8) : w.U8(offset)        ' big-endian offset and length
            w.U8(o.Value.Length >> 8) : w.U8(o.Value.Length)
            offset += o.Value.Length
        Next
        w.U8(&HFF)
        For Each o In options
            w.Bytes(o.Value)
        Next
        Send(w)
    End Sub

    Private Sub Login(body As Byte())
        Dim requested As Integer = BitConverter.ToInt32(body, 8)
        Dim ibDatabase As Integer = BitConverter.ToUInt16(body, 68)
        Dim cchDatabase As Integer = BitConverter.ToUInt16(body, 70)
        ' The user name and password in LOGIN7 are never read, and the database name is only
        ' echoed back in the ENVCHANGE. SQL Server checks the login and rejects an unknown
        ' database. Here every name, valid or not, opens the one SQLite file.
        Dim database As String = If(cchDatabase > 0, Encoding.Unicode.GetString(body, ibDatabase, cchDatabase * 2), "master")
        Dim size As Integer = If(requested >= 512 AndAlso requested <= 32767, requested, 4096)

        Dim w As New TdsBuffer()
        EnvChange(w, 1, database, "master")
        EnvChange(w, 2, "us_english", "")
        ' collation: new value 5 bytes, old value empty
        w.U8(&HE3) : w.U16(1 + 1 + Collation.Length + 1)
        w.U8(7) : w.U8(Collation.Length) : w.Bytes(Collation) : w.U8(0)
        ' LOGINACK: SQL_TSQL interface, TDS 7.4, program name, version 15.0.2000
        Dim program As String = "Microsoft SQL Server"
        w.U8(&HAD) : w.U16(1 + 4 + 1 + program.Length * 2 + 4)
        w.U8(1)
        w.Bytes(New Byte() {&H74, 0, 0, &H4})
        w.BVarChar(program)
        w.Bytes(New Byte() {15, 0, &H7, &HD0})
        EnvChange(w, 4, size.ToString(CultureInfo.InvariantCulture), _packetSize.ToString(CultureInfo.InvariantCulture))
        Done(w, TokDone, 0, 0, 0)
        Send(w)
        _packetSize = size
    End Sub

    ' ---------------------------------------------------------------- requests

    ''' <summary>Position after ALL_HEADERS (its first DWORD is its total length).</summary>
    Private Shared Function SkipHeaders(body As Byte()) As Integer
        If body.Length < 4 Then Return 0
        Dim total As Integer = BitConverter.ToInt32(body, 0)
        Return If(total >= 4 AndAlso total <= body.Length, total, 0)
    End Function

    Private Sub SqlBatch(body As Byte())
        Dim start As Integer = SkipHeaders(body)
        Execute(Encoding.Unicode.GetString(body, start, body.Length - start), Nothing, False)
    End Sub

    ''' <summary>RPC: only sp_executesql (ProcID 10 or by name): statement, declarations, then named values.</summary>
    Private Sub Rpc(body As Byte())
        Dim statement As String = Nothing
        Dim parameters As New List(Of SqliteParameter)
        Try
            Dim r As New TdsReader(body, SkipHeaders(body))
            Dim nameLength As Integer = r.U16()
            Dim procName As String
            If nameLength = &HFFFF Then
                Dim procId As Integer = r.U16()
                procName = If(procId = 10, "sp_executesql", "procedure id " & procId)
            Else
                procName = r.Chars(nameLength)
            End If
            r.U16() ' option flags
            If Not String.Equals(procName, "sp_executesql", StringComparison.OrdinalIgnoreCase) AndAlso
               Not String.Equals(procName, "sys.sp_executesql", StringComparison.OrdinalIgnoreCase) Then
                ' SQL Server runs any stored procedure by RPC. This stub refuses every procedure
                ' but sp_executesql.
                Throw New NotSupportedException("RPC " & procName & " is not supported by the stand-in (only sp_executesql)")
            End If
            Dim index As Integer = 0
            While r.Remaining > 0 AndAlso r.Peek() <> &HFF AndAlso r.Peek() <> &H80
                Dim name As String = r.BVarChar()
                ' The status flags are skipped, so an output parameter is bound as input and no
                ' RETURNVALUE token is ever sent back. The declarations are dropped too, so
                ' nothing checks the values against them as SQL Server does.
                r.U8() ' status flags
                Dim value As Object = ReadValue(r)
                If index = 0 Then
                    statement = If(value Is Nothing, "", value.ToString())
                ElseIf index = 1 AndAlso name.Length = 0 Then
                    ' parameter declarations: not needed by SQLite
                Else
                    If Not name.StartsWith("@") Then name = "@" & name
                    parameters.Add(New SqliteParameter(name, If(value, DBNull.Value)))
                End If
                index += 1
            End While
        Catch ex As Exception
            SendError(ex.Message, True)
            Return
        End Try
        Execute(statement, parameters, True)
    End Sub

    ''' <summary>Reads one RPC parameter's TYPE_INFO and value; Nothing for NULL.</summary>
    Private Shared Function ReadValue(r As TdsReader) As Object
        Dim type As Integer = r.U8()
        Select Case type
            Case &H26 ' INTN
                r.U8()
                Select Case r.U8()
                    Case 0 : Return Nothing
                    Case 1 : Return CLng(r.U8())
                    Case 2 : Return CLng(BitConverter.ToInt16(r.Bytes(2), 0))
                    Case 4 : Return CLng(r.I32())
                    Case 8 : Return r.I64()
                End Select
            Case &H68 ' BITN
                r.U8()
                If r.U8() = 0 Then Return Nothing
                Return r.U8() <> 0
            Case &H6D ' FLTN
                r.U8()
                Select Case r.U8()
                    Case 0 : Return Nothing
                    Case 4 : Return CDbl(BitConverter.ToSingle(r.Bytes(4), 0))
                    Case 8 : Return BitConverter.ToDouble(r.Bytes(8), 0)
                End Select
            Case &H6A, &H6C ' DECIMALN, NUMERICN
                r.U8()
                r.U8() ' precision
                Dim scale As Integer = r.U8()
                Dim length As Integer = r.U8()
                If length = 0 Then Return Nothing
                Dim positive As Boolean = r.U8() = 1
                Dim magnitude(15) As Byte
                Buffer.BlockCopy(r.Bytes(length - 1), 0, magnitude, 0, length - 1)
                Dim d As New Decimal(BitConverter.ToInt32(magnitude, 0), BitConverter.ToInt32(magnitude, 4),
                                     BitConverter.ToInt32(magnitude, 8), Not positive, CByte(scale))
                ' DECIMAL, NUMERIC and MONEY values become Long or Double here, so a fraction such
                ' as 0.1 is bound as the nearest double. SQL Server keeps the exact decimal value.
                If d = Decimal.Truncate(d) AndAlso Math.Abs(d) < 9.0E+18D Then Return CLng(d)
                Return CDbl(d)
            Case &H6E ' MONEYN
                r.U8()
                Select Case r.U8()
                    Case 0 : Return Nothing
                    Case 4 : Return r.I32() / 10000.0
                    Case 8
                        Dim high As Long = r.I32()
                        Dim low As Long = r.U32()
                        Return ((high << 32) Or low) / 10000.0
                End Select
            Case &H6F ' DATETIMN
                r.U8()
                Select Case r.U8()
                    Case 0 : Return Nothing
                    Case 4
                        Dim days As Integer = r.U16()
                        Return New DateTime(1900, 1, 1).AddDays(days).AddMinutes(r.U16())
                    Case 8
                        Dim days As Integer = r.I32()
                        Dim ticks As Long = r.U32()
                        Return New DateTime(1900, 1, 1).AddDays(days).AddMilliseconds(Math.Round(ticks * 10.0 / 3.0))
                End Select
            Case &H28 ' DATEN
                If r.U8() = 0 Then Return Nothing
                Return New DateTime(1, 1, 1).AddDays(ReadUnsigned(r, 3))
            Case &H2A ' DATETIME2N
                Dim scale As Integer = r.U8()
                Dim length As Integer = r.U8()
                If length = 0 Then Return Nothing
                Dim time As Long = ReadUnsigned(r, length - 3)
                For i As Integer = scale To 6
                    time *= 10
                Next
                Return New DateTime(1, 1, 1).AddDays(ReadUnsigned(r, 3)).AddTicks(time)
            Case &H24 ' GUIDN
                r.U8()
                If r.U8() = 0 Then Return Nothing
                ' A GUID is bound as its text form rather than as a uniqueidentifier.
                Return New Guid(r.Bytes(16)).ToString()
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD ' NVARCHAR, NCHAR, VARCHAR, CHAR, VARBINARY, BINARY
                Dim maxLength As Integer = r.U16()
                If type <> &HA5 AndAlso type <> &HAD Then r.Bytes(5) ' collation
                Dim data As Byte()
                If maxLength = &HFFFF Then
                    data = r.Plp()
                Else
                    Dim length As Integer = r.U16()
                    data = If(length = &HFFFF, Nothing, r.Bytes(length))
                End If
                Return Decode(type, data)
            Case &H63, &H23, &H22 ' NTEXT, TEXT, IMAGE
                r.I32()
                If type <> &H22 Then r.Bytes(5) ' collation
                Dim length As Integer = r.I32()
                Return Decode(type, If(length = -1, Nothing, r.Bytes(length)))
        End Select
        Throw New NotSupportedException("parameter type 0x" & type.ToString("X2") & " is not supported by the stand-in")
    End Function

    Private Shared Function ReadUnsigned(r As TdsReader, n As Integer) As Long
        Dim v As Long = 0
        Dim b As Byte() = r.Bytes(n)
        For i As Integer = n - 1 To 0 Step -1
            v = (v << 8) Or b(i)
        Next
        Return v
    End Function

    Private Shared Function Decode(type As Integer, data As Byte()) As Object
        If data Is Nothing Then Return Nothing
        Select Case type
            Case &HE7, &HEF, &H63 : Return Encoding.Unicode.GetString(data)
            ' VARCHAR, CHAR and TEXT bytes are decoded as Latin-1, whatever collation the client
            ' sent. SQL Server uses the collation's code page, and code page 1252 differs from
            ' Latin-1 in bytes 0x80 to 0x9F.
            Case &HA7, &HAF, &H23 : Return Encoding.Latin1.GetString(data)
            Case Else : Return data
        End Select
    End Function

    ''' <summary>Transaction manager request: begin, commit, rollback (and savepoints).</summary>
    Private Sub TransactionRequest(body As Byte())
        Dim w As New TdsBuffer()
        Try
            Dim r As New TdsReader(body, SkipHeaders(body))
            Dim request As Integer = r.U16()
            Select Case request
                Case 5 ' TM_BEGIN_XACT
                    ' BEGIN IMMEDIATE takes SQLite's single write lock at once. A second session's
                    ' transaction begin therefore waits up to BusySeconds and then fails, where
                    ' SQL Server locks only what each statement touches. A begin inside an open
                    ' transaction also fails in SQLite, while SQL Server nests it.
                    RunSql("BEGIN IMMEDIATE")
                    _transactionId += 1
                    TransactionEnvChange(w, 8, _transactionId, 0)
                Case 7 ' TM_COMMIT_XACT
                    If InTransaction() Then RunSql("COMMIT")
                    TransactionEnvChange(w, 9, 0, _transactionId)
                Case 8 ' TM_ROLLBACK_XACT (with a name: to a savepoint)
                    Dim name As String = If(r.Remaining > 0, r.BVarChar(), "")
                    If name.Length > 0 Then
                        RunSql("ROLLBACK TO """ & name.Replace("""", """""") & """")
                    Else
                        If InTransaction() Then RunSql("ROLLBACK")
                        TransactionEnvChange(w, 10, 0, _transactionId)
                    End If
                Case 9 ' TM_SAVE_XACT
                    Dim name As String = r.BVarChar()
                    RunSql("SAVEPOINT """ & name.Replace("""", """""") & """")
                Case Else
                    Throw New NotSupportedException("transaction request " & request & " is not supported by the stand-in")
            End Select
            Done(w, TokDone, 0, 0, 0)
            Send(w)
        Catch ex As Exception
            SendError(ex.Message, False)
        End Try
    End Sub

    ' ---------------------------------------------------------------- running SQL

    Private Function InTransaction() As Boolean
        Return SQLitePCL.raw.sqlite3_get_autocommit(_db.Handle) = 0
    End Function

    Private Sub RunSql(sql As String)
        Using cmd As SqliteCommand = _db.CreateCommand()
            cmd.CommandText = sql
            cmd.CommandTimeout = BusySeconds
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Runs a batch (or an sp_executesql statement) on SQLite and sends its results:
    ''' COLMETADATA/ROW/DONE per result set, then a DONE with the rows changed.
    ''' In an RPC the statement ends are DONEINPROC, followed by RETURNSTATUS and DONEPROC.
    ''' </summary>
    Private Sub Execute(tsql As String, parameters As List(Of SqliteParameter), isRpc As Boolean)
        Dim sql As String = TsqlMapper.ToSqlite(If(tsql, ""))
        If Trace Then Console.Error.WriteLine("[" & _spid & "] " & tsql.Trim() & If(sql <> tsql, "  =>  " & sql, ""))
        Dim w As New TdsBuffer()
        Dim statementDone As Integer = If(isRpc, TokDoneInProc, TokDone)
        Dim pending As Long = -1   ' row count of the last result set, its DONE not sent yet
        Dim changed As Long = -1
        Try
            If sql.Trim().Length > 0 Then
                Using cmd As SqliteCommand = _db.CreateCommand()
                    cmd.CommandText = sql
                    cmd.CommandTimeout = BusySeconds
                    If parameters IsNot Nothing Then
                        For Each p As SqliteParameter In parameters
                            cmd.Parameters.Add(p)
                        Next
                    End If
                    Using rd As SqliteDataReader = cmd.ExecuteReader()
                        Do
                            If rd.FieldCount > 0 Then
                                If pending >= 0 Then Done(w, statementDone, DoneCount Or DoneMore, CmdSelect, pending)
                                pending = WriteResultSet(w, rd)
                            End If
                        Loop While rd.NextResult()
                        ' Rows changed are reported once, as one total for the whole batch, and
                        ' only when the text has INSERT, UPDATE, DELETE or REPLACE at a statement
                        ' start. SQL Server sends a counted DONE after each statement.
                        If DmlPattern.IsMatch(sql) Then changed = Math.Max(0, rd.RecordsAffected)
                    End Using
                End Using
            End If
        Catch ex As Exception
            If Trace Then Console.Error.WriteLine("[" & _spid & "] error: " & ex.Message)
            SendError(ex.Message, isRpc)
            Return
        End Try

        Dim finalDone As Integer = If(isRpc, TokDoneInProc, TokDone)
        Dim more As Integer = If(isRpc, DoneMore, 0)
        If changed >= 0 Then
            If pending >= 0 Then Done(w, statementDone, DoneCount Or DoneMore, CmdSelect, pending)
            Done(w, finalDone, DoneCount Or more, CmdInsert, changed)
        ElseIf pending >= 0 Then
            Done(w, finalDone, DoneCount Or more, CmdSelect, pending)
        ElseIf Not isRpc Then
            Done(w, TokDone, 0, 0, 0)
        End If
        If isRpc Then
            ' The return status is always 0, whatever the statement did.
            w.U8(&H79) : w.U32(0) ' RETURNSTATUS 0
            Done(w, TokDoneProc, 0, 0, 0)
        End If
        Send(w)
    End Sub

    Private Shared Function KindOfDeclaredType(declared As String) As Integer
        Dim t As String = If(declared, "").ToUpperInvariant()
        If t.Length = 0 OrElse t = "BLOB" Then Return KindUnknown
        If t.Contains("INT") Then Return KindInt
        If t.Contains("REAL") OrElse t.Contains("FLOA") OrElse t.Contains("DOUB") OrElse
           t.Contains("NUMERIC") OrElse t.Contains("DECIMAL") OrElse t.Contains("MONEY") Then Return KindReal
        Return KindText
    End Function

    ''' <summary>Writes COLMETADATA and the ROWs of the reader's current result set; returns the row count.</summary>
    Private Shared Function WriteResultSet(w As TdsBuffer, rd As SqliteDataReader) As Long
        Dim n As Integer = rd.FieldCount
        Dim kinds(n - 1) As Integer
        For i As Integer = 0 To n - 1
            Dim declared As String = ""
            Try
                declared = rd.GetDataTypeName(i)
            Catch
            End Try
            kinds(i) = KindOfDeclaredType(declared)
        Next
        Dim rows As New List(Of Object())
        While rd.Read()
            Dim values(n - 1) As Object
            rd.GetValues(values)
            rows.Add(values)
        End While

        ' a value that does not fit the column's type widens the column (int -> float -> nvarchar)
        Dim longText(n - 1) As Boolean
        For i As Integer = 0 To n - 1
            For Each row As Object() In rows
                Dim v As Object = row(i)
                If TypeOf v Is DBNull Then Continue For
                If TypeOf v Is Long Then
                    If kinds(i) = KindUnknown Then kinds(i) = KindInt
                ElseIf TypeOf v Is Double Then
                    If kinds(i) = KindUnknown OrElse kinds(i) = KindInt Then kinds(i) = KindReal
                Else
                    kinds(i) = KindText
                End If
            Next
            If kinds(i) = KindUnknown Then kinds(i) = KindText
            If kinds(i) = KindText Then
                For Each row As Object() In rows
                    If TypeOf row(i) Is DBNull Then Continue For
                    Dim s As String = AsText(row(i))
                    row(i) = s
                    If s.Length > 4000 Then longText(i) = True
                Next
            End If
        Next

        ' COLMETADATA
        w.U8(&H81) : w.U16(n)
        For i As Integer = 0 To n - 1
            w.U32(0)      ' user type
            w.U16(&H1)    ' flags: nullable
            Select Case kinds(i)
                ' Every column is reported as bigint, float or nvarchar, chosen from SQLite's
                ' declared type and the values. SQL Server reports the column's own type, so a
                ' column declared DECIMAL(10,2) comes back here as float, and a datetime or bit
                ' comes back as nvarchar.
                Case KindInt : w.U8(&H26) : w.U8(8)
                Case KindReal : w.U8(&H6D) : w.U8(8)
                ' A text column is sent as nvarchar(4000) (8000 bytes), or as nvarchar(max) once
                ' any value in it is longer than 4000 characters. SQL Server sends the declared
                ' length instead.
                Case Else : w.U8(&HE7) : w.U16(If(longText(i), &HFFFF, 8000)) : w.Bytes(Collation)
            End Select
            Dim name As String = rd.GetName(i)
            If name.Length > 128 Then name = name.Substring(0, 128)
            w.BVarChar(name)
        Next

        ' ROWs
        For Each row As Object() In rows
            w.U8(&HD1)
            For i As Integer = 0 To n - 1
                Dim v As Object = row(i)
                Dim isNull As Boolean = TypeOf v Is DBNull
                Select Case kinds(i)
                    Case KindInt
                        If isNull Then w.U8(0) Else w.U8(8) : w.U64(CLng(v))
                    Case KindReal
                        If isNull Then w.U8(0) Else w.U8(8) : w.Bytes(BitConverter.GetBytes(Convert.ToDouble(v, CultureInfo.InvariantCulture)))
                    Case Else
                        Dim data As Byte() = If(isNull, Nothing, Encoding.Unicode.GetBytes(CStr(v)))
                        If longText(i) Then
                            If isNull Then
                                w.U64(-1)
                            Else
                                w.U64(data.Length)
                                If data.Length > 0 Then w.U32(data.Length) : w.Bytes(data)
                                w.U32(0)
                            End If
                        ElseIf isNull Then
                            w.U16(&HFFFF)
                        Else
                            w.U16(data.Length) : w.Bytes(data)
                        End If
                End Select
            Next
        Next
        Return rows.Count
    End Function

    Private Shared Function AsText(v As Object) As String
        If TypeOf v Is String Then Return CStr(v)
        ' A blob is sent as text such as "0x0A1B" in an nvarchar column, where SQL Server sends
        ' varbinary bytes.
        If TypeOf v Is Byte() Then Return "0x" & Convert.ToHexString(CType(v, Byte()))
        If TypeOf v Is Double Then Return CDbl(v).ToString("R", CultureInfo.InvariantCulture)
        Return Convert.ToString(v, CultureInfo.InvariantCulture)
    End Function

    ' ---------------------------------------------------------------- tokens

    Private Shared Sub Done(w As TdsBuffer, token As Integer, status As Integer, curCmd As Integer, count As Long)
        w.U8(token) : w.U16(status) : w.U16(curCmd) : w.U64(count)
    End Sub

    Private Shared Sub EnvChange(w As TdsBuffer, type As Integer, newValue As String, oldValue As String)
        w.U8(&HE3) : w.U16(1 + 1 + newValue.Length * 2 + 1 + oldValue.Length * 2)
        w.U8(type) : w.BVarChar(newValue) : w.BVarChar(oldValue)
    End Sub

    ''' <summary>ENVCHANGE begin (8), commit (9) or rollback (10) with 8-byte transaction descriptors (0 = none).</summary>
    Private Shared Sub TransactionEnvChange(w As TdsBuffer, type As Integer, newId As Long, oldId As Long)
        Dim length As Integer = 1 + 1 + If(newId <> 0, 8, 0) + 1 + If(oldId <> 0, 8, 0)
        w.U8(&HE3) : w.U16(length) : w.U8(type)
        If newId <> 0 Then w.U8(8) : w.U64(newId) Else w.U8(0)
        If oldId <> 0 Then w.U8(8) : w.U64(oldId) Else w.U8(0)
    End Sub

    ''' <summary>ERROR token (number 50000, state 1, class 16) and a DONE (or DONEPROC) with the error bit.</summary>
    Private Sub SendError(message As String, isRpc As Boolean)
        If message.Length > 4000 Then message = message.Substring(0, 4000)
        Dim w As New TdsBuffer()
        w.U8(&HAA)
        w.U16(4 + 1 + 1 + 2 + message.Length * 2 + 1 + ServerName.Length * 2 + 1 + 4)
        ' Every error has number 50000, state 1 and class 16, with SQLite's own message as the
        ' text. SQL Server sends a specific number for each error, for example 2627 for a
        ' duplicate key, and client code that tests that number sees only 50000 here.
        w.U32(50000) : w.U8(1) : w.U8(16)
        w.UsVarChar(message) : w.BVarChar(ServerName) : w.BVarChar("") : w.U32(1)
        Done(w, If(isRpc, TokDoneProc, TokDone), DoneError, 0, 0)
        Send(w)
    End Sub

End Class
