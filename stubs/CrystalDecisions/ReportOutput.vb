' Part of the Crystal Reports stand-in: turns what a ReportDocument holds (report name, parameter
' values, formulas, selection formula, table logon, bound tables, else the rows its selection
' formula names) into the lines and tables that the viewer shows, PrintToPrinter prints and Export
' writes (PDF through iTextSharp, or text). A table of more than WideTable columns is shown one
' record at a time, field by field.
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports CrystalDecisions.Shared
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Namespace CrystalDecisions.CrystalReports.Engine

    Friend Module ReportOutput

        ' "Label", "value" pairs describing the report.
        Function Details(doc As ReportDocument, selectionFormula As String) As List(Of String())
            Dim rows As New List(Of String())
            rows.Add({"Report", ReportName(doc)})
            For Each p As ParameterFieldDefinition In doc.DataDefinition.ParameterFields
                rows.Add({"Parameter " & p.ParameterFieldName, FormatValue(p.CurrentValue)})
            Next
            For Each f As FormulaFieldDefinition In doc.DataDefinition.FormulaFields
                rows.Add({"Formula " & f.Name, f.Text})
            Next
            If Not String.IsNullOrEmpty(selectionFormula) Then rows.Add({"Selection formula", selectionFormula})
            For Each t As Table In AllTables(doc)
                Dim ci = t.LogOnInfo.ConnectionInfo
                If Not String.IsNullOrEmpty(ci.ServerName) OrElse Not String.IsNullOrEmpty(ci.DatabaseName) Then
                    rows.Add({"Table " & t.Name, "server " & ci.ServerName & ", database " & ci.DatabaseName &
                              If(ci.IntegratedSecurity, ", Windows sign-in", ", user " & ci.UserID)})
                End If
            Next
            Return rows
        End Function

        Function ReportName(doc As ReportDocument) As String
            Dim name As String = If(doc.FileName, "")
            Return name.Substring(Math.Max(name.LastIndexOf("\"c), name.LastIndexOf("/"c)) + 1)
        End Function

        ' The report's tables and those of its subreports.
        Function AllTables(doc As ReportDocument) As List(Of Table)
            Dim list As New List(Of Table)
            For Each t As Table In doc.Database.Tables
                list.Add(t)
            Next
            For Each sr As ReportDocument In doc.Subreports
                list.AddRange(AllTables(sr))
            Next
            Return list
        End Function

        Function BoundTables(doc As ReportDocument) As List(Of Table)
            Return AllTables(doc).Where(Function(t) t.Data IsNot Nothing).ToList()
        End Function

        Const WideTable As Integer = 12

        ' The tables bound by the program, else the table the selection formula names, read from
        ' the database of the report's table logon (its notes are added to details).
        Function ShownTables(doc As ReportDocument, selectionFormula As String, details As List(Of String())) As List(Of Table)
            Dim bound = BoundTables(doc)
            If bound.Count > 0 Then Return bound
            Dim read = FormulaRows.Read(doc, selectionFormula, details)
            Return If(read Is Nothing, bound, New List(Of Table) From {read})
        End Function

        Function FormatValue(v As Object) As String
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
            If TypeOf v Is Date Then
                Dim d = CDate(v)
                Return If(d.TimeOfDay = TimeSpan.Zero, d.ToString("yyyy-MM-dd"), d.ToString("yyyy-MM-dd HH:mm:ss"))
            End If
            If TypeOf v Is Array Then
                Return String.Join(", ", CType(v, Array).Cast(Of Object)().Select(Function(x) FormatValue(x)))
            End If
            Return v.ToString()
        End Function

        Function PlainText(doc As ReportDocument, selectionFormula As String) As String
            Dim sb As New System.Text.StringBuilder()
            Dim info = Details(doc, selectionFormula)
            Dim tables = ShownTables(doc, selectionFormula, info)
            For Each d In info
                sb.AppendLine(d(0) & ": " & d(1))
            Next
            For Each t In tables
                sb.AppendLine()
                sb.AppendLine("Table " & t.Name & " (" & t.Data.Rows.Count & " rows)")
                Dim cols = t.Data.Columns.Cast(Of DataColumn)().ToList()
                If cols.Count > WideTable Then
                    For Each r As DataRow In t.Data.Rows
                        sb.AppendLine()
                        For Each c In cols
                            sb.AppendLine(c.ColumnName & ": " & FormatValue(r(c)))
                        Next
                    Next
                    Continue For
                End If
                Dim widths = cols.Select(Function(c) Math.Min(40, Math.Max(c.ColumnName.Length,
                    If(t.Data.Rows.Count = 0, 0, t.Data.Rows.Cast(Of DataRow)().Max(Function(r) FormatValue(r(c)).Length))))).ToList()
                sb.AppendLine(String.Join(" | ", cols.Select(Function(c, i) Cell(c.ColumnName, widths(i)))))
                For Each r As DataRow In t.Data.Rows
                    sb.AppendLine(String.Join(" | ", cols.Select(Function(c, i) Cell(FormatValue(r(c)), widths(i)))))
                Next
            Next
            Return sb.ToString()
        End Function

        Private Function Cell(s As String, width As Integer) As String
            If s.Length > width Then Return s.Substring(0, width)
            Return s.PadRight(width)
        End Function

        ''' <summary>
        ''' Prints the plain-text listing that PlainText builds, in 8-point monospace with as many
        ''' lines per page as fit the margins. Crystal's PrintToPrinter prints the report's designed
        ''' pages instead. As there, an endPage of zero or less prints to the end, and pages before
        ''' startPage are skipped.
        ''' </summary>
        Sub Print(doc As ReportDocument, copies As Integer, collated As Boolean, startPage As Integer, endPage As Integer)
            Dim lines = PlainText(doc, doc.RecordSelectionFormula).Replace(vbCrLf, vbLf).Split(CChar(vbLf))
            Dim next_line As Integer = 0
            Dim page As Integer = 0
            Using pd As New PrintDocument()
                pd.PrintController = New StandardPrintController()
                pd.DocumentName = ReportName(doc)
                If Not String.IsNullOrEmpty(doc.PrintOptions.PrinterName) Then pd.PrinterSettings.PrinterName = doc.PrintOptions.PrinterName
                pd.PrinterSettings.Copies = CShort(Math.Max(1, copies))
                pd.PrinterSettings.Collate = collated
                Using font As New System.Drawing.Font(FontFamily.GenericMonospace, 8)
                    AddHandler pd.PrintPage,
                        Sub(sender As Object, e As PrintPageEventArgs)
                            Dim perPage = Math.Max(1, CInt(Math.Floor(e.MarginBounds.Height / font.GetHeight(e.Graphics))))
                            ' Pages before the first one asked for are skipped, not printed.
                            If page = 0 AndAlso startPage > 1 Then
                                page = startPage - 1
                                next_line = page * perPage
                            End If
                            page += 1
                            Dim y As Single = e.MarginBounds.Top
                            For i = next_line To Math.Min(lines.Length, next_line + perPage) - 1
                                e.Graphics.DrawString(lines(i), font, Brushes.Black, e.MarginBounds.Left, y)
                                y += font.GetHeight(e.Graphics)
                            Next
                            next_line += perPage
                            e.HasMorePages = next_line < lines.Length AndAlso (endPage <= 0 OrElse page < endPage)
                        End Sub
                    pd.Print()
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Writes a PDF of the details and the table rows, not of the report's designed layout as
        ''' Crystal's Export does. Tables of seven to WideTable columns get a landscape page, and
        ''' cells holding Arabic run right to left.
        ''' </summary>
        Sub WritePdf(doc As ReportDocument, path As String)
            Dim lines = Details(doc, doc.RecordSelectionFormula)
            Dim tables = ShownTables(doc, doc.RecordSelectionFormula, lines)
            Dim wide = tables.Any(Function(t) t.Data.Columns.Count > 6 AndAlso t.Data.Columns.Count <= WideTable)
            Dim baseFont = PdfBaseFont()
            Dim textFont As New iTextSharp.text.Font(baseFont, 8)
            Dim titleFont As New iTextSharp.text.Font(baseFont, 12, iTextSharp.text.Font.BOLD)
            Using fs As New FileStream(path, FileMode.Create, FileAccess.Write)
                Dim pdf As New Document(If(wide, PageSize.A4.Rotate(), PageSize.A4), 30, 30, 30, 30)
                PdfWriter.GetInstance(pdf, fs)
                pdf.Open()
                pdf.Add(New Paragraph(ReportName(doc), titleFont))
                Dim info As New PdfPTable(2) With {.WidthPercentage = 100, .SpacingBefore = 6}
                info.SetWidths(New Single() {1, 3})
                For Each d In lines.Skip(1)
                    info.AddCell(PdfCell(d(0), textFont))
                    info.AddCell(PdfCell(d(1), textFont))
                Next
                If info.Rows.Count > 0 Then pdf.Add(info)
                For Each t In tables
                    pdf.Add(New Paragraph("Table " & t.Name & " (" & t.Data.Rows.Count & " rows)", titleFont) With {.SpacingBefore = 10})
                    If t.Data.Columns.Count = 0 Then Continue For
                    If t.Data.Columns.Count > WideTable Then
                        For Each r As DataRow In t.Data.Rows
                            Dim record As New PdfPTable(4) With {.WidthPercentage = 100, .SpacingBefore = 6}
                            record.SetWidths(New Single() {1, 2, 1, 2})
                            For Each c As DataColumn In t.Data.Columns
                                Dim h = PdfCell(c.ColumnName, textFont)
                                h.GrayFill = 0.85F
                                record.AddCell(h)
                                record.AddCell(PdfCell(FormatValue(r(c)), textFont))
                            Next
                            record.CompleteRow()
                            pdf.Add(record)
                        Next
                        Continue For
                    End If
                    Dim grid As New PdfPTable(t.Data.Columns.Count) With {.WidthPercentage = 100, .HeaderRows = 1, .SpacingBefore = 4}
                    For Each c As DataColumn In t.Data.Columns
                        Dim h = PdfCell(c.ColumnName, textFont)
                        h.GrayFill = 0.85F
                        grid.AddCell(h)
                    Next
                    For Each r As DataRow In t.Data.Rows
                        For Each c As DataColumn In t.Data.Columns
                            grid.AddCell(PdfCell(FormatValue(r(c)), textFont))
                        Next
                    Next
                    pdf.Add(grid)
                Next
                pdf.Close()
            End Using
        End Sub

        ' Arabic text is laid out right to left.
        Private Function PdfCell(text As String, font As iTextSharp.text.Font) As PdfPCell
            Dim c As New PdfPCell(New Phrase(text, font))
            If text.Any(Function(ch) ch >= ChrW(&H600) AndAlso ch <= ChrW(&H6FF)) Then c.RunDirection = PdfWriter.RUN_DIRECTION_RTL
            Return c
        End Function

        ' A Unicode font of the machine (Arial on Windows, DejaVu Sans on Linux), else Helvetica.
        Private Function PdfBaseFont() As BaseFont
            Dim candidates = {IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Fonts), "arial.ttf"),
                              "/usr/share/fonts/truetype/dejavu/DejaVuSans.ttf"}
            For Each f In candidates
                If File.Exists(f) Then Return BaseFont.CreateFont(f, BaseFont.IDENTITY_H, BaseFont.EMBEDDED)
            Next
            Return BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
        End Function

    End Module

End Namespace
