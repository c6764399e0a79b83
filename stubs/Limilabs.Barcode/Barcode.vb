' Stand-in for the Limilabs.Barcode library (BarcodeFactory, BaseBarcode, Symbology, RotationType,
' Limilabs.Licensing.LicenseHelper): only the members the program calls. The bars are drawn from
' the symbol that ZXing.Net encodes for Number, so a scanner reads Number back.
Imports System.Drawing
Imports ZXing
Imports ZXing.OneD

Namespace Limilabs.Barcode

    ' The symbologies offered in the settings' barcode list; each one is rendered through ZXing.Net.
    Public Enum Symbology
        Code128
        Code128A
        Code128B
        Code128C
        Code39
        Code93
        EAN13
        EAN8
        UPCA
        UPCE
        Codabar
        I2of5
    End Enum

    Public Enum RotationType
        None
        Rotate0
        Rotate90
        Rotate180
        Rotate270
    End Enum

    Public Class BarcodeFactory
        Public Shared Function GetBarcode(symbology As Symbology) As BaseBarcode
            Return New BaseBarcode(symbology)
        End Function
    End Class

    Public Class BaseBarcode
        Private ReadOnly _symbology As Symbology

        Public Property Number As String = ""
        ' Bar height in pixels.
        Public Property Height As Integer = 50
        ' Width in pixels of one module (the narrowest bar).
        Public Property NarrowBarWidth As Integer = 1
        ' Code 128 and the EAN/UPC family always carry their check character; for Code 39 and
        ' Codabar this adds none, as ZXing writes the data as given.
        Public Property ChecksumAdd As Boolean
        Public Property Rotation As RotationType = RotationType.None

        Friend Sub New(symbology As Symbology)
            _symbology = symbology
        End Sub

        ' Draws the barcode with a quiet zone of 10 modules on each side.
        Public Function Render() As Bitmap
            Dim format As BarcodeFormat
            Dim hints As New Dictionary(Of EncodeHintType, Object)
            hints(EncodeHintType.MARGIN) = 10
            Select Case _symbology
                Case Symbology.Code128 : format = BarcodeFormat.CODE_128
                Case Symbology.Code128A
                    format = BarcodeFormat.CODE_128
                    hints(EncodeHintType.FORCE_CODE_SET) = "A"
                Case Symbology.Code128B
                    format = BarcodeFormat.CODE_128
                    hints(EncodeHintType.FORCE_CODE_SET) = "B"
                Case Symbology.Code128C
                    format = BarcodeFormat.CODE_128
                    hints(EncodeHintType.FORCE_CODE_SET) = "C"
                Case Symbology.Code39 : format = BarcodeFormat.CODE_39
                Case Symbology.Code93 : format = BarcodeFormat.CODE_93
                Case Symbology.EAN13 : format = BarcodeFormat.EAN_13
                Case Symbology.EAN8 : format = BarcodeFormat.EAN_8
                Case Symbology.UPCA : format = BarcodeFormat.UPC_A
                Case Symbology.UPCE : format = BarcodeFormat.UPC_E
                Case Symbology.Codabar : format = BarcodeFormat.CODABAR
                Case Else : format = BarcodeFormat.ITF
            End Select

            Dim matrix = New MultiFormatWriter().encode(If(Number, ""), format, 0, 1, hints)
            Dim moduleWidth As Integer = Math.Max(1, NarrowBarWidth)
            Dim barHeight As Integer = Math.Max(1, Height)
            Dim bmp As New Bitmap(matrix.Width * moduleWidth, barHeight)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                For x As Integer = 0 To matrix.Width - 1
                    If matrix(x, 0) Then g.FillRectangle(Brushes.Black, x * moduleWidth, 0, moduleWidth, barHeight)
                Next
            End Using
            Select Case Rotation
                Case RotationType.Rotate90 : bmp.RotateFlip(RotateFlipType.Rotate90FlipNone)
                Case RotationType.Rotate180 : bmp.RotateFlip(RotateFlipType.Rotate180FlipNone)
                Case RotationType.Rotate270 : bmp.RotateFlip(RotateFlipType.Rotate270FlipNone)
            End Select
            Return bmp
        End Function

        ' Draws the same bars on a printer or preview surface with the top left corner at (x, y);
        ' the callers work out x, y, Height and NarrowBarWidth in device pixels.
        Public Sub Render(g As Graphics, x As Single, y As Single)
            Using bmp As Bitmap = Render()
                Dim unit = g.PageUnit
                Dim mode = g.InterpolationMode
                g.PageUnit = GraphicsUnit.Pixel
                g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                g.DrawImage(bmp, x, y, bmp.Width, bmp.Height)
                g.InterpolationMode = mode
                g.PageUnit = unit
            End Using
        End Sub
    End Class

End Namespace

Namespace Limilabs.Licensing

    ' The program asks for the machine-wide key store before it renders; there is no licence key
    ' here, so only the choice is kept.
    Public Class LicenseHelper
        Public Shared Property MachineKeyStore As Boolean

        Public Shared Sub UseMachineKeyStore(value As Boolean)
            MachineKeyStore = value
        End Sub
    End Class

End Namespace
