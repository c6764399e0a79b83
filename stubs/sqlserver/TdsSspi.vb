' Part of the SQL Server stand-in (TDS wire layer): Windows sign-in (integrated security). The client's
' LOGIN7 carries an SSPI token (SPNEGO wrapping NTLM, or bare NTLM); the stand-in answers with an NTLM
' CHALLENGE in an SSPI token (0xED), takes the client's AUTHENTICATE (message 0x11) and verifies nothing.
Imports System.Security.Cryptography
Imports System.Text

Friend Module TdsSspi
    Private ReadOnly NtlmOid As Byte() = {&H2B, 6, 1, 4, 1, &H82, &H37, 2, 2, &HA}
    Private ReadOnly Sig As Byte() = Encoding.ASCII.GetBytes("NTLMSSP" & ChrW(0))

    ' The SSPI token (0xED) answering the client's NTLM NEGOTIATE.
    Public Function ChallengeToken(clientToken As Byte()) As Byte()
        Dim spnego As Boolean, m = Inner(clientToken, spnego)
        Dim cflags = If(m IsNot Nothing AndAlso m.Length >= 16, BitConverter.ToUInt32(m, 12), &HE2088297UI)
        Dim ch = Challenge(cflags)
        If spnego Then ch = Der(&HA1, Der(&H30, Der(&HA0, Der(&HA, New Byte() {1})), Der(&HA1, Der(6, NtlmOid)), Der(&HA2, Der(4, ch))))
        Dim w As New TdsWriter()
        w.U8(&HED) : w.U16(ch.Length) : w.Bytes(ch)
        Return w.ToArray()
    End Function

    ' DOMAIN\user from the client's NTLM AUTHENTICATE message ("" if it cannot be read).
    Public Function UserName(authToken As Byte()) As String
        Try
            Dim spnego As Boolean, m = Inner(authToken, spnego)
            Dim f = Function(i As Integer) Encoding.Unicode.GetString(m, BitConverter.ToInt32(m, i + 4), BitConverter.ToUInt16(m, i))
            Dim dom = f(28), usr = f(36)
            Return If(dom = "", usr, dom & "\" & usr)
        Catch
            Return ""
        End Try
    End Function

    ' The NTLM message inside a token; spnego tells whether it was wrapped.
    Private Function Inner(tok As Byte(), ByRef spnego As Boolean) As Byte()
        spnego = Not (tok.Length >= 8 AndAlso tok.Take(8).SequenceEqual(Sig))
        If Not spnego Then Return tok
        Dim tag As Byte, o = 0
        Dim body = DerRead(tok, o, tag)
        If tag = &H60 Then ' GSS initial context token: skip the SPNEGO OID, enter [0] NegTokenInit
            Dim p = 0
            DerRead(body, p, tag)
            body = DerRead(body, p, tag)
        End If
        o = 0
        Dim seq = DerRead(body, o, tag)
        o = 0
        While o < seq.Length
            Dim v = DerRead(seq, o, tag)
            If tag = &HA2 Then Return DerRead(v, 0, tag) ' mechToken / responseToken: OCTET STRING
        End While
        Return Nothing
    End Function

    Private Function Challenge(cflags As UInteger) As Byte()
        Dim u = Function(s As String) Encoding.Unicode.GetBytes(s)
        Dim av = Function(id As Integer, v As Byte()) BitConverter.GetBytes(CUShort(id)).Concat(BitConverter.GetBytes(CUShort(v.Length))).Concat(v).ToArray()
        Dim ti = av(2, u("WORKGROUP")).Concat(av(1, u("SQLSTANDIN"))).Concat(av(4, u("workgroup.local"))) _
            .Concat(av(3, u("sqlstandin.workgroup.local"))).Concat(av(7, BitConverter.GetBytes(DateTime.UtcNow.ToFileTimeUtc()))) _
            .Concat(av(0, New Byte() {})).ToArray()
        Dim tn = u("WORKGROUP")
        Dim flags = (cflags And Not 2UI) Or 1UI Or 4UI Or &H10000UI Or &H800000UI
        Dim w As New TdsWriter()
        w.Bytes(Sig) : w.I32(2)
        w.U16(tn.Length) : w.U16(tn.Length) : w.I32(56)
        w.Bytes(BitConverter.GetBytes(flags)) : w.Bytes(RandomNumberGenerator.GetBytes(8)) : w.I64(0)
        w.U16(ti.Length) : w.U16(ti.Length) : w.I32(56 + tn.Length)
        w.Bytes({10, 0, &H4F, &H45, 0, 0, 0, 15}) : w.Bytes(tn) : w.Bytes(ti)
        Return w.ToArray()
    End Function

    Private Function Der(tag As Byte, ParamArray parts As Byte()()) As Byte()
        Dim body = parts.SelectMany(Function(x) x).ToArray(), n = body.Length
        Dim len As Byte() = If(n < &H80, New Byte() {CByte(n)}, If(n < &H100, New Byte() {&H81, CByte(n)}, New Byte() {&H82, CByte(n >> 8), CByte(n And &HFF)}))
        Return New Byte() {tag}.Concat(len).Concat(body).ToArray()
    End Function

    ' Reads one DER element at o (advancing o); returns its contents.
    Private Function DerRead(b As Byte(), ByRef o As Integer, ByRef tag As Byte) As Byte()
        tag = b(o)
        Dim l = CInt(b(o + 1)) : o += 2
        If (l And &H80) <> 0 Then
            Dim k = l And &H7F : l = 0
            For i = 0 To k - 1
                l = (l << 8) Or b(o + i)
            Next
            o += k
        End If
        Dim r = b.Skip(o).Take(l).ToArray()
        o += l
        Return r
    End Function
End Module
