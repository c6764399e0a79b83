' Part of the SQL Server stand-in (TDS wire layer): packet framing and byte readers/writers.
' A TDS message is one or more packets (8-byte header: type, status, length BE, SPID, packet id, window);
' the last packet has status bit 0x01 (EOM). Replies are split to the negotiated packet size.
Imports System.IO
Imports System.Text

Friend Class TdsStream
    Private ReadOnly _s As Stream
    Public PacketSize As Integer = 4096
    Public Spid As Integer

    Public Sub New(s As Stream, spid As Integer)
        _s = s
        Me.Spid = spid
    End Sub

    ' Reads one whole message; returns Nothing at end of stream. Status is the first packet's status byte.
    Public Function ReadMessage(ByRef type As Byte, ByRef status As Byte) As Byte()
        Dim ms As New MemoryStream()
        Dim hdr(7) As Byte, first = True
        Do
            If Not ReadFull(hdr, 8) Then Return Nothing
            Dim len = (CInt(hdr(2)) << 8) Or hdr(3)
            If len < 8 Then Throw New IOException("bad TDS packet length " & len)
            Dim body(len - 9) As Byte
            If len > 8 AndAlso Not ReadFull(body, len - 8) Then Return Nothing
            ms.Write(body, 0, len - 8)
            If first Then type = hdr(0) : status = hdr(1) : first = False
            If (hdr(1) And 1) <> 0 Then Exit Do
        Loop
        Return ms.ToArray()
    End Function

    Private Function ReadFull(buf As Byte(), n As Integer) As Boolean
        Dim got = 0
        While got < n
            Dim k = _s.Read(buf, got, n - got)
            If k <= 0 Then Return False
            got += k
        End While
        Return True
    End Function

    ' Sends a message of the given type, split into packets of PacketSize bytes.
    Public Sub Send(type As Byte, payload As Byte())
        Dim chunk = PacketSize - 8, off = 0, id = 1
        Dim out As New MemoryStream(payload.Length + 8 * (payload.Length \ chunk + 1))
        Do
            Dim n = Math.Min(chunk, payload.Length - off)
            Dim last = off + n >= payload.Length
            out.WriteByte(type) : out.WriteByte(CByte(If(last, 1, 0)))
            out.WriteByte(CByte((n + 8) >> 8)) : out.WriteByte(CByte((n + 8) And &HFF))
            out.WriteByte(CByte((Spid >> 8) And &HFF)) : out.WriteByte(CByte(Spid And &HFF))
            out.WriteByte(CByte(id And &HFF)) : out.WriteByte(0)
            out.Write(payload, off, n)
            off += n : id += 1
            If last Then Exit Do
        Loop
        out.Position = 0
        out.CopyTo(_s)
        _s.Flush()
    End Sub
End Class

' Little-endian reader over a request payload.
Friend Class TdsReader
    Public ReadOnly B As Byte()
    Public Pos As Integer

    Public Sub New(b As Byte(), Optional pos As Integer = 0)
        Me.B = b
        Me.Pos = pos
    End Sub

    Public ReadOnly Property Remaining As Integer
        Get
            Return B.Length - Pos
        End Get
    End Property

    Public Function U8() As Byte
        Need(1) : Pos += 1 : Return B(Pos - 1)
    End Function
    Public Function U16() As Integer
        Need(2) : Pos += 2 : Return B(Pos - 2) Or (CInt(B(Pos - 1)) << 8)
    End Function
    Public Function I32() As Integer
        Need(4) : Pos += 4 : Return BitConverter.ToInt32(B, Pos - 4)
    End Function
    Public Function I64() As Long
        Need(8) : Pos += 8 : Return BitConverter.ToInt64(B, Pos - 8)
    End Function
    Public Function Take(n As Integer) As Byte()
        Need(n)
        Dim r(n - 1) As Byte
        Array.Copy(B, Pos, r, 0, n) : Pos += n
        Return r
    End Function
    ' n bytes little-endian as an unsigned number (n <= 8).
    Public Function UN(n As Integer) As ULong
        Need(n)
        Dim v As ULong = 0
        For i = n - 1 To 0 Step -1
            v = (v << 8) Or B(Pos + i)
        Next
        Pos += n
        Return v
    End Function
    Public Function Str(chars As Integer) As String
        Need(chars * 2) : Pos += chars * 2
        Return Encoding.Unicode.GetString(B, Pos - chars * 2, chars * 2)
    End Function
    Public Function BVarChar() As String
        Return Str(U8())
    End Function

    ' ALL_HEADERS (SQLBatch, RPC, TM requests): total length includes itself. Returns the transaction descriptor.
    Public Function SkipAllHeaders() As Long
        Dim desc As Long = 0
        If Remaining < 4 Then Return desc
        Dim total = BitConverter.ToInt32(B, Pos)
        If total < 4 OrElse total > Remaining Then Return desc ' no ALL_HEADERS
        Dim p = Pos + 4, e = Pos + total
        While p + 6 <= e
            Dim hl = BitConverter.ToInt32(B, p), ht = B(p + 4) Or (CInt(B(p + 5)) << 8)
            If ht = 2 AndAlso hl >= 14 Then desc = BitConverter.ToInt64(B, p + 6)
            If hl <= 0 Then Exit While
            p += hl
        End While
        Pos = e
        Return desc
    End Function

    Private Sub Need(n As Integer)
        If n < 0 OrElse Pos + n > B.Length Then Throw New InvalidDataException("TDS request truncated")
    End Sub
End Class

' Little-endian writer for token streams.
Friend Class TdsWriter
    Private ReadOnly _ms As New MemoryStream()

    Public ReadOnly Property Length As Integer
        Get
            Return CInt(_ms.Length)
        End Get
    End Property
    Public Sub U8(v As Integer)
        _ms.WriteByte(CByte(v And &HFF))
    End Sub
    Public Sub U16(v As Integer)
        U8(v) : U8(v >> 8)
    End Sub
    Public Sub I32(v As Integer)
        _ms.Write(BitConverter.GetBytes(v), 0, 4)
    End Sub
    Public Sub I64(v As Long)
        _ms.Write(BitConverter.GetBytes(v), 0, 8)
    End Sub
    ' The low n bytes of v, little-endian.
    Public Sub UN(v As ULong, n As Integer)
        For i = 0 To n - 1
            U8(CInt(v And &HFFUL)) : v >>= 8
        Next
    End Sub
    Public Sub Bytes(b As Byte())
        _ms.Write(b, 0, b.Length)
    End Sub
    Public Sub BVarChar(s As String)
        s = If(s, "")
        If s.Length > 255 Then s = s.Substring(0, 255)
        U8(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub UsVarChar(s As String)
        s = If(s, "")
        If s.Length > 32000 Then s = s.Substring(0, 32000)
        U16(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub
    ' Starts a token with a 2-byte length; call EndLen with the returned mark.
    Public Function BeginLen(token As Integer) As Integer
        U8(token) : U16(0)
        Return Length
    End Function
    Public Sub EndLen(mark As Integer)
        Dim n = Length - mark, p = _ms.Position
        _ms.Position = mark - 2 : U16(n) : _ms.Position = p
    End Sub
    Public Sub Patch(pos As Integer, v As Byte)
        Dim p = _ms.Position
        _ms.Position = pos : _ms.WriteByte(v) : _ms.Position = p
    End Sub
    Public Function PeekByte(pos As Integer) As Byte
        Return _ms.GetBuffer()(pos)
    End Function
    Public Function ToArray() As Byte()
        Return _ms.ToArray()
    End Function
End Class
