Imports System.Globalization
Imports System.IO
Imports System.Text

''' <summary>
''' QR payload of a simplified tax invoice: five tag-length-value fields (1 seller name, 2 VAT
''' number, 3 time stamp, 4 invoice total with VAT, 5 VAT total), each value in UTF-8, one byte for
''' the tag and one for the length, the whole in Base64.
''' </summary>
Public Class TLVCls
    Private ReadOnly tlvBytes As Byte()

    ''' <summary>
    ''' The amounts are written with a dot as decimal separator and without trailing zeros, e.g.
    ''' 115.5 gives "115.5".
    ''' </summary>
    Public Sub New(ByVal sellerName As String, ByVal vatNumber As String, ByVal timeStamp As String, ByVal invoiceTotal As Double, ByVal vatTotal As Double)
        Using ms As New MemoryStream()
            WriteField(ms, 1, sellerName)
            WriteField(ms, 2, vatNumber)
            WriteField(ms, 3, timeStamp)
            WriteField(ms, 4, invoiceTotal.ToString(CultureInfo.InvariantCulture))
            WriteField(ms, 5, vatTotal.ToString(CultureInfo.InvariantCulture))
            tlvBytes = ms.ToArray()
        End Using
    End Sub

    ''' <summary>
    ''' The length is one byte, so a value longer than 255 UTF-8 bytes throws.
    ''' </summary>
    Private Shared Sub WriteField(ByVal ms As MemoryStream, ByVal tag As Byte, ByVal value As String)
        Dim valueBytes As Byte() = Encoding.UTF8.GetBytes(If(value, ""))
        ms.WriteByte(tag)
        ms.WriteByte(CByte(valueBytes.Length))
        ms.Write(valueBytes, 0, valueBytes.Length)
    End Sub

    Public Function ToBase64() As String
        Return Convert.ToBase64String(tlvBytes)
    End Function
End Class
