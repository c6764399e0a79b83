' Part of the SQL Server stand-in (TDS wire layer): decoding of RPC requests (sp_executesql by ProcID 10
' or by name, and procedures by name) and of their parameter values into SqlParam.
Imports System.Numerics
Imports System.Text

Friend Class RpcCall
    Public Name As String
    Public Params As New List(Of SqlParam)
End Class

Friend Module TdsRpc
    Private ReadOnly ProcIds As String() = {"", "sp_cursor", "sp_cursoropen", "sp_cursorprepare", "sp_cursorexecute",
        "sp_cursorprepexec", "sp_cursorunprepare", "sp_cursorfetch", "sp_cursoroption", "sp_cursorclose",
        "sp_executesql", "sp_prepare", "sp_execute", "sp_prepexec", "sp_prepexecrpc", "sp_unprepare"}
    Private ReadOnly Base1900 As New DateTime(1900, 1, 1)

    ' An RPC message may hold several calls separated by a batch flag (0xFF, or 0x80 before TDS 7.2).
    Public Function ReadCalls(r As TdsReader) As List(Of RpcCall)
        Dim calls As New List(Of RpcCall)
        While r.Remaining > 0
            Dim c As New RpcCall()
            Dim nl = r.U16()
            If nl = &HFFFF Then
                Dim id = r.U16()
                c.Name = If(id < ProcIds.Length, ProcIds(id), "#" & id)
            Else
                c.Name = r.Str(nl)
            End If
            ' The option flags are read and dropped, so WithRecomp and NoMetaData have no effect
            ' here, whereas SQL Server honours them.
            r.U16() ' option flags
            While r.Remaining > 0
                Dim b = r.B(r.Pos)
                If b = &HFF OrElse b = &H80 OrElse b = &HFE Then r.Pos += 1 : Exit While
                c.Params.Add(ReadParam(r))
            End While
            calls.Add(c)
        End While
        Return calls
    End Function

    Private Function ReadParam(r As TdsReader) As SqlParam
        Dim p As New SqlParam() With {.Name = r.BVarChar()}
        ' Only the by-reference bit is kept. The default-value bit (0x02), which SQL Server
        ' honours, is ignored.
        p.IsOutput = (r.U8() And 1) <> 0
        Dim t = r.U8(), v As Object = DBNull.Value, n As Integer
        Select Case t
            Case &H1F : p.SqlTypeName = "nvarchar" ' NULLTYPE
            Case &H30, &H32, &H34, &H38, &H7F, &H3B, &H3E, &H3C, &H7A, &H3D, &H3A ' fixed-length types
                n = If(t = &H30 OrElse t = &H32, 1, If(t = &H34, 2, If(t = &H7F OrElse t = &H3E OrElse t = &H3C OrElse t = &H3D, 8, 4)))
                Dim tn = If(t = &H30, &H26, If(t = &H32, &H68, If(t = &H34 OrElse t = &H38 OrElse t = &H7F, &H26, If(t = &H3B OrElse t = &H3E, &H6D, If(t = &H3C OrElse t = &H7A, &H6E, &H6F)))))
                v = Fixed(r, tn, n, p)
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24
                Dim maxLen = r.U8()
                n = r.U8()
                If n = 0 Then Fixed(Nothing, t, maxLen, p) Else v = Fixed(r, t, n, p)
            Case &H6A, &H6C
                r.U8() : Dim prec = r.U8(), scale = r.U8()
                p.SqlTypeName = If(t = &H6C, "numeric", "decimal")
                n = r.U8()
                If n > 0 Then
                    Dim sign = r.U8()
                    Dim m = New BigInteger(r.Take(n - 1).Concat({CByte(0)}).ToArray())
                    ' SQL Server keeps decimal values of up to 38 digits. Here the scale is cut to
                    ' 28 by integer division, which drops the extra digits, and a mantissa wider
                    ' than 96 bits fails with 8114.
                    If scale > 28 Then m /= BigInteger.Pow(10, scale - 28) : scale = 28
                    Dim b = m.ToByteArray().Concat(New Byte(11) {}).ToArray()
                    If m.GetByteCount(True) > 12 Then Throw New SqlEngineException(8114, "Error converting data type numeric to decimal (value out of range).")
                    v = New Decimal(BitConverter.ToInt32(b, 0), BitConverter.ToInt32(b, 4), BitConverter.ToInt32(b, 8), sign = 0, scale)
                End If
            Case &H28
                p.SqlTypeName = "date" : n = r.U8()
                If n > 0 Then v = New DateTime(CLng(r.UN(3)) * TimeSpan.TicksPerDay)
            Case &H29, &H2A, &H2B
                Dim scale = r.U8()
                p.SqlTypeName = If(t = &H29, "time", If(t = &H2A, "datetime2", "datetimeoffset"))
                n = r.U8()
                If n > 0 Then
                    Dim tl = If(scale <= 2, 3, If(scale <= 4, 4, 5))
                    Dim ticks = CLng(r.UN(tl)) * CLng(Math.Pow(10, 7 - scale))
                    If t = &H29 Then
                        v = TimeSpan.FromTicks(ticks)
                    Else
                        Dim dt = New DateTime(CLng(r.UN(3)) * TimeSpan.TicksPerDay + ticks)
                        If t = &H2A Then
                            v = dt
                        Else
                            Dim off = TimeSpan.FromMinutes(BitConverter.ToInt16(r.Take(2), 0))
                            v = New DateTimeOffset(dt + off, off)
                        End If
                    End If
                End If
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD
                Dim maxLen = r.U16()
                Dim isChar = t <> &HA5 AndAlso t <> &HAD, isUni = t = &HE7 OrElse t = &HEF
                ' The collation is skipped, and char and varchar bytes are always decoded as
                ' Latin-1. SQL Server uses the code page of the collation that was sent.
                If isChar Then r.Take(5) ' collation
                p.SqlTypeName = {"nvarchar", "nchar", "varchar", "char", "varbinary", "binary"}(Array.IndexOf(New Byte() {&HE7, &HEF, &HA7, &HAF, &HA5, &HAD}, t))
                Dim b = If(maxLen = &HFFFF, ReadPlp(r), ReadUShortLen(r))
                If b IsNot Nothing Then v = If(isUni, Encoding.Unicode.GetString(b), If(isChar, CObj(Encoding.Latin1.GetString(b)), b))
            Case &H63, &H23, &H22 ' ntext, text, image: 4-byte max length, collation for text types, 4-byte length value
                r.I32()
                If t <> &H22 Then r.Take(5)
                p.SqlTypeName = If(t = &H63, "ntext", If(t = &H23, "text", "image"))
                n = r.I32()
                If n >= 0 Then
                    Dim b = r.Take(n)
                    v = If(t = &H63, Encoding.Unicode.GetString(b), If(t = &H23, CObj(Encoding.Latin1.GetString(b)), b))
                End If
            Case Else
                ' Types outside these cases, such as xml, sql_variant and table-valued parameters,
                ' are rejected here, although SQL Server accepts them.
                Throw New SqlEngineException(8016, String.Format("The incoming tabular data stream (TDS) remote procedure call (RPC) protocol stream is incorrect. Parameter ({0}): Data type 0x{1:X2} is not supported by this server.", p.Name, t))
        End Select
        p.Value = v
        Return p
    End Function

    ' Fixed-size values of the nullable families INTN/BITN/FLTN/MONEYN/DATETIMN/GUID (r Nothing: set the type name only).
    Private Function Fixed(r As TdsReader, t As Integer, n As Integer, p As SqlParam) As Object
        Select Case t
            Case &H26
                p.SqlTypeName = If(n = 1, "tinyint", If(n = 2, "smallint", If(n = 8, "bigint", "int")))
                If r Is Nothing Then Return Nothing
                Select Case n
                    Case 1 : Return r.U8()
                    Case 2 : Return BitConverter.ToInt16(r.Take(2), 0)
                    Case 8 : Return r.I64()
                    Case Else : Return r.I32()
                End Select
            Case &H68
                p.SqlTypeName = "bit"
                Return If(r Is Nothing, Nothing, CObj(r.U8() <> 0))
            Case &H6D
                p.SqlTypeName = If(n = 4, "real", "float")
                If r Is Nothing Then Return Nothing
                Return If(n = 4, CObj(BitConverter.ToSingle(r.Take(4), 0)), BitConverter.ToDouble(r.Take(8), 0))
            Case &H6E
                p.SqlTypeName = If(n = 4, "smallmoney", "money")
                If r Is Nothing Then Return Nothing
                If n = 4 Then Return r.I32() / 10000D
                Dim hi = CLng(r.I32()), lo = CLng(r.UN(4))
                Return ((hi << 32) Or lo) / 10000D
            Case &H6F
                p.SqlTypeName = If(n = 4, "smalldatetime", "datetime")
                If r Is Nothing Then Return Nothing
                If n = 4 Then
                    Dim d = r.U16(), m = r.U16()
                    Return Base1900.AddDays(d).AddMinutes(m)
                End If
                Dim days = r.I32(), t300 = CLng(r.UN(4))
                Return Base1900.AddDays(days).AddTicks(CLng(Math.Floor(t300 / 0.3R + 0.5R)) * TimeSpan.TicksPerMillisecond)
            Case Else ' &H24 uniqueidentifier
                p.SqlTypeName = "uniqueidentifier"
                Return If(r Is Nothing, Nothing, CObj(New Guid(r.Take(16))))
        End Select
    End Function

    Private Function ReadUShortLen(r As TdsReader) As Byte()
        Dim n = r.U16()
        Return If(n = &HFFFF, Nothing, r.Take(n))
    End Function

    ' PLP: 8-byte total (all ones = NULL), then chunks with 4-byte lengths up to a zero terminator.
    Private Function ReadPlp(r As TdsReader) As Byte()
        If r.I64() = -1L Then Return Nothing
        Dim ms As New IO.MemoryStream()
        Do
            Dim n = r.I32()
            If n = 0 Then Exit Do
            ms.Write(r.Take(n), 0, n)
        Loop
        Return ms.ToArray()
    End Function
End Module
