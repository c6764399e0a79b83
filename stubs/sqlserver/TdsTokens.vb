' Part of the SQL Server stand-in (TDS wire layer): the token writer. Encodes DONE/DONEINPROC/DONEPROC,
' ERROR/INFO, ENVCHANGE, LOGINACK, RETURNSTATUS and result sets (COLMETADATA + NBCROW) with the shapes
' SQL Server uses for each column type.
Imports System.Globalization
Imports System.Numerics
Imports System.Text

Friend Module TdsTokens
    Public Const DONE As Byte = &HFD, DONEPROC As Byte = &HFE, DONEINPROC As Byte = &HFF
    Public Const DoneMore = &H1, DoneError = &H2, DoneInXact = &H4, DoneCount = &H10, DoneAttn = &H20
    Public Const CmdSelect = &HC1, CmdInsert = &HC3, CmdExec = &HE0
    ' SQL_Latin1_General_CP1_CI_AS
    Public ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Public ServerName As String = Environment.MachineName
    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private ReadOnly Base1900 As New DateTime(1900, 1, 1)

    ' Writes a DONE-family token and returns the position of its status byte (to clear DONE_MORE later).
    Public Function WriteDone(w As TdsWriter, token As Byte, status As Integer, curCmd As Integer, count As Long) As Integer
        w.U8(token)
        Dim p = w.Length
        w.U16(status) : w.U16(curCmd) : w.I64(count)
        Return p
    End Function

    ' ERROR (0xAA) or INFO (0xAB).
    Public Sub WriteMessage(w As TdsWriter, isError As Boolean, number As Integer, state As Byte, cls As Byte, msg As String,
                            Optional proc As String = "", Optional line As Integer = 1)
        Dim m = w.BeginLen(If(isError, &HAA, &HAB))
        w.I32(number) : w.U8(state) : w.U8(cls)
        w.UsVarChar(msg) : w.BVarChar(ServerName) : w.BVarChar(proc) : w.I32(line)
        w.EndLen(m)
    End Sub

    Public Sub EnvChangeStr(w As TdsWriter, type As Integer, newValue As String, oldValue As String)
        Dim m = w.BeginLen(&HE3)
        w.U8(type) : w.BVarChar(newValue) : w.BVarChar(oldValue)
        w.EndLen(m)
    End Sub

    Public Sub EnvChangeBin(w As TdsWriter, type As Integer, newValue As Byte(), oldValue As Byte())
        Dim m = w.BeginLen(&HE3)
        w.U8(type)
        w.U8(newValue.Length) : w.Bytes(newValue)
        w.U8(oldValue.Length) : w.Bytes(oldValue)
        w.EndLen(m)
    End Sub

    ' ENVCHANGE database + INFO 5701, as SQL Server sends them after login or USE.
    Public Sub DatabaseChanged(w As TdsWriter, newDb As String, oldDb As String)
        EnvChangeStr(w, 1, newDb, oldDb)
        WriteMessage(w, False, 5701, 2, 0, "Changed database context to '" & newDb & "'.")
    End Sub

    ' LOGINACK: TDS 7.4, "Microsoft SQL Server" 16.0.1000.
    Public Sub LoginAck(w As TdsWriter)
        Dim m = w.BeginLen(&HAD)
        ' The TDS version and server build are fixed at 7.4 and 16.0.1000 whatever the client's
        ' LOGIN7 asked for, whereas SQL Server acknowledges the TDS version agreed with that
        ' client and reports its own build.
        w.U8(1) : w.Bytes({&H74, 0, 0, 4}) : w.BVarChar("Microsoft SQL Server")
        w.Bytes({16, 0, &H3, &HE8})
        w.EndLen(m)
    End Sub

    Public Sub ReturnStatus(w As TdsWriter, value As Integer)
        w.U8(&H79) : w.I32(value)
    End Sub

    ' ---------- result sets ----------

    Private Class ColEnc
        Public Tds As Byte
        Public Len As Integer          ' fixed/max length in bytes; -1 = PLP (max)
        Public Prec As Byte, Scale As Byte
    End Class

    ' COLMETADATA, one NBCROW per row (NULLs only in the bitmap). The DONE is written by the caller.
    Public Sub WriteResultSet(w As TdsWriter, item As ResultItem)
        Dim cols = item.Columns, n = cols.Count
        Dim enc(n - 1) As ColEnc
        For i = 0 To n - 1
            enc(i) = Plan(cols(i), item.Rows, i)
        Next
        w.U8(&H81) : w.U16(n)
        For i = 0 To n - 1
            Dim e = enc(i)
            w.I32(0) : w.U16(If(cols(i).Nullable, 1, 0) Or &H8)
            w.U8(e.Tds)
            Select Case e.Tds
                Case &H26, &H68, &H6D, &H6E, &H6F, &H24 : w.U8(e.Len)
                Case &H6A, &H6C : w.U8(e.Len) : w.U8(e.Prec) : w.U8(e.Scale)
                Case &H28
                Case &H29, &H2A, &H2B : w.U8(e.Scale)
                Case &HE7 : w.U16(If(e.Len < 0, &HFFFF, e.Len)) : w.Bytes(Collation)
                Case &HA5 : w.U16(If(e.Len < 0, &HFFFF, e.Len))
                Case &H63 : w.I32(&H7FFFFFFE) : w.Bytes(Collation) : w.U8(0)
                Case &H22 : w.I32(&H7FFFFFFF) : w.U8(0)
            End Select
            w.BVarChar(cols(i).Name)
        Next
        Dim bitmap((n + 7) \ 8 - 1) As Byte
        For Each row In item.Rows
            Array.Clear(bitmap, 0, bitmap.Length)
            For i = 0 To n - 1
                If IsNull(row, i) Then bitmap(i \ 8) = bitmap(i \ 8) Or CByte(1 << (i Mod 8))
            Next
            w.U8(&HD2) : w.Bytes(bitmap)
            For i = 0 To n - 1
                If Not IsNull(row, i) Then WriteValue(w, enc(i), row(i))
            Next
        Next
    End Sub

    Private Function IsNull(row As Object(), i As Integer) As Boolean
        Return row Is Nothing OrElse i >= row.Length OrElse row(i) Is Nothing OrElse TypeOf row(i) Is DBNull
    End Function

    Private Function BaseType(t As String) As String
        t = If(t, "nvarchar").Trim().ToLowerInvariant()
        Dim p = t.IndexOf("("c)
        Return If(p >= 0, t.Substring(0, p).Trim(), t)
    End Function

    ' Chooses the TDS type for a column (SQL Server's shape), widening where the values need it.
    Private Function Plan(c As ResultColumn, rows As List(Of Object()), i As Integer) As ColEnc
        Dim e As New ColEnc()
        Select Case BaseType(c.SqlType)
            Case "int" : e.Tds = &H26 : e.Len = 4
            Case "bigint" : e.Tds = &H26 : e.Len = 8
            Case "smallint" : e.Tds = &H26 : e.Len = 2
            Case "tinyint" : e.Tds = &H26 : e.Len = 1
            Case "bit" : e.Tds = &H68 : e.Len = 1
            Case "float" : e.Tds = &H6D : e.Len = 8
            Case "real" : e.Tds = &H6D : e.Len = 4
            Case "money" : e.Tds = &H6E : e.Len = 8
            Case "smallmoney" : e.Tds = &H6E : e.Len = 4
            Case "datetime" : e.Tds = &H6F : e.Len = 8
            Case "smalldatetime" : e.Tds = &H6F : e.Len = 4
            Case "date" : e.Tds = &H28
            Case "time", "datetime2", "datetimeoffset"
                e.Tds = If(BaseType(c.SqlType) = "time", &H29, If(BaseType(c.SqlType) = "datetime2", &H2A, &H2B))
                ' Precision 0 means the engine did not say: use SQL Server's default scale 7.
                e.Scale = If(c.Precision = 0, 7, Math.Min(c.Scale, CByte(7)))
            Case "uniqueidentifier" : e.Tds = &H24 : e.Len = 16
            Case "decimal", "numeric"
                e.Tds = If(BaseType(c.SqlType) = "numeric", &H6C, &H6A)
                Dim prec = CInt(c.Precision), scale = CInt(c.Scale), maxScale = 0, maxInt = 1
                For Each r In rows
                    If IsNull(r, i) Then Continue For
                    Dim d = ToDec(r(i))
                    maxScale = Math.Max(maxScale, (Decimal.GetBits(d)(3) >> 16) And &HFF)
                    maxInt = Math.Max(maxInt, Decimal.Truncate(Math.Abs(d)).ToString(Inv).Length)
                Next
                ' Precision 0: infer from the values (largest scale seen), as PG's unconstrained numeric has none.
                If prec = 0 Then prec = 38 : scale = maxScale
                ' Precision is raised to fit the values, and a precision of 0 becomes 38 with the
                ' largest scale seen; SQL Server's COLMETADATA carries the column's declared
                ' precision and scale instead.
                If maxInt + scale > prec Then prec = Math.Min(38, maxInt + scale)
                e.Prec = CByte(prec) : e.Scale = CByte(Math.Min(scale, prec))
                e.Len = If(prec <= 9, 5, If(prec <= 19, 9, If(prec <= 28, 13, 17)))
            Case "varbinary", "binary", "timestamp", "rowversion"
                e.Tds = &HA5 : e.Len = c.MaxLength
                For Each r In rows
                    If e.Len < 0 OrElse e.Len > 8000 Then Exit For
                    If Not IsNull(r, i) AndAlso ToBytes(r(i)).Length > e.Len Then e.Len = -1
                Next
                If e.Len <= 0 OrElse e.Len > 8000 Then e.Len = -1
            Case "image" : e.Tds = &H22
            Case "ntext", "text" : e.Tds = &H63
            Case Else ' nvarchar, varchar, nchar, char, sysname, xml, sql_variant...: nvarchar(n) or nvarchar(max)
                ' Every character type, and also xml and sql_variant, is sent as nvarchar, widened
                ' to nvarchar(max) when a value exceeds the declared length; SQL Server sends
                ' varchar, char, xml and sql_variant columns in their own TDS types.
                e.Tds = &HE7 : e.Len = If(c.MaxLength > 0 AndAlso c.MaxLength <= 4000, c.MaxLength * 2, -1)
                For Each r In rows
                    If e.Len < 0 Then Exit For
                    If Not IsNull(r, i) AndAlso ToStr(r(i)).Length * 2 > e.Len Then e.Len = -1
                Next
        End Select
        Return e
    End Function

    Private Sub WriteValue(w As TdsWriter, e As ColEnc, v As Object)
        Select Case e.Tds
            Case &H26
                w.U8(e.Len)
                Select Case e.Len
                    Case 1 : w.U8(Convert.ToByte(v, Inv))
                    Case 2 : w.U16(Convert.ToInt16(v, Inv))
                    Case 4 : w.I32(Convert.ToInt32(v, Inv))
                    Case Else : w.I64(Convert.ToInt64(v, Inv))
                End Select
            Case &H68 : w.U8(1) : w.U8(If(ToBool(v), 1, 0))
            Case &H6D
                w.U8(e.Len)
                If e.Len = 8 Then w.Bytes(BitConverter.GetBytes(Convert.ToDouble(v, Inv))) Else w.Bytes(BitConverter.GetBytes(Convert.ToSingle(v, Inv)))
            Case &H6E
                Dim m = CLng(Decimal.Round(ToDec(v) * 10000D))
                w.U8(e.Len)
                If e.Len = 8 Then w.I32(CInt(m >> 32)) : w.UN(CULng(m And &HFFFFFFFFL), 4) Else w.I32(CInt(m))
            Case &H6A, &H6C
                Dim d = ToDec(v)
                w.U8(e.Len) : w.U8(If(d < 0, 0, 1))
                Dim mant = Mantissa(Math.Abs(d), e.Scale).ToByteArray()
                For k = 0 To e.Len - 2
                    w.U8(If(k < mant.Length, mant(k), 0))
                Next
            Case &H6F
                Dim dt = ToDate(v)
                If e.Len = 8 Then
                    Dim days = (dt.Date - Base1900).Days
                    Dim t300 = CLng(Math.Round(dt.TimeOfDay.Ticks * 300.0R / TimeSpan.TicksPerSecond))
                    If t300 >= 25920000L Then days += 1 : t300 = 0
                    w.U8(8) : w.I32(days) : w.I32(CInt(t300))
                Else
                    Dim mins = CInt(Math.Round(dt.TimeOfDay.TotalMinutes)), days = (dt.Date - Base1900).Days
                    If mins >= 1440 Then days += 1 : mins = 0
                    w.U8(4) : w.U16(days) : w.U16(mins)
                End If
            Case &H28 : w.U8(3) : w.UN(CULng(ToDate(v).Date.Ticks \ TimeSpan.TicksPerDay), 3)
            Case &H29
                Dim tl = TimeLen(e.Scale)
                w.U8(tl) : w.UN(TimeUnits(ToTime(v).Ticks, e.Scale), tl)
            Case &H2A
                Dim dt = ToDate(v), tl = TimeLen(e.Scale)
                w.U8(tl + 3) : w.UN(TimeUnits(dt.TimeOfDay.Ticks, e.Scale), tl)
                w.UN(CULng(dt.Date.Ticks \ TimeSpan.TicksPerDay), 3)
            Case &H2B
                Dim o = If(TypeOf v Is DateTimeOffset, CType(v, DateTimeOffset), New DateTimeOffset(DateTime.SpecifyKind(ToDate(v), DateTimeKind.Utc)))
                Dim u = o.UtcDateTime, tl = TimeLen(e.Scale)
                w.U8(tl + 5) : w.UN(TimeUnits(u.TimeOfDay.Ticks, e.Scale), tl)
                w.UN(CULng(u.Date.Ticks \ TimeSpan.TicksPerDay), 3) : w.U16(CInt(o.Offset.TotalMinutes))
            Case &H24
                Dim g = If(TypeOf v Is Guid, CType(v, Guid), Guid.Parse(ToStr(v)))
                w.U8(16) : w.Bytes(g.ToByteArray())
            Case &HE7 : Bin(w, Encoding.Unicode.GetBytes(ToStr(v)), e.Len < 0)
            Case &HA5 : Bin(w, ToBytes(v), e.Len < 0)
            Case &H63, &H22 ' text pointer (16), timestamp (8), then the value with a 4-byte length
                Dim b = If(e.Tds = &H63, Encoding.Unicode.GetBytes(ToStr(v)), ToBytes(v))
                w.U8(16) : w.Bytes(New Byte(23) {}) : w.I32(b.Length) : w.Bytes(b)
        End Select
    End Sub

    ' USHORT-length or PLP (max) value.
    Private Sub Bin(w As TdsWriter, b As Byte(), plp As Boolean)
        If Not plp Then w.U16(b.Length) : w.Bytes(b) : Return
        w.I64(b.Length)
        If b.Length > 0 Then w.I32(b.Length) : w.Bytes(b)
        w.I32(0)
    End Sub

    Private Function TimeLen(scale As Byte) As Integer
        Return If(scale <= 2, 3, If(scale <= 4, 4, 5))
    End Function
    Private Function TimeUnits(ticks As Long, scale As Byte) As ULong
        Return CULng(ticks \ CLng(Math.Pow(10, 7 - scale)))
    End Function

    ' |d| * 10^scale, rounded, as an unsigned integer.
    Private Function Mantissa(d As Decimal, scale As Integer) As BigInteger
        Dim r = Decimal.Round(d, Math.Min(scale, 28), MidpointRounding.AwayFromZero)
        Dim bits = Decimal.GetBits(r), rs = (bits(3) >> 16) And &HFF
        Dim m = (New BigInteger(CUInt(bits(2) And &HFFFFFFFFL)) << 64) Or (New BigInteger(CUInt(bits(1) And &HFFFFFFFFL)) << 32) Or New BigInteger(CUInt(bits(0) And &HFFFFFFFFL))
        Return m * BigInteger.Pow(10, scale - rs)
    End Function

    Friend Function ToDec(v As Object) As Decimal
        If TypeOf v Is Decimal Then Return CDec(v)
        If TypeOf v Is String Then Return Decimal.Parse(CStr(v), NumberStyles.Float, Inv)
        If TypeOf v Is Boolean Then Return If(CBool(v), 1D, 0D)
        Return Convert.ToDecimal(v, Inv)
    End Function
    Private Function ToBool(v As Object) As Boolean
        If TypeOf v Is Boolean Then Return CBool(v)
        If TypeOf v Is String Then
            Dim s = CStr(v).Trim()
            Return s = "1" OrElse s.Equals("true", StringComparison.OrdinalIgnoreCase)
        End If
        Return Convert.ToDecimal(v, Inv) <> 0
    End Function
    Private Function ToDate(v As Object) As DateTime
        If TypeOf v Is DateTime Then Return CDate(v)
        If TypeOf v Is DateTimeOffset Then Return CType(v, DateTimeOffset).DateTime
        If TypeOf v Is DateOnly Then Return CType(v, DateOnly).ToDateTime(TimeOnly.MinValue)
        If TypeOf v Is String Then Return DateTime.Parse(CStr(v), Inv)
        Return Convert.ToDateTime(v, Inv)
    End Function
    Private Function ToTime(v As Object) As TimeSpan
        If TypeOf v Is TimeSpan Then Return CType(v, TimeSpan)
        If TypeOf v Is TimeOnly Then Return CType(v, TimeOnly).ToTimeSpan()
        If TypeOf v Is String Then Return TimeSpan.Parse(CStr(v), Inv)
        Return ToDate(v).TimeOfDay
    End Function
    Friend Function ToStr(v As Object) As String
        If TypeOf v Is String Then Return CStr(v)
        If TypeOf v Is DateTime Then Return CDate(v).ToString("yyyy-MM-dd HH:mm:ss.fff", Inv)
        If TypeOf v Is Byte() Then Return Convert.ToHexString(CType(v, Byte()))
        Return Convert.ToString(v, Inv)
    End Function
    Private Function ToBytes(v As Object) As Byte()
        If TypeOf v Is Byte() Then Return CType(v, Byte())
        If TypeOf v Is Guid Then Return CType(v, Guid).ToByteArray()
        If TypeOf v Is Long Then Return BitConverter.GetBytes(CLng(v)).Reverse().ToArray() ' rowversion
        Return Encoding.UTF8.GetBytes(ToStr(v))
    End Function
End Module
