' Stand-in for MessagingToolkit.QRCode's QRCodeEncoder (namespace MessagingToolkit.QRCode.Codec):
' only the members the program calls. The symbol itself is made by QRCoder.
Imports System.Drawing
Imports System.Text
Imports QRCoder

Namespace MessagingToolkit.QRCode.Codec

    Public Class QRCodeEncoder

        Public Enum ENCODE_MODE
            [BYTE]
        End Enum

        Public Enum ERROR_CORRECTION
            L
            M
            Q
            H
        End Enum

        ' Pixels per module; QRCoder's module matrix already has the 4-module white border.
        Private Const ModulePixels As Integer = 4

        Public Property QRCodeEncodeMode As ENCODE_MODE = ENCODE_MODE.BYTE
        Public Property QRCodeErrorCorrect As ERROR_CORRECTION = ERROR_CORRECTION.M
        ' 0, the only value the program sets, takes the smallest version that holds the data.
        Public Property QRCodeVersion As Integer

        ' The text goes into the symbol as the bytes of the given encoding (byte mode).
        Public Function Encode(content As String, encoding As Encoding) As Bitmap
            Dim level As QRCodeGenerator.ECCLevel
            Select Case QRCodeErrorCorrect
                Case ERROR_CORRECTION.L : level = QRCodeGenerator.ECCLevel.L
                Case ERROR_CORRECTION.Q : level = QRCodeGenerator.ECCLevel.Q
                Case ERROR_CORRECTION.H : level = QRCodeGenerator.ECCLevel.H
                Case Else : level = QRCodeGenerator.ECCLevel.M
            End Select

            Using generator As New QRCodeGenerator()
                Using data As QRCodeData = generator.CreateQrCode(encoding.GetBytes(If(content, "")), level)
                    Dim modules = data.ModuleMatrix
                    Dim size As Integer = modules.Count
                    Dim side As Integer = size * ModulePixels
                    Dim bmp As New Bitmap(side, side)
                    Using g As Graphics = Graphics.FromImage(bmp)
                        g.Clear(Color.White)
                        For y As Integer = 0 To size - 1
                            For x As Integer = 0 To size - 1
                                If modules(y)(x) Then
                                    g.FillRectangle(Brushes.Black, x * ModulePixels, y * ModulePixels, ModulePixels, ModulePixels)
                                End If
                            Next
                        Next
                    End Using
                    Return bmp
                End Using
            End Using
        End Function
    End Class

End Namespace
