Imports System.Drawing.Printing

Partial Public Class counterOpeningBalance
    Inherits System.Windows.Forms.Form

    'thermal printr section
    'thermal printr section
    Private Sub print_doc()
        ' An empty or unset printer name skips printing silently.
        If Len(reciept_ptr_str) > 0 Then
            PrintDocument1.PrinterSettings.PrinterName = reciept_ptr_str
            PrintDocument1.Print()
        End If
    End Sub
    ''' <summary>
    ''' Text wider than pageWidth minus 10 gets a negative x.
    ''' </summary>
    Private Sub RightAlignText(ByVal e As PrintPageEventArgs, ByVal text As String, ByVal yPos As Integer, ByVal font As Font)
        'size in pxl of my text ininch I think its 100 pxls per inch
        Dim m As SizeF = e.Graphics.MeasureString(text, font)
        'set the x coordinate so that the string is right aligned
        Dim xPos As Integer = CInt(pageWidth - m.Width - 10) 'the -10 allows a right margin of 10 pxls wide
        'draw the string now
        e.Graphics.DrawString(text, font, brush, xPos, yPos)

    End Sub
    Private Function GetAutoFontSize(ByVal e As PrintPageEventArgs, ByVal text As String, ByVal maxWidth As Integer, ByVal baseFont As Font) As Font
        Dim ff As Font = baseFont
        Dim m As SizeF = e.Graphics.MeasureString(text, ff)
        ' Stops at 10 points even if the text is still too wide, so the font may exceed maxWidth.
        ' For example, a 14-point font shrinks to 10 at most, in four steps.
        While m.Width > maxWidth AndAlso ff.Size > 10.0F
            Dim nf As Font = New Font(ff.FontFamily, ff.Size - 1, ff.Style)
            If ff IsNot baseFont Then ff.Dispose()
            ff = nf
            m = e.Graphics.MeasureString(text, ff)
        End While
        Return ff
    End Function

End Class
