' Part of the SQL Server stand-in (TDS wire layer): the TCP listener and the per-connection protocol
' handler. PRELOGIN (no encryption), LOGIN7 (SQL or Windows sign-in), SQLBatch, RPC, transaction-manager
' requests, ATTENTION and the RESETCONNECTION bit, turned into ISqlSession calls; results go back as tokens.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Public Class TdsServer
    Private ReadOnly _engine As ISqlEngine
    Private ReadOnly _ep As IPEndPoint
    Private _spid As Integer = 50
    Public Shared TraceOn As Boolean

    Public Sub New(engine As ISqlEngine, ep As IPEndPoint)
        _engine = engine
        _ep = ep
    End Sub

    ' Accepts connections forever, one thread each.
    Public Sub Run()
        Dim l As New TcpListener(_ep)
        l.Start()
        Console.WriteLine("SQL Server stand-in listening on " & _ep.ToString())
        Do
            Dim c = l.AcceptTcpClient()
            c.NoDelay = True
            ' SPIDs rise from 51 and are never reused, while SQL Server recycles them.
            Dim conn As New TdsConnection(_engine, c, Interlocked.Increment(_spid))
            Dim t As New Thread(AddressOf conn.Run) With {.IsBackground = True}
            t.Start()
        Loop
    End Sub

    Public Shared Sub Log(msg As String)
        Console.Error.WriteLine(DateTime.Now.ToString("HH:mm:ss.fff") & " " & msg)
    End Sub
End Class

Friend Class TdsConnection
    Private ReadOnly _engine As ISqlEngine
    Private ReadOnly _client As TcpClient
    Private ReadOnly _io As TdsStream
    Private _session As ISqlSession
    Private _db As String = "master"          ' the database the client was last told about
    Private _user As String = "", _loginDb As String = "", _wantPacket As Integer
    Private _inTran As Boolean, _tranDesc As Long
    Private Shared _nextDesc As Long

    Public Sub New(engine As ISqlEngine, client As TcpClient, spid As Integer)
        _engine = engine
        _client = client
        _io = New TdsStream(client.GetStream(), spid)
    End Sub

    Public Sub Run()
        Try
            Do
                Dim type As Byte, status As Byte
                Dim data = _io.ReadMessage(type, status)
                If data Is Nothing OrElse Not Handle(type, status, data) Then Exit Do
            Loop
        Catch ex As Exception When TypeOf ex Is IO.IOException OrElse TypeOf ex Is SocketException OrElse TypeOf ex Is ObjectDisposedException
            ' the client went away
        Catch ex As Exception
            TdsServer.Log("spid " & _io.Spid & ": " & ex.ToString())
        Finally
            Try
                _session?.Dispose()
            Catch ex As Exception
                TdsServer.Log("spid " & _io.Spid & " dispose: " & ex.Message)
            End Try
            _client.Close()
        End Try
    End Sub

    Private Sub Trace(what As String, text As String)
        If TdsServer.TraceOn Then TdsServer.Log("spid " & _io.Spid & " " & what & ": " & If(text.Length > 2000, text.Substring(0, 2000) & "...", text))
    End Sub

    ' Handles one client message; False closes the connection.
    Private Function Handle(type As Byte, status As Byte, data As Byte()) As Boolean
        Select Case type
            Case &H12 : Trace("prelogin", "") : _io.Send(4, PreloginReply()) : Return True
            Case &H10 : Return Login7(data)
            Case &H11 : Return _session Is Nothing AndAlso FinishLogin(TdsSspi.UserName(data))
            Case &H6 ' ATTENTION: the reply to the cancelled request was already sent in full; acknowledge
                Trace("attention", "")
                Dim a As New TdsWriter()
                WriteDone(a, DONE, DoneAttn, 0, 0)
                _io.Send(4, a.ToArray())
                Return True
        End Select
        If _session Is Nothing Then Return False
        Dim w As New TdsWriter(), rw As New TdsWriter(), hadError = False
        ' RESETCONNECTION (0x08) and RESETCONNECTIONSKIPTRAN (0x10) lead to the same reset here,
        ' whereas SQL Server keeps an open transaction for the skip-transaction bit.
        If (status And &H18) <> 0 Then ResetSession(w)
        Try
            Dim r As New TdsReader(data)
            Dim desc = r.SkipAllHeaders()
            If desc <> 0 Then Trace("transaction descriptor", desc.ToString())
            Select Case type
                Case &H1 : hadError = Batch(rw, r)
                Case &H3 : hadError = Rpc(rw, r)
                Case &HE : hadError = TransMgr(w, rw, r)
                Case Else
                    WriteMessage(rw, True, 4002, 1, 16, "The incoming tabular data stream (TDS) message type " & type & " is not supported.")
                    WriteDone(rw, DONE, DoneError, 0, 0)
            End Select
        Catch ex As Exception When Not TypeOf ex Is IO.IOException AndAlso Not TypeOf ex Is SocketException
            ' a malformed or unsupported request, or values that do not fit their column: drop the partial reply
            Dim se = TryCast(ex, SqlEngineException)
            If se Is Nothing Then TdsServer.Log("spid " & _io.Spid & ": " & ex.ToString())
            rw = New TdsWriter()
            WriteMessage(rw, True, If(se?.Number, 50000), 1, If(se?.ErrorClass, CByte(16)), ex.Message)
            WriteDone(rw, DONE, DoneError, 0, 0)
            hadError = True
        End Try
        SyncTran(w, If(hadError, 10, 9))
        SyncDb(w)
        w.Bytes(rw.ToArray())
        _io.Send(4, w.ToArray())
        Return True
    End Function

    Private Function PreloginReply() As Byte()
        ' VERSION 16.0.1000, ENCRYPTION = NOT_SUP, INSTOPT, THREADID (empty), MARS off
        Dim opts = New Byte()() {New Byte() {16, 0, 3, &HE8, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {}, New Byte() {0}}
        Dim w As New TdsWriter(), off = opts.Length * 5 + 1
        For i = 0 To opts.Length - 1
            w.U8(i) : w.U8(off >> 8) : w.U8(off) : w.U8(0) : w.U8(opts(i).Length)
            off += opts(i).Length
        Next
        w.U8(&HFF)
        For Each o In opts
            w.Bytes(o)
        Next
        Return w.ToArray()
    End Function

    Private Function Login7(d As Byte()) As Boolean
        Dim s = Function(off As Integer) As String
                    Dim o = CInt(BitConverter.ToUInt16(d, off)), cch = CInt(BitConverter.ToUInt16(d, off + 2))
                    Return If(cch = 0 OrElse o + cch * 2 > d.Length, "", Encoding.Unicode.GetString(d, o, cch * 2))
                End Function
        _wantPacket = BitConverter.ToInt32(d, 8)
        _user = s(40) : _loginDb = s(68)
        Dim ib = CInt(BitConverter.ToUInt16(d, 78)), cb = CInt(BitConverter.ToUInt16(d, 80))
        If cb = &HFFFF AndAlso d.Length >= 94 Then cb = BitConverter.ToInt32(d, 90)
        Dim integrated = (d(25) And &H80) <> 0 AndAlso cb > 0 AndAlso ib + cb <= d.Length
        Trace("login", String.Format("user={0} db={1} app={2} packet={3} integrated={4}", _user, _loginDb, s(48), _wantPacket, integrated))
        ' The LOGIN7 password is never read, so any password signs in, whereas SQL Server checks
        ' it and fails a wrong one with 18456.
        If Not integrated Then Return FinishLogin(_user)
        ' Windows sign-in: answer the NTLM NEGOTIATE with a CHALLENGE; the client's next message (0x11) ends it.
        _io.Send(4, TdsSspi.ChallengeToken(d.Skip(ib).Take(cb).ToArray()))
        Return True
    End Function

    ' Opens the engine session; a refusal (e.g. 4060, no such database) fails the login as SQL Server does.
    Private Function FinishLogin(user As String) As Boolean
        Dim db = If(_loginDb = "", "master", _loginDb)
        Dim w As New TdsWriter()
        Trace("open session", db & " as " & user)
        Try
            _session = _engine.OpenSession(db, user)
        Catch ex As Exception
            Dim se = TryCast(ex, SqlEngineException)
            If se Is Nothing Then TdsServer.Log("OpenSession: " & ex.ToString())
            WriteMessage(w, True, If(se?.Number, 4060), 1, If(se?.ErrorClass, CByte(11)),
                         If(se?.Message, "Cannot open database """ & db & """ requested by the login. The login failed."))
            WriteMessage(w, True, 18456, 1, 14, "Login failed for user '" & user & "'.")
            WriteDone(w, DONE, DoneError, 0, 0)
            _io.Send(4, w.ToArray())
            Return False ' SQL Server closes the connection after a failed login
        End Try
        _db = If(_session.Database, db)
        DatabaseChanged(w, _db, "master")
        EnvChangeBin(w, 7, Collation, New Byte() {})
        EnvChangeStr(w, 2, "us_english", "")
        WriteMessage(w, False, 5703, 1, 0, "Changed language setting to us_english.")
        LoginAck(w)
        Dim ps = If(_wantPacket <= 0, 4096, Math.Max(512, Math.Min(32767, _wantPacket)))
        EnvChangeStr(w, 4, ps.ToString(), _io.PacketSize.ToString())
        WriteDone(w, DONE, 0, 0, 0)
        _io.Send(4, w.ToArray())
        _io.PacketSize = ps
        _inTran = _session.InTransaction
        Return True
    End Function

    ' RESETCONNECTION (pool reuse): clear session state and acknowledge with ENVCHANGE 18.
    Private Sub ResetSession(w As TdsWriter)
        Trace("reset", "")
        Try
            _session.Reset()
        Catch ex As Exception
            TdsServer.Log("Reset: " & ex.Message)
        End Try
        EnvChangeBin(w, 18, New Byte() {}, New Byte() {})
        _inTran = _session.InTransaction
        SyncDb(w)
    End Sub

    Private Function Batch(rw As TdsWriter, r As TdsReader) As Boolean
        Dim sql = r.Str(r.Remaining \ 2)
        Trace("batch", sql)
        Dim hadError = False
        Dim last = WriteResults(rw, Exec(Function() _session.ExecuteBatch(sql, New List(Of SqlParam))), False, hadError, Nothing)
        ' the last DONE of the batch goes without DONE_MORE; add one if anything followed it
        If last >= 0 AndAlso last + 12 = rw.Length Then
            rw.Patch(last, CByte(rw.PeekByte(last) And Not DoneMore))
        Else
            WriteDone(rw, DONE, If(hadError, DoneError, 0), 0, 0)
        End If
        Return hadError
    End Function

    Private Function Rpc(rw As TdsWriter, r As TdsReader) As Boolean
        Dim calls = TdsRpc.ReadCalls(r), anyError = False
        For i = 0 To calls.Count - 1
            Dim c = calls(i), ps = c.Params, res As IList(Of ResultItem)
            If TdsServer.TraceOn Then Trace("rpc " & c.Name, String.Join(", ", ps.Select(Function(p) p.Name & " " & p.SqlTypeName & "=" & If(TypeOf p.Value Is DBNull, "NULL", Left(TdsTokens.ToStr(p.Value), 100)))))
            ' The parameter declaration string (the second argument) is skipped unparsed, so
            ' values keep the types they were sent with rather than being converted to the
            ' declared types as SQL Server does.
            If c.Name.Replace("[", "").Replace("]", "").Split("."c).Last().Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
                If ps.Count = 0 OrElse Not TypeOf ps(0).Value Is String Then
                    res = New List(Of ResultItem) From {Err(8144, "Procedure or function sp_executesql has too many arguments specified.")}
                Else
                    Dim sql = CStr(ps(0).Value), values = ps.Skip(If(ps.Count > 1, 2, 1)).ToList()
                    res = Exec(Function() _session.ExecuteBatch(sql, values))
                End If
            Else
                res = Exec(Function() _session.ExecuteProc(c.Name, ps))
            End If
            Dim hadError = False, status As Integer = 0
            WriteResults(rw, res, True, hadError, status)
            ReturnStatus(rw, status)
            WriteDone(rw, DONEPROC, If(i < calls.Count - 1, DoneMore, 0) Or If(hadError, DoneError, 0), CmdExec, 0)
            anyError = anyError Or hadError
        Next
        Return anyError
    End Function

    ' Transaction-manager requests: 5 begin, 7 commit, 8 rollback, 9 save.
    Private Function TransMgr(w As TdsWriter, rw As TdsWriter, r As TdsReader) As Boolean
        Dim req = r.U16(), hadError = False
        Trace("tm", req.ToString())
        Try
            Select Case req
                Case 5
                    ' The isolation level and transaction name are read and discarded, whereas SQL
                    ' Server applies the level and uses the name.
                    r.U8() : r.BVarChar() ' isolation level, name
                    _session.BeginTran()
                    SyncTran(w, 9)
                Case 7, 8
                    Dim name = If(r.Remaining > 0, r.BVarChar(), "")
                    Dim again = r.Remaining > 0 AndAlso r.U8() = 1
                    If req = 8 AndAlso name <> "" Then
                        WriteResults(rw, Exec(Function() _session.ExecuteBatch("ROLLBACK TRANSACTION [" & name & "]", New List(Of SqlParam))), False, hadError, Nothing)
                    ElseIf req = 7 Then
                        _session.CommitTran()
                    Else
                        _session.RollbackTran()
                    End If
                    SyncTran(w, If(req = 7, 9, 10))
                    If again Then _session.BeginTran() : SyncTran(w, 9)
                Case 9
                    Dim name = r.BVarChar()
                    WriteResults(rw, Exec(Function() _session.ExecuteBatch("SAVE TRANSACTION [" & name & "]", New List(Of SqlParam))), False, hadError, Nothing)
                Case Else
                    Throw New SqlEngineException(8501, "Distributed transactions are not supported by this server.")
            End Select
        Catch ex As SqlEngineException
            WriteMessage(rw, True, ex.Number, 1, ex.ErrorClass, ex.Message) : hadError = True
        End Try
        WriteDone(rw, DONE, If(hadError, DoneError, 0), 0, 0)
        Return hadError
    End Function

    ' Engine results as tokens. Statement DONEs carry DONE_MORE; in a procedure call they are DONEINPROC and
    ' the return status is handed back for the caller's RETURNSTATUS. Returns the position of the last DONE.
    Private Function WriteResults(w As TdsWriter, results As IList(Of ResultItem), inProc As Boolean, ByRef hadError As Boolean, ByRef status As Integer) As Integer
        Dim tok = If(inProc, DONEINPROC, DONE), last = -1
        For Each it In results
            Select Case it.Kind
                Case ResultKind.ResultSet
                    If it.Columns.Count > 0 Then WriteResultSet(w, it)
                    last = WriteDone(w, tok, DoneMore Or If(it.Columns.Count > 0, DoneCount, 0), CmdSelect, it.Rows.Count)
                Case ResultKind.RowCount
                    last = WriteDone(w, tok, DoneMore Or If(it.RowCount >= 0, DoneCount, 0), CmdInsert, Math.Max(0L, it.RowCount))
                Case ResultKind.ErrorInfo
                    Trace("error", it.ErrorNumber & " " & it.ErrorMessage)
                    WriteMessage(w, True, it.ErrorNumber, it.ErrorState, it.ErrorClass, If(it.ErrorMessage, ""))
                    last = WriteDone(w, tok, DoneMore Or DoneError, 0, 0)
                    hadError = True
                Case ResultKind.Info
                    WriteMessage(w, False, it.ErrorNumber, it.ErrorState, If(it.ErrorClass <= 10, it.ErrorClass, CByte(0)), If(it.ErrorMessage, ""))
                Case ResultKind.ReturnStatus
                    If inProc Then status = it.ReturnValue Else ReturnStatus(w, it.ReturnValue)
                Case ResultKind.DatabaseChanged
                    If Not String.IsNullOrEmpty(it.NewDatabase) Then DatabaseChanged(w, it.NewDatabase, _db) : _db = it.NewDatabase
            End Select
        Next
        Return last
    End Function

    Private Function Exec(f As Func(Of IList(Of ResultItem))) As IList(Of ResultItem)
        Try
            Return If(f(), New List(Of ResultItem))
        Catch ex As SqlEngineException
            Return New List(Of ResultItem) From {Err(ex.Number, ex.Message, ex.ErrorClass)}
        Catch ex As Exception
            TdsServer.Log("engine: " & ex.ToString())
            Return New List(Of ResultItem) From {Err(50000, ex.Message)}
        End Try
    End Function

    Private Shared Function Err(number As Integer, msg As String, Optional cls As Byte = 16) As ResultItem
        Return New ResultItem With {.Kind = ResultKind.ErrorInfo, .ErrorNumber = number, .ErrorMessage = msg, .ErrorClass = cls}
    End Function

    ' Tells the client when the session's transaction began (ENVCHANGE 8) or ended (9 commit / 10 rollback).
    Private Sub SyncTran(w As TdsWriter, endType As Integer)
        Dim now = _session.InTransaction
        If now = _inTran Then Return
        If now Then
            _tranDesc = Interlocked.Increment(_nextDesc)
            EnvChangeBin(w, 8, BitConverter.GetBytes(_tranDesc), New Byte() {})
        Else
            EnvChangeBin(w, endType, New Byte() {}, BitConverter.GetBytes(_tranDesc))
        End If
        _inTran = now
    End Sub

    Private Sub SyncDb(w As TdsWriter)
        Dim now = _session.Database
        If Not String.IsNullOrEmpty(now) AndAlso Not now.Equals(_db, StringComparison.OrdinalIgnoreCase) Then
            DatabaseChanged(w, now, _db) : _db = now
        End If
    End Sub
End Class
