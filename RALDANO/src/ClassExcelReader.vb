' Turns a spreadsheet or delimited text file into a DataTable of string columns, using the first
' row as column names and the later non-blank rows as data. ReadExcelOrCsvFile is the entry point:
' it first picks parsers by file extension, then tries every parser in a fixed order until one
' returns at least one data row. The XLSX zip reader, the XML 2003 reader, the regex HTML reader,
' the binary reader and the CSV reader work on the file alone and share no state. The binary
' reader is ExtractOle2WorkbookStream followed by DecodeBiff8Stream and its helpers. The OLE DB
' reader depends on a provider installed on the machine. The parsers catch errors and report
' failure as Nothing, and the five file-based ones give blank headers Column_n names and duplicate
' headers numeric suffixes.
Imports System.IO.Compression
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml.Linq
Imports System.Data.OleDb

''' <summary>
''' Holds only Shared functions and no fields, so no state carries over from one file to the next.
''' </summary>
Public Class ClassExcelReader

    ''' <summary>
    ''' Returns the first table that has at least one data row. A file that holds only a header row
    ''' counts as unreadable for every parser and comes back as Nothing.
    ''' </summary>
    Public Shared Function ReadExcelOrCsvFile(ByVal filePath As String) As DataTable
        ' A null, empty or missing path returns Nothing before any parser runs.
        If String.IsNullOrEmpty(filePath) OrElse Not System.IO.File.Exists(filePath) Then
            Return Nothing
        End If

        ' The extension is compared in lower case, so .CSV and .Csv take the .csv branch.
        Dim ext As String = System.IO.Path.GetExtension(filePath).ToLower()

        ' .txt files go straight to the delimited parser, just as .csv files do.
        If ext = ".csv" OrElse ext = ".txt" Then
            Dim csvDt As DataTable = ParseCsv(filePath)
            If csvDt IsNot Nothing AndAlso csvDt.Rows.Count > 0 Then Return csvDt
        ElseIf ext = ".xlsx" Then
            ' Only an .xlsx file is opened as a zip here. Other extensions reach the zip reader
            ' only through the fallbacks below.
            Dim xlsxDt As DataTable = ParseXlsx(filePath)
            If xlsxDt IsNot Nothing AndAlso xlsxDt.Rows.Count > 0 Then Return xlsxDt
        ElseIf ext = ".xml" Then
            ' A .xml file that is not SpreadsheetML yields no rows and drops through to the
            ' fallbacks.
            Dim xmlDt As DataTable = ParseExcelXml(filePath)
            If xmlDt IsNot Nothing AndAlso xmlDt.Rows.Count > 0 Then Return xmlDt
        ElseIf ext = ".xls" Then
            ' Try the XML parser first because many business systems export "XLS" in Excel XML format
            Dim xmlDt As DataTable = ParseExcelXml(filePath)
            If xmlDt IsNot Nothing AndAlso xmlDt.Rows.Count > 0 Then Return xmlDt

            ' Then try HTML table parsing (some systems output HTML pretending to be XLS)
            Dim htmlDt As DataTable = ParseHtmlTable(filePath)
            If htmlDt IsNot Nothing AndAlso htmlDt.Rows.Count > 0 Then Return htmlDt

            ' Then try native BIFF8 OLE2 parsing
            Dim biffDt As DataTable = ParseBiff8(filePath)
            If biffDt IsNot Nothing AndAlso biffDt.Rows.Count > 0 Then Return biffDt

            ' Finally, check if it's actually a disguised CSV/TXT delimited file
            Dim csvDt As DataTable = ParseCsv(filePath)
            If csvDt IsNot Nothing AndAlso csvDt.Rows.Count > 0 Then Return csvDt
        End If

        ' General Fallbacks if extension is unknown or parsing returned empty for the known format
        ' 1. Try XLSX
        Try
            ' Every branch above that found no rows falls through to here, so a parser already
            ' tried runs again. The order here differs from the .xls chain: XLSX comes first and
            ' HTML runs after BIFF8.
            Dim xl As DataTable = ParseXlsx(filePath)
            If xl IsNot Nothing AndAlso xl.Rows.Count > 0 Then Return xl
        Catch
        End Try
        ' 2. Try Excel XML
        Try
            Dim xmlDt As DataTable = ParseExcelXml(filePath)
            If xmlDt IsNot Nothing AndAlso xmlDt.Rows.Count > 0 Then Return xmlDt
        Catch
        End Try
        ' 3. Try BIFF8
        Try
            ' The BIFF reader checks the file signature itself, so non-binary input returns
            ' Nothing quickly.
            Dim bt As DataTable = ParseBiff8(filePath)
            If bt IsNot Nothing AndAlso bt.Rows.Count > 0 Then Return bt
        Catch
        End Try
        ' 4. Try HTML
        Try
            Dim ht As DataTable = ParseHtmlTable(filePath)
            If ht IsNot Nothing AndAlso ht.Rows.Count > 0 Then Return ht
        Catch
        End Try
        ' 5. Try CSV/TXT
        Try
            ' The delimited parser accepts almost any text, so it runs after the structured
            ' formats have had their chance.
            Dim c As DataTable = ParseCsv(filePath)
            If c IsNot Nothing AndAlso c.Rows.Count > 0 Then Return c
        Catch
        End Try
        ' 6. Try OLEDB (catch-all legacy wrapper)
        Try
            ' OLE DB comes last because it needs an installed provider. Without one, opening the
            ' connection throws and the attempt yields Nothing.
            Dim oledb As DataTable = TryParseOleDb(filePath)
            If oledb IsNot Nothing AndAlso oledb.Rows.Count > 0 Then Return oledb
        Catch
        End Try

        ' Reached when no parser produced a data row, so callers must handle Nothing.
        Return Nothing
    End Function

    ''' <summary>
    ''' Converts the letter prefix of a cell reference to a zero-based column index, reading it in
    ''' base 26 with A as 1. For "AB12", A gives 1, then 1*26 + 2 = 28, and subtracting one returns
    ''' 27. Anything after the first non-letter is ignored. A reference with no leading letter
    ''' returns 0, the same as column A.
    ''' </summary>
    Public Shared Function GetXlsxColumnIndex(ByVal cellRef As String) As Integer
        If String.IsNullOrEmpty(cellRef) Then Return 0
        Dim colStr As String = ""
        For Each c As Char In cellRef
            If Char.IsLetter(c) Then
                ' Upper-casing makes lower-case references such as "b3" map the same as "B3".
                colStr &= Char.ToUpper(c)
            Else
                Exit For
            End If
        Next
        If String.IsNullOrEmpty(colStr) Then Return 0
        Dim colIndex As Integer = 0
        For Each c As Char In colStr
            ' Asc of an upper-case letter minus 64 gives A=1 through Z=26, and each earlier letter
            ' is worth 26 times the next.
            colIndex = colIndex * 26 + (Asc(c) - 64)
        Next
        ' Math.Max keeps the returned index from going below zero.
        Return Math.Max(0, colIndex - 1)
    End Function

    ''' <summary>
    ''' Parses .xlsx files without users having to configure an OLE DB provider.
    ''' Extracts data directly from internal XML structures (zip archive).
    ''' </summary>
    Public Shared Function ParseXlsx(ByVal filePath As String) As DataTable
        ' Any failure, such as input that is not a zip or malformed XML inside it, lands in the
        ' final Catch, and the function returns Nothing.
        Try
            ' Read XML raw data inside ZIP
            Dim sharedStrings As New List(Of String)()
            ' The archive stays open for all three steps because every entry is opened from it.
            ' Shared strings are loaded before the sheet is parsed because "s" cells refer to them
            ' by index.
            Using archive As ZipArchive = ZipFile.OpenRead(filePath)
                ' 1. Load SharedStrings
                Dim ssEntry As ZipArchiveEntry = Nothing
                For Each e As ZipArchiveEntry In archive.Entries
                    If String.Equals(e.FullName, "xl/sharedStrings.xml", StringComparison.OrdinalIgnoreCase) Then
                        ssEntry = e
                        Exit For
                    End If
                Next

                If ssEntry IsNot Nothing Then
                    Using stream As System.IO.Stream = ssEntry.Open()
                        Dim xdocSS As XDocument = XDocument.Load(stream)
                        ' Shared strings are kept in document order, so a string's position in the
                        ' list equals the index that "s" cells store in their v element.
                        For Each siEl As XElement In xdocSS.Descendants().Where(Function(e) String.Equals(e.Name.LocalName, "si", StringComparison.OrdinalIgnoreCase))
                            Dim sb As New System.Text.StringBuilder()
                            ' A rich-text string splits its text over several t elements inside
                            ' runs. Appending them all rebuilds the full text.
                            For Each tEl As XElement In siEl.Descendants().Where(Function(e) String.Equals(e.Name.LocalName, "t", StringComparison.OrdinalIgnoreCase))
                                sb.Append(tEl.Value)
                            Next
                            ' Falls back to the whole si text when no t element held any.
                            If sb.Length = 0 AndAlso Not String.IsNullOrEmpty(siEl.Value) Then
                                sb.Append(siEl.Value)
                            End If
                            sharedStrings.Add(sb.ToString())
                        Next
                    End Using
                End If

                ' 2. Resolve target sheet file path
                Dim sheetTarget As String = Nothing
                ' Both workbook.xml and its relationship part are needed to map the first listed
                ' sheet to its part name. If either is absent, the fallbacks below decide which
                ' sheet is read.
                Dim wbEntry As ZipArchiveEntry = archive.Entries.FirstOrDefault(Function(e) String.Equals(e.FullName, "xl/workbook.xml", StringComparison.OrdinalIgnoreCase))
                Dim relsEntry As ZipArchiveEntry = archive.Entries.FirstOrDefault(Function(e) String.Equals(e.FullName, "xl/_rels/workbook.xml.rels", StringComparison.OrdinalIgnoreCase))

                ' Errors while resolving the sheet are swallowed so the fallback entry names can
                ' still be tried.
                Try
                    If wbEntry IsNot Nothing AndAlso relsEntry IsNot Nothing Then
                        Dim firstSheetRelId As String = ""
                        Using stream As System.IO.Stream = wbEntry.Open()
                            Dim xWB As XDocument = XDocument.Load(stream)
                            ' Only the first sheet element is taken, so the first tab in workbook
                            ' order is read, whichever tab was active.
                            Dim sheetEl As XElement = xWB.Descendants().FirstOrDefault(Function(e) String.Equals(e.Name.LocalName, "sheet", StringComparison.OrdinalIgnoreCase))
                            If sheetEl IsNot Nothing Then
                                ' The relationship id is matched by the local name "id", which
                                ' picks up the namespaced r:id attribute.
                                Dim ridAttr As XAttribute = sheetEl.Attributes().FirstOrDefault(Function(a) String.Equals(a.Name.LocalName, "id", StringComparison.OrdinalIgnoreCase))
                                If ridAttr IsNot Nothing Then
                                    firstSheetRelId = ridAttr.Value
                                End If
                            End If
                        End Using

                        If Not String.IsNullOrEmpty(firstSheetRelId) Then
                            Using stream As System.IO.Stream = relsEntry.Open()
                                Dim xRels As XDocument = XDocument.Load(stream)
                                ' Finds the Relationship element whose Id equals the sheet's
                                ' relationship id, ignoring case.
                                Dim relEl As XElement = xRels.Descendants().FirstOrDefault(Function(e)
                                                                                              Dim idAttr As XAttribute = e.Attributes().FirstOrDefault(Function(a) String.Equals(a.Name.LocalName, "Id", StringComparison.OrdinalIgnoreCase))
                                                                                              Return idAttr IsNot Nothing AndAlso String.Equals(idAttr.Value, firstSheetRelId, StringComparison.OrdinalIgnoreCase)
                                                                                          End Function)
                                If relEl IsNot Nothing Then
                                    Dim targetAttr As XAttribute = relEl.Attributes().FirstOrDefault(Function(a) String.Equals(a.Name.LocalName, "Target", StringComparison.OrdinalIgnoreCase))
                                    If targetAttr IsNot Nothing Then
                                        ' Targets are taken as relative to xl/ unless they already
                                        ' start with it. "worksheets/sheet1.xml" becomes
                                        ' "xl/worksheets/sheet1.xml", while
                                        ' "/xl/worksheets/sheet2.xml" loses its leading slash and
                                        ' is kept as is.
                                        sheetTarget = targetAttr.Value.TrimStart("/"c).Replace("\"c, "/"c)
                                        If Not sheetTarget.StartsWith("xl/", StringComparison.OrdinalIgnoreCase) Then
                                            sheetTarget = "xl/" & sheetTarget
                                        End If
                                    End If
                                End If
                            End Using
                        End If
                    End If
                Catch
                End Try

                ' Use resolved target or fallback to xl/worksheets/sheet1.xml
                Dim sheetEntry As ZipArchiveEntry = Nothing
                If Not String.IsNullOrEmpty(sheetTarget) Then
                    sheetEntry = archive.Entries.FirstOrDefault(Function(e) String.Equals(e.FullName, sheetTarget, StringComparison.OrdinalIgnoreCase))
                End If

                ' Used when the target was not resolved or no entry has that name.
                If sheetEntry Is Nothing Then
                    sheetEntry = archive.Entries.FirstOrDefault(Function(e) String.Equals(e.FullName, "xl/worksheets/sheet1.xml", StringComparison.OrdinalIgnoreCase))
                End If
                If sheetEntry Is Nothing Then
                    ' As a last resort, takes the first .xml entry under xl/worksheets/ in archive
                    ' order.
                    sheetEntry = archive.Entries.FirstOrDefault(Function(e) e.FullName.StartsWith("xl/worksheets/", StringComparison.OrdinalIgnoreCase) AndAlso e.FullName.EndsWith(".xml", StringComparison.OrdinalIgnoreCase))
                End If

                ' No worksheet entry means the archive is not a usable workbook.
                If sheetEntry Is Nothing Then Return Nothing

                ' 3. Parse Sheet XML
                Dim allRows As New List(Of Dictionary(Of Integer, String))()
                ' Stays -1 until a cell is seen, so a sheet whose rows have no cells is rejected
                ' below.
                Dim maxColumnIndex As Integer = -1

                Using stream As System.IO.Stream = sheetEntry.Open()
                    Dim xdocSheet As XDocument = XDocument.Load(stream)
                    ' Rows are stacked in document order, and the row's own r attribute is not
                    ' read. Rows missing from the XML therefore leave no gap, and the first row
                    ' element becomes the header.
                    Dim rowEls = xdocSheet.Descendants().Where(Function(e) String.Equals(e.Name.LocalName, "row", StringComparison.OrdinalIgnoreCase))

                    For Each rowEl As XElement In rowEls
                        Dim rowDict As New Dictionary(Of Integer, String)()
                        Dim cellEls = rowEl.Elements().Where(Function(e) String.Equals(e.Name.LocalName, "c", StringComparison.OrdinalIgnoreCase))
                        Dim lastColInRow As Integer = 0
                        Dim hasData As Boolean = False

                        For Each cEl As XElement In cellEls
                            Dim rAttr As XAttribute = cEl.Attributes().FirstOrDefault(Function(a) String.Equals(a.Name.LocalName, "r", StringComparison.OrdinalIgnoreCase))
                            ' A cell without an r attribute goes one column past the previous cell
                            ' in the row, or to column 0 if it is the first cell.
                            Dim colIndex As Integer = lastColInRow

                            If rAttr IsNot Nothing AndAlso Not String.IsNullOrEmpty(rAttr.Value) Then
                                colIndex = GetXlsxColumnIndex(rAttr.Value)
                            End If

                            Dim tAttr As XAttribute = cEl.Attributes().FirstOrDefault(Function(a) String.Equals(a.Name.LocalName, "t", StringComparison.OrdinalIgnoreCase))
                            ' The type attribute decides how the value is read. A cell with no
                            ' type falls to the default branch.
                            Dim cellType As String = If(tAttr IsNot Nothing, tAttr.Value.Trim(), "")
                            Dim cellValue As String = ""

                            If cellType = "s" Then
                                Dim vEl As XElement = cEl.Elements().FirstOrDefault(Function(e) String.Equals(e.Name.LocalName, "v", StringComparison.OrdinalIgnoreCase))
                                If vEl IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(vEl.Value) Then
                                    Dim ssIndex As Integer = 0
                                    ' An index that is not a number or is out of range leaves the
                                    ' cell empty instead of throwing.
                                    If Integer.TryParse(vEl.Value.Trim(), ssIndex) AndAlso ssIndex >= 0 AndAlso ssIndex < sharedStrings.Count Then
                                        cellValue = sharedStrings(ssIndex)
                                    End If
                                End If
                            ElseIf cellType = "inlineStr" Then
                                ' Inline strings keep their text under is/t rather than in the
                                ' shared table.
                                Dim isEl As XElement = cEl.Elements().FirstOrDefault(Function(e) String.Equals(e.Name.LocalName, "is", StringComparison.OrdinalIgnoreCase))
                                If isEl IsNot Nothing Then
                                    Dim sbIS As New System.Text.StringBuilder()
                                    For Each tEl As XElement In isEl.Descendants().Where(Function(e) String.Equals(e.Name.LocalName, "t", StringComparison.OrdinalIgnoreCase))
                                        sbIS.Append(tEl.Value)
                                    Next
                                    If sbIS.Length = 0 Then
                                        sbIS.Append(isEl.Value)
                                    End If
                                    cellValue = sbIS.ToString()
                                Else
                                    Dim tEl As XElement = cEl.Descendants().FirstOrDefault(Function(e) String.Equals(e.Name.LocalName, "t", StringComparison.OrdinalIgnoreCase))
                                    If tEl IsNot Nothing Then
                                        cellValue = tEl.Value
                                    End If
                                End If
                            ElseIf cellType = "b" Then
                                Dim vEl As XElement = cEl.Elements().FirstOrDefault(Function(e) String.Equals(e.Name.LocalName, "v", StringComparison.OrdinalIgnoreCase))
                                If vEl IsNot Nothing Then
                                    ' Boolean cells store 1 or 0, and any value other than "1"
                                    ' reads as FALSE.
                                    cellValue = If(vEl.Value.Trim() = "1", "TRUE", "FALSE")
                                End If
                            Else
                                ' Typically numeric or string
                                Dim vEl As XElement = cEl.Elements().FirstOrDefault(Function(e) String.Equals(e.Name.LocalName, "v", StringComparison.OrdinalIgnoreCase))
                                ' Numbers, formula strings and error cells all take the raw v
                                ' text. No style data is read, so dates come out as their stored
                                ' serial numbers.
                                If vEl IsNot Nothing Then
                                    cellValue = vEl.Value
                                Else
                                    Dim tEl As XElement = cEl.Descendants().FirstOrDefault(Function(e) String.Equals(e.Name.LocalName, "t", StringComparison.OrdinalIgnoreCase))
                                    If tEl IsNot Nothing Then
                                        cellValue = tEl.Value
                                    End If
                                End If
                            End If

                            cellValue = If(cellValue IsNot Nothing, cellValue.Trim(), "")
                            ' A later cell with the same column replaces an earlier one in the
                            ' dictionary.
                            rowDict(colIndex) = cellValue

                            If Not String.IsNullOrWhiteSpace(cellValue) Then
                                hasData = True
                            End If

                            If colIndex > maxColumnIndex Then maxColumnIndex = colIndex
                            ' The next cell without a reference follows this one: after C, which
                            ' is index 2, it takes index 3.
                            lastColInRow = colIndex + 1
                        Next

                        ' rowDict gets an entry for every c element, so any row with at least one
                        ' cell is kept, even if all its values are blank. Rows with no cells are
                        ' dropped.
                        If hasData OrElse rowDict.Count > 0 Then
                            allRows.Add(rowDict)
                        End If
                    Next
                End Using

                If allRows.Count = 0 OrElse maxColumnIndex < 0 Then Return Nothing

                ' Formulate DataTable
                Dim dt As New DataTable()
                ' The first kept row supplies the column names, even if its cells are all blank,
                ' in which case every column gets a Column_n name.
                Dim headerRow As Dictionary(Of Integer, String) = allRows(0)

                ' Headers
                For i As Integer = 0 To maxColumnIndex
                    Dim colName As String = ""
                    If headerRow.ContainsKey(i) AndAlso Not String.IsNullOrWhiteSpace(headerRow(i)) Then
                        colName = headerRow(i).Trim()
                    Else
                        ' Missing or blank header cells are named by one-based position, so index
                        ' 0 becomes Column_1.
                        colName = "Column_" & (i + 1).ToString()
                    End If

                    ' Ensure uniqueness
                    Dim origColName As String = colName
                    Dim dupIdx As Integer = 1
                    ' Duplicate names get _1, _2 and so on. Three "Name" headers become Name,
                    ' Name_1 and Name_2, and a suffix already in use moves on to the next number.
                    While dt.Columns.Contains(colName)
                        colName = origColName & "_" & dupIdx.ToString()
                        dupIdx += 1
                    End While

                    ' Every column is typed String, so numbers keep the text form stored in the
                    ' sheet.
                    dt.Columns.Add(colName, GetType(String))
                Next

                ' Rows
                For r As Integer = 1 To allRows.Count - 1
                    Dim sheetRowDict As Dictionary(Of Integer, String) = allRows(r)
                    Dim isEmptyRow As Boolean = True
                    ' Rows whose values are all blank are skipped, so formatted but empty rows do
                    ' not become data.
                    For Each val As String In sheetRowDict.Values
                        If Not String.IsNullOrWhiteSpace(val) Then
                            isEmptyRow = False
                            Exit For
                        End If
                    Next

                    If Not isEmptyRow Then
                        Dim newRow As DataRow = dt.NewRow()
                        For c2 As Integer = 0 To dt.Columns.Count - 1
                            ' Columns with no cell in this row get an empty string rather than
                            ' DBNull.
                            newRow(c2) = If(sheetRowDict.ContainsKey(c2), sheetRowDict(c2), "")
                        Next
                        dt.Rows.Add(newRow)
                    End If
                Next

                ' A sheet with only a header row falls through to return Nothing.
                If dt.Rows.Count > 0 Then Return dt
            End Using
        Catch
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Parses Excel SpreadsheetML (XML 2003 format) file exported as .xml or .xls.
    ''' </summary>
    Public Shared Function ParseExcelXml(ByVal filePath As String) As DataTable
        ' XDocument.Load throws on binary or non-XML input. The Catch turns that into Nothing,
        ' which is how the .xls chain moves on to the next parser.
        Try
            Dim xdoc As XDocument = XDocument.Load(filePath)
            ' Row and Cell are matched by local name only, so any namespace prefix is accepted.
            ' Rows come from the first Worksheet that has any, or from the whole document when
            ' there is no Worksheet element.
            Dim isRow As Func(Of XElement, Boolean) = Function(e) String.Equals(e.Name.LocalName, "Row", StringComparison.OrdinalIgnoreCase)
            Dim rowScope As XContainer = xdoc.Descendants().FirstOrDefault(Function(e) String.Equals(e.Name.LocalName, "Worksheet", StringComparison.OrdinalIgnoreCase) AndAlso e.Descendants().Any(isRow))
            If rowScope Is Nothing Then rowScope = xdoc
            ' The rows are listed once, so the empty check and the loop see the same set.
            Dim rowsList = rowScope.Descendants().Where(isRow).ToList()
            If rowsList.Count = 0 Then Return Nothing

            Dim allRows As New List(Of Dictionary(Of Integer, String))()
            Dim maxColumnIndex As Integer = -1

            For Each rowEl As XElement In rowsList
                Dim rowDict As New Dictionary(Of Integer, String)()
                Dim cellEls = rowEl.Elements().Where(Function(e) String.Equals(e.Name.LocalName, "Cell", StringComparison.OrdinalIgnoreCase))
                ' This is the zero-based column position within the row. Cells without an Index
                ' attribute follow the previous cell.
                Dim lastIndexInRow As Integer = 0
                Dim hasData As Boolean = False

                For Each cEl As XElement In cellEls
                    ' Handle missing cell index attributes
                    Dim indexAttr As XAttribute = cEl.Attributes().FirstOrDefault(Function(a) String.Equals(a.Name.LocalName, "Index", StringComparison.OrdinalIgnoreCase))

                    If indexAttr IsNot Nothing Then
                        Dim idxInt As Integer = 0
                        ' Index is one-based: ss:Index="3" puts this cell at column 2, and the
                        ' cells after it continue from 3. Zero, negative or non-numeric Index
                        ' values are ignored, and the running position is used instead.
                        If Integer.TryParse(indexAttr.Value, idxInt) AndAlso idxInt > 0 Then
                            lastIndexInRow = idxInt - 1
                        End If
                    End If

                    Dim dataEl As XElement = cEl.Elements().FirstOrDefault(Function(e) String.Equals(e.Name.LocalName, "Data", StringComparison.OrdinalIgnoreCase))
                    ' The Data child holds the value. Without one, the Cell's full text content is
                    ' used.
                    Dim cellValue As String = If(dataEl IsNot Nothing, dataEl.Value, cEl.Value)
                    cellValue = If(cellValue IsNot Nothing, cellValue.Trim(), "")

                    ' A later cell at a repeated index replaces the earlier one.
                    rowDict(lastIndexInRow) = cellValue
                    If Not String.IsNullOrWhiteSpace(cellValue) Then
                        hasData = True
                    End If
                    If lastIndexInRow > maxColumnIndex Then
                        maxColumnIndex = lastIndexInRow
                    End If
                    lastIndexInRow += 1
                Next

                ' Keeps any row with at least one Cell element, even if every value in it is
                ' blank.
                If hasData OrElse rowDict.Count > 0 Then
                    allRows.Add(rowDict)
                End If
            Next

            If allRows.Count = 0 OrElse maxColumnIndex < 0 Then Return Nothing

            ' Formulate DataTable
            Dim xmlDt As New DataTable()
            ' The first kept Row supplies the header, and missing positions get Column_n names.
            Dim xmlHeaderDict As Dictionary(Of Integer, String) = allRows(0)

            For c As Integer = 0 To maxColumnIndex
                Dim colName As String = ""
                If xmlHeaderDict.ContainsKey(c) AndAlso Not String.IsNullOrWhiteSpace(xmlHeaderDict(c)) Then
                    colName = xmlHeaderDict(c).Trim()
                Else
                    colName = "Column_" & (c + 1).ToString()
                End If

                Dim origName As String = colName
                Dim i As Integer = 1
                ' Duplicate names take the same _1, _2 suffix scheme as ParseXlsx.
                While xmlDt.Columns.Contains(colName)
                    colName = origName & "_" & i.ToString()
                    i += 1
                End While

                xmlDt.Columns.Add(colName, GetType(String))
            Next

            For r As Integer = 1 To allRows.Count - 1
                Dim rowDict As Dictionary(Of Integer, String) = allRows(r)
                Dim isEmptyRow As Boolean = True
                ' Whitespace-only rows after the header are skipped.
                For Each val As String In rowDict.Values
                    If Not String.IsNullOrWhiteSpace(val) Then
                        isEmptyRow = False
                        Exit For
                    End If
                Next

                If Not isEmptyRow Then
                    Dim newRow As DataRow = xmlDt.NewRow()
                    For c As Integer = 0 To xmlDt.Columns.Count - 1
                        ' Positions the row lacks are filled with empty strings.
                        newRow(c) = If(rowDict.ContainsKey(c), rowDict(c), "")
                    Next
                    xmlDt.Rows.Add(newRow)
                End If
            Next

            ' A sheet with only a header row returns Nothing.
            If xmlDt.Rows.Count > 0 Then Return xmlDt
        Catch
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Some systems export HTML files with a .xls extension.
    ''' This parses out the rows and cells using Regex.
    ''' </summary>
    Public Shared Function ParseHtmlTable(ByVal filePath As String) As DataTable
        Try
            ' The file is read as UTF-8 whatever charset the page declares, though ReadAllText
            ' still honours a byte-order mark.
            Dim html As String = System.IO.File.ReadAllText(filePath, System.Text.Encoding.UTF8)
            ' This check and the patterns below match <table and <tr in either case.
            If html.IndexOf("<table", StringComparison.OrdinalIgnoreCase) < 0 AndAlso html.IndexOf("<tr", StringComparison.OrdinalIgnoreCase) < 0 Then
                ' A file with neither tag is not treated as HTML and returns Nothing before any
                ' regex runs.
                Return Nothing
            End If

            Dim dt As New DataTable()
            ' Matches lazily from each <tr to the nearest </tr>. Singleline lets rows span lines.
            ' Rows are gathered from every table in the file, in the order they appear.
            Dim matches As MatchCollection = Regex.Matches(html, "<tr[^>]*>(.*?)</tr>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If matches.Count = 0 Then Return Nothing

            Dim allRows As New List(Of List(Of String))()
            Dim maxColumnCount As Integer = 0

            For Each m As Match In matches
                Dim rowContent As String = m.Groups(1).Value
                ' The backreference \1 makes a td close only at </td> and a th only at </th>.
                Dim cellMatches As MatchCollection = Regex.Matches(rowContent, "<(td|th)[^>]*>(.*?)</\1>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                Dim cols As New List(Of String)()

                For Each cm As Match In cellMatches
                    Dim cellText As String = cm.Groups(2).Value
                    ' Strip inner HTML tags
                    cellText = Regex.Replace(cellText, "<.*?>", "")
                    ' Decode basic HTML characters
                    cellText = System.Net.WebUtility.HtmlDecode(cellText).Trim()
                    ' Cells are placed by position, so a cell that spans several columns still
                    ' fills just one.
                    cols.Add(cellText)
                Next

                ' Rows with no td or th cells are dropped before the header row is chosen.
                If cols.Count > 0 Then
                    allRows.Add(cols)
                    If cols.Count > maxColumnCount Then maxColumnCount = cols.Count
                End If
            Next

            ' Returns Nothing when no row had any cell.
            If allRows.Count = 0 OrElse maxColumnCount = 0 Then Return Nothing

            ' Setup Columns
            Dim headerRow As List(Of String) = allRows(0)
            For c As Integer = 0 To maxColumnCount - 1
                ' Header cells are already trimmed. A blank or missing header becomes Column_n,
                ' and rows wider than the header row add Column_n columns at the end.
                Dim colName As String = If(c < headerRow.Count AndAlso Not String.IsNullOrWhiteSpace(headerRow(c)), headerRow(c), "Column_" & (c + 1).ToString())
                Dim origName As String = colName
                Dim i As Integer = 1
                While dt.Columns.Contains(colName)
                    colName = origName & "_" & i.ToString()
                    i += 1
                End While
                dt.Columns.Add(colName, GetType(String))
            Next

            For r As Integer = 1 To allRows.Count - 1
                Dim sheetRowDict As List(Of String) = allRows(r)
                Dim isEmptyRow As Boolean = True
                ' A row is kept only if at least one of its cells has visible text.
                For Each val As String In sheetRowDict
                    If Not String.IsNullOrWhiteSpace(val) Then
                        isEmptyRow = False
                        Exit For
                    End If
                Next

                If Not isEmptyRow Then
                    Dim newRow As DataRow = dt.NewRow()
                    For c As Integer = 0 To dt.Columns.Count - 1
                        ' Short rows are padded with empty strings up to the column count.
                        newRow(c) = If(c < sheetRowDict.Count, sheetRowDict(c), "")
                    Next
                    dt.Rows.Add(newRow)
                End If
            Next

            ' Header-only tables give no rows and return Nothing.
            If dt.Rows.Count > 0 Then Return dt
        Catch
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Native reader for classic Microsoft Excel BIFF8 binary file (.xls) formats.
    ''' Does not rely on any OS or Jet/ACE OLEDB providers.
    ''' </summary>
    Public Shared Function ParseBiff8(ByVal filePath As String) As DataTable
        ' Reads the whole file into memory. Any exception along the way returns Nothing.
        Try
            Dim fileBytes As Byte() = System.IO.File.ReadAllBytes(filePath)
            ' Files under 512 bytes cannot hold a compound-file header and are rejected on both
            ' paths.
            If fileBytes.Length < 512 Then Return Nothing

            ' Compares the first eight bytes with the compound-file signature.
            Dim isCompoundFile As Boolean = (fileBytes(0) = &HD0 AndAlso fileBytes(1) = &HCF AndAlso fileBytes(2) = &H11 AndAlso fileBytes(3) = &HE0 AndAlso
                                             fileBytes(4) = &HA1 AndAlso fileBytes(5) = &HB1 AndAlso fileBytes(6) = &H1A AndAlso fileBytes(7) = &HE1)

            Dim workbookStream As Byte() = Nothing

            If isCompoundFile Then
                ' For a compound file, the Workbook or Book stream is copied out of its sectors.
                workbookStream = ExtractOle2WorkbookStream(fileBytes)
            Else
                ' Some files are just raw BIFF streams (maybe odd headers) starting with 0x09
                If fileBytes.Length > 4 AndAlso fileBytes(0) = &H9 AndAlso (fileBytes(1) = &H8 OrElse fileBytes(1) = &H0 OrElse fileBytes(1) = &H2 OrElse fileBytes(1) = &H4) Then
                    ' The whole file is then decoded as the record stream, starting at its first
                    ' byte.
                    workbookStream = fileBytes
                End If
            End If

            ' A missing stream, or one shorter than 16 bytes, is rejected before decoding.
            If workbookStream Is Nothing OrElse workbookStream.Length < 16 Then
                Return Nothing
            End If

            Return DecodeBiff8Stream(workbookStream)
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Copies one stream's bytes out of a compound file. Header fields give the sector sizes and
    ''' chain starts, the header's DIFAT slots list the FAT sectors, the FAT links regular sectors,
    ''' and the mini FAT links mini sectors inside the root entry's stream. Returns Nothing on
    ''' failure.
    ''' </summary>
    Private Shared Function ExtractOle2WorkbookStream(fileBytes As Byte()) As Byte()
        Try
            Dim sectorShift As Integer = BitConverter.ToUInt16(fileBytes, &H1E)
            ' Sector size is 2 to the power of the header shift: 9 gives 512 bytes and 12 gives
            ' 4096.
            Dim sectorSize As Integer = &H1 << sectorShift

            Dim miniSectorShift As Integer = BitConverter.ToUInt16(fileBytes, &H20)
            ' Mini sectors are sized the same way from their own shift.
            Dim miniSectorSize As Integer = &H1 << miniSectorShift

            Dim dirSectorId As Integer = BitConverter.ToInt32(fileBytes, &H2C)
            Dim numFatSectors As Integer = BitConverter.ToInt32(fileBytes, &H30)
            Dim miniFatSectorId As Integer = BitConverter.ToInt32(fileBytes, &H3C)
            Dim numMiniFatSectors As Integer = BitConverter.ToInt32(fileBytes, &H40)
            Dim difatSectorId As Integer = BitConverter.ToInt32(fileBytes, &H44)

            Dim difatSectors As New List(Of Integer)()
            ' The header holds 109 four-byte DIFAT slots starting at 0x4C. Negative slot values
            ' mark unused slots and are skipped.
            For i As Integer = 0 To 108
                Dim sectorId As Integer = BitConverter.ToInt32(fileBytes, &H4C + i * 4)
                If sectorId >= 0 Then difatSectors.Add(sectorId)
            Next

            ' Only the 109 DIFAT entries held in the header are read; further DIFAT sectors are not followed.
            Dim fatSectors As New List(Of Integer)()
            For Each dSector As Integer In difatSectors
                ' Sector n starts at (n + 1) * sectorSize because the header fills the first
                ' sector-sized slot. With 512-byte sectors, sector 0 is at byte 512 and sector 3
                ' at byte 2048.
                Dim offset As Long = (CLng(dSector) + 1) * sectorSize
                If offset + sectorSize <= fileBytes.Length Then
                    ' Each FAT sector holds sectorSize / 4 entries, which is 128 for 512-byte
                    ' sectors. Because the FAT sectors are appended in DIFAT order, a list index
                    ' equals the sector number it describes.
                    For i As Integer = 0 To (sectorSize \ 4) - 1
                        fatSectors.Add(BitConverter.ToInt32(fileBytes, CInt(offset + i * 4)))
                    Next
                End If
            Next

            ' Read Directory Chain
            Dim dirBytes As New List(Of Byte)()
            Dim currDir As Integer = dirSectorId
            Dim visitedDir As New HashSet(Of Integer)()
            ' Each sector's FAT entry names the next sector in the chain. The walk stops on a
            ' negative or out-of-range id, and visitedDir ends it if a chain loops back on itself.
            While currDir >= 0 AndAlso currDir < fatSectors.Count AndAlso currDir <> -2 AndAlso currDir <> -1 AndAlso visitedDir.Add(currDir)
                Dim offset As Long = (CLng(currDir) + 1) * sectorSize
                ' A sector that would run past the end of the file contributes no bytes, but the
                ' chain is still followed.
                If offset + sectorSize <= fileBytes.Length Then
                    For i As Integer = 0 To sectorSize - 1
                        dirBytes.Add(fileBytes(CInt(offset + i)))
                    Next
                End If
                currDir = fatSectors(currDir)
            End While

            ' With no directory bytes there are no entries to search.
            If dirBytes.Count = 0 Then Return Nothing

            ' Read MiniFAT Chain
            Dim minifat As New List(Of Integer)()
            Dim currMiniFat As Integer = miniFatSectorId
            Dim visitedMiniFat As New HashSet(Of Integer)()
            ' The mini FAT is itself stored as a chain of regular sectors, read four bytes per
            ' entry.
            While currMiniFat >= 0 AndAlso currMiniFat < fatSectors.Count AndAlso currMiniFat <> -2 AndAlso currMiniFat <> -1 AndAlso visitedMiniFat.Add(currMiniFat)
                Dim offset As Long = (CLng(currMiniFat) + 1) * sectorSize
                If offset + sectorSize <= fileBytes.Length Then
                    For i As Integer = 0 To (sectorSize \ 4) - 1
                        minifat.Add(BitConverter.ToInt32(fileBytes, CInt(offset + i * 4)))
                    Next
                End If
                currMiniFat = fatSectors(currMiniFat)
            End While

            ' Scan Directory for Workbook or Book and also find the root entry stream (Mini Stream)
            Dim rootStartSector As Integer = -1
            Dim rootSize As Long = 0
            Dim workbookStartSector As Integer = -1
            Dim workbookSize As Long = 0

            Dim dirArray As Byte() = dirBytes.ToArray()
            ' Directory entries are 128 bytes each, so a 512-byte sector holds four, and this loop
            ' visits every entry.
            Dim dirSectorsCount As Integer = dirArray.Length \ 128
            For i As Integer = 0 To dirSectorsCount - 1
                Dim eStart As Integer = i * 128
                Dim nameLen As Integer = BitConverter.ToUInt16(dirArray, eStart + 64)
                Dim name As String = ""
                If nameLen > 2 Then
                    ' The name is UTF-16, and its stored length counts the two-byte terminator.
                    ' "Workbook" has 8 characters and a stored length of 18, so 16 bytes are
                    ' decoded. The 64-byte cap keeps the read inside the name field.
                    name = Encoding.Unicode.GetString(dirArray, eStart, Math.Min(nameLen - 2, 64)) ' Trim trailing \0
                End If

                ' Each entry keeps its first sector at offset 116 and its stream size at offset
                ' 120.
                Dim startSector As Integer = BitConverter.ToInt32(dirArray, eStart + 116)
                Dim sizeInfo As Long = BitConverter.ToInt64(dirArray, eStart + 120)

                ' Entry 0 is the root entry. Its start sector and size describe the mini stream
                ' that holds small streams.
                If i = 0 Then
                    rootStartSector = startSector
                    rootSize = sizeInfo
                End If

                ' The scan stops at the first entry named Workbook or Book, ignoring case.
                If String.Equals(name, "Workbook", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(name, "Book", StringComparison.OrdinalIgnoreCase) Then
                    workbookStartSector = startSector
                    workbookSize = sizeInfo
                    Exit For
                End If
            Next

            ' No matching entry, or an empty one, means there is nothing to decode.
            If workbookStartSector < 0 OrElse workbookSize <= 0 Then
                Return Nothing
            End If

            ' Small streams are stored in the MiniStream of the Root Entry
            If workbookSize < 4096 AndAlso rootStartSector >= 0 AndAlso minifat.Count > 0 Then
                ' Extract ministream bytes
                Dim ministreamBytes As New List(Of Byte)()
                ' Streams under 4096 bytes are read from the mini stream. That stream is gathered
                ' whole from the root entry's regular chain before any mini sector is located in
                ' it. When the mini FAT is empty, the regular branch below is used instead, even
                ' for a small stream.
                Dim currMini As Integer = rootStartSector
                Dim visitedMini As New HashSet(Of Integer)()
                While currMini >= 0 AndAlso currMini < fatSectors.Count AndAlso currMini <> -2 AndAlso currMini <> -1 AndAlso visitedMini.Add(currMini)
                    Dim offset As Long = (CLng(currMini) + 1) * sectorSize
                    If offset + sectorSize <= fileBytes.Length Then
                        For k As Integer = 0 To sectorSize - 1
                            ministreamBytes.Add(fileBytes(CInt(offset + k)))
                        Next
                    End If
                    currMini = fatSectors(currMini)
                End While

                ' Extract Workbook from mini-chain
                Dim biffData As New List(Of Byte)()
                Dim currMiniFile As Integer = workbookStartSector
                Dim visitedMiniFile As New HashSet(Of Integer)()
                While currMiniFile >= 0 AndAlso currMiniFile < minifat.Count AndAlso currMiniFile <> -2 AndAlso currMiniFile <> -1 AndAlso biffData.Count < workbookSize AndAlso visitedMiniFile.Add(currMiniFile)
                    ' Mini sector m starts at m * miniSectorSize inside the mini stream. With
                    ' 64-byte mini sectors, mini sector 5 is at byte 320.
                    Dim byteOffset As Integer = currMiniFile * miniSectorSize
                    If byteOffset + miniSectorSize <= ministreamBytes.Count Then
                        For k As Integer = 0 To miniSectorSize - 1
                            ' Copying stops at workbookSize, so the last mini sector contributes
                            ' only the bytes the stream still needs.
                            If biffData.Count < workbookSize Then
                                biffData.Add(ministreamBytes(byteOffset + k))
                            End If
                        Next
                    End If
                    currMiniFile = minifat(currMiniFile)
                End While
                ' A chain that ends early returns fewer bytes than workbookSize.
                Return biffData.ToArray()
            Else
                ' Read regular chain
                Dim biffData As New List(Of Byte)()
                Dim currSec As Integer = workbookStartSector
                Dim visitedSec As New HashSet(Of Integer)()
                ' Works like the directory walk but is capped at workbookSize. A 10000-byte stream
                ' in 512-byte sectors takes 19 full sectors, which is 9728 bytes, plus 272 bytes
                ' of the twentieth.
                While currSec >= 0 AndAlso currSec < fatSectors.Count AndAlso currSec <> -2 AndAlso currSec <> -1 AndAlso biffData.Count < workbookSize AndAlso visitedSec.Add(currSec)
                    Dim offset As Long = (CLng(currSec) + 1) * sectorSize
                    If offset + sectorSize <= fileBytes.Length Then
                        For k As Integer = 0 To sectorSize - 1
                            If biffData.Count < workbookSize Then
                                biffData.Add(fileBytes(CInt(offset + k)))
                            End If
                        Next
                    End If
                    currSec = fatSectors(currSec)
                End While
                ' Returns the bytes gathered, which may be empty if the chain start was invalid.
                Return biffData.ToArray()
            End If
        Catch
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Walks the BIFF record stream once and builds a grid of text values keyed by row and column.
    ''' Only the shared-string, inline-string, number, RK, MULRK, formula and formula-string records
    ''' produce cells; every other record is skipped by its length. The walk stops at the end of
    ''' the first sheet that holds cells.
    ''' </summary>
    Private Shared Function DecodeBiff8Stream(bytes As Byte()) As DataTable
        Try
            Dim sharedStrings As New List(Of String)()
            Dim sheetData As New Dictionary(Of Integer, Dictionary(Of Integer, String))() ' sheet row -> column index -> value
            ' These hold the highest column and row seen on any cell record. The column maximum
            ' decides how many DataTable columns are made.
            Dim maxColIdxF As Integer = -1
            Dim maxRowIdxF As Integer = -1
            ' Marks the cell waiting for the text of a string-result formula, and is -1 when none
            ' is pending.
            Dim pendingStrRow As Integer = -1
            Dim pendingStrCol As Integer = -1

            Dim pos As Integer = 0
            ' Each record is a 2-byte opcode and a 2-byte body length, followed by the body. pos
            ' points at the body while a record is handled, then skips past it.
            While pos + 4 <= bytes.Length
                Dim opCode As UShort = BitConverter.ToUInt16(bytes, pos)
                Dim recLen As UShort = BitConverter.ToUInt16(bytes, pos + 2)
                pos += 4

                ' A record whose body runs past the end of the data stops the walk, and the cells
                ' decoded so far are kept.
                If pos + recLen > bytes.Length Then Exit While

                Select Case opCode
                    ' The SST body begins with two 4-byte counts. The second, at offset 4, is the
                    ' number of unique strings that LABELSST indexes refer to, and the strings
                    ' start at offset 8. Only this record's own length is skipped afterwards, so
                    ' its CONTINUE records reach the Select with no matching case and are passed
                    ' over by length.
                    Case &HFC ' SST (Shared String Table) structure
                        Try
                            If recLen >= 8 Then
                                Dim uniqueCount As Integer = BitConverter.ToInt32(bytes, pos + 4)
                                Dim pOffset As Integer = pos + 8
                                Dim segEnd As Integer = pos + recLen

                                Dim loadedCount As Integer = 0
                                While loadedCount < uniqueCount
                                    ' When this segment is used up, reading moves into a following
                                    ' CONTINUE record. If none follows, loading stops with the
                                    ' strings read so far.
                                    If pOffset >= segEnd AndAlso Not NextSstContinue(bytes, pOffset, segEnd) Then Exit While
                                    If pOffset + 3 > segEnd Then Exit While
                                    ' Each string starts with a 2-byte character count and an
                                    ' option byte.
                                    Dim strLen As UShort = BitConverter.ToUInt16(bytes, pOffset)
                                    Dim flags As Byte = bytes(pOffset + 2)
                                    pOffset += 3

                                    ' Option bit 0 marks two-byte characters, bit 2 marks an
                                    ' extension block and bit 3 marks rich-text runs.
                                    Dim isHighByte As Boolean = (flags And 1) <> 0
                                    Dim hasExt As Boolean = (flags And 4) <> 0
                                    Dim hasRich As Boolean = (flags And 8) <> 0

                                    Dim richRuns As Integer = 0
                                    Dim extSize As Integer = 0
                                    If hasRich Then
                                        ' When their flags are set, the run count and then the
                                        ' extension size come before the characters.
                                        If pOffset + 2 <= segEnd Then richRuns = BitConverter.ToUInt16(bytes, pOffset) : pOffset += 2
                                    End If
                                    If hasExt Then
                                        If pOffset + 4 <= segEnd Then extSize = BitConverter.ToInt32(bytes, pOffset) : pOffset += 4
                                    End If

                                    ' The count is in characters, so 5 UTF-16 characters take 10
                                    ' bytes and 5 8-bit characters take 5. 8-bit strings are
                                    ' decoded with the system code page. Characters that run into
                                    ' a CONTINUE record resume after its option byte, whose bit 0
                                    ' gives the width from there on.
                                    Dim charsLeft As Integer = strLen
                                    Dim sb As New StringBuilder()
                                    While charsLeft > 0
                                        If pOffset >= segEnd Then
                                            If Not NextSstContinue(bytes, pOffset, segEnd) OrElse pOffset >= segEnd Then Exit While
                                            ' After a split, the new segment opens with its own
                                            ' option byte, so the width can change mid-string. Six
                                            ' one-byte characters with only 4 bytes left take 4
                                            ' here and 2 from the next segment, at whatever width
                                            ' its option byte gives.
                                            isHighByte = (bytes(pOffset) And 1) <> 0
                                            pOffset += 1
                                        End If
                                        Dim width As Integer = If(isHighByte, 2, 1)
                                        ' Takes as many whole characters as fit in the segment, so
                                        ' a lone trailing byte of a UTF-16 character is not split.
                                        Dim chunk As Integer = Math.Min(charsLeft, (segEnd - pOffset) \ width)
                                        If chunk <= 0 Then Exit While
                                        sb.Append(If(isHighByte, Encoding.Unicode.GetString(bytes, pOffset, chunk * 2), Encoding.Default.GetString(bytes, pOffset, chunk)))
                                        pOffset += chunk * width
                                        charsLeft -= chunk
                                    End While
                                    ' An unfinished string ends loading, so any LABELSST index
                                    ' past this point finds no string and gives an empty cell.
                                    If charsLeft > 0 Then Exit While
                                    sharedStrings.Add(sb.ToString())
                                    loadedCount += 1

                                    ' Rich-text runs take 4 bytes each and are followed by the
                                    ' extension data; both come after the characters.
                                    Dim toSkip As Long = CLng(richRuns) * 4 + extSize
                                    While toSkip > 0
                                        If pOffset >= segEnd AndAlso Not NextSstContinue(bytes, pOffset, segEnd) Then Exit While
                                        ' The skip may itself cross into further CONTINUE records.
                                        Dim stepLen As Integer = CInt(Math.Min(toSkip, CLng(segEnd - pOffset)))
                                        pOffset += stepLen
                                        toSkip -= stepLen
                                    End While
                                End While
                            End If
                        Catch
                        End Try

                    ' The body holds the row at 0, the column at 2, a 2-byte field at 4 that is
                    ' not read, and the 4-byte string index at 6.
                    Case &HFD ' LABELSST (String in shared string table)
                        If recLen >= 10 Then
                            Dim r As Integer = BitConverter.ToUInt16(bytes, pos)
                            Dim c As Integer = BitConverter.ToUInt16(bytes, pos + 2)
                            Dim sstIndex As Integer = BitConverter.ToInt32(bytes, pos + 6)

                            ' An index outside the loaded strings gives an empty cell rather than
                            ' an error.
                            Dim cellVal As String = If(sstIndex >= 0 AndAlso sstIndex < sharedStrings.Count, sharedStrings(sstIndex), "")
                            If Not sheetData.ContainsKey(r) Then sheetData(r) = New Dictionary(Of Integer, String)()
                            sheetData(r)(c) = cellVal

                            If c > maxColIdxF Then maxColIdxF = c
                            If r > maxRowIdxF Then maxRowIdxF = r
                        End If

                    ' Inline text holds the row, the column, the character count at offset 6 and
                    ' an option byte at 8 whose bit 0 selects UTF-16. The characters start at
                    ' offset 9.
                    Case &H204 ' LABEL (Inline string)
                        If recLen >= 8 Then
                            Dim r As Integer = BitConverter.ToUInt16(bytes, pos)
                            Dim c As Integer = BitConverter.ToUInt16(bytes, pos + 2)
                            Dim strLen As UShort = BitConverter.ToUInt16(bytes, pos + 6)
                            ' A body of exactly 8 bytes has no option byte, so one-byte characters
                            ' are assumed.
                            Dim optionsFlag As Byte = If(recLen >= 9, bytes(pos + 8), CByte(0))
                            Dim isHighByte As Boolean = (optionsFlag And 1) <> 0

                            Dim pOffset As Integer = pos + 9
                            Dim bytesToRead As Integer = strLen * If(isHighByte, 2, 1)

                            ' Text that would overrun the record is dropped, and the cell is not
                            ' created.
                            If pOffset + bytesToRead <= pos + recLen Then
                                Dim sVal As String = If(isHighByte, Encoding.Unicode.GetString(bytes, pOffset, bytesToRead), Encoding.Default.GetString(bytes, pOffset, bytesToRead))
                                If Not sheetData.ContainsKey(r) Then sheetData(r) = New Dictionary(Of Integer, String)()
                                sheetData(r)(c) = sVal

                                If c > maxColIdxF Then maxColIdxF = c
                                If r > maxRowIdxF Then maxRowIdxF = r
                            End If
                        End If

                    Case &H203 ' NUMBER
                        If recLen >= 14 Then
                            Dim r As Integer = BitConverter.ToUInt16(bytes, pos)
                            Dim c As Integer = BitConverter.ToUInt16(bytes, pos + 2)
                            Dim numVal As Double = BitConverter.ToDouble(bytes, pos + 6)

                            If Not sheetData.ContainsKey(r) Then sheetData(r) = New Dictionary(Of Integer, String)()
                            ' Invariant culture keeps a dot as the decimal separator whatever the
                            ' machine's locale, so 1234.5 is written "1234.5".
                            sheetData(r)(c) = numVal.ToString(System.Globalization.CultureInfo.InvariantCulture)

                            If c > maxColIdxF Then maxColIdxF = c
                            If r > maxRowIdxF Then maxRowIdxF = r
                        End If

                    ' A single packed number: row, column, a 2-byte field that is skipped, then
                    ' the 4-byte RK value at offset 6.
                    Case &H27E ' RK (Packed numeric value)
                        If recLen >= 10 Then
                            Dim r As Integer = BitConverter.ToUInt16(bytes, pos)
                            Dim c As Integer = BitConverter.ToUInt16(bytes, pos + 2)
                            Dim rk As UInt32 = BitConverter.ToUInt32(bytes, pos + 6)

                            Dim decodedNum As String = DecodeRk(rk)
                            If Not sheetData.ContainsKey(r) Then sheetData(r) = New Dictionary(Of Integer, String)()
                            sheetData(r)(c) = decodedNum

                            If c > maxColIdxF Then maxColIdxF = c
                            If r > maxRowIdxF Then maxRowIdxF = r
                        End If

                    ' After the row and first column come 6-byte items, each 2 skipped bytes
                    ' followed by a 4-byte RK. The last 2 bytes of the body give the last column.
                    Case &HBD ' MULRK (Multiple RK values)
                        If recLen >= 6 Then
                            Dim r As Integer = BitConverter.ToUInt16(bytes, pos)
                            Dim firstCol As Integer = BitConverter.ToUInt16(bytes, pos + 2)
                            Dim lastCol As Integer = BitConverter.ToUInt16(bytes, pos + recLen - 2)

                            ' Columns 2 to 4 give 3 items. Item k's RK sits at pos + 4 + 6k + 2,
                            ' so item 0 is read at pos + 6.
                            Dim count As Integer = lastCol - firstCol + 1
                            For k As Integer = 0 To count - 1
                                Dim itemOffset As Integer = pos + 4 + k * 6 + 2
                                ' Items that would run past the body are skipped.
                                If itemOffset + 4 <= pos + recLen Then
                                    Dim rk As UInt32 = BitConverter.ToUInt32(bytes, itemOffset)
                                    Dim colIdx As Integer = firstCol + k
                                    Dim decodedNum As String = DecodeRk(rk)
                                    If Not sheetData.ContainsKey(r) Then sheetData(r) = New Dictionary(Of Integer, String)()
                                    sheetData(r)(colIdx) = decodedNum
                                    If colIdx > maxColIdxF Then maxColIdxF = colIdx
                                    If r > maxRowIdxF Then maxRowIdxF = r
                                End If
                            Next
                        End If

                    Case &H6 ' FORMULA
                        If recLen >= 14 Then
                            Dim r As Integer = BitConverter.ToUInt16(bytes, pos)
                            Dim c As Integer = BitConverter.ToUInt16(bytes, pos + 2)
                            ' The cached result at offset 6 is read; the formula itself is not
                            ' evaluated. When bytes 12-13 are FFFF, byte 6 gives the result
                            ' type: 0 text (held in the STRING record that follows), 1 boolean,
                            ' 2 error, 3 empty text. Otherwise the 8 bytes are a double.
                            Dim cellText As String
                            If BitConverter.ToUInt16(bytes, pos + 12) = &HFFFF Then
                                Select Case bytes(pos + 6)
                                    Case 0
                                        cellText = ""
                                        ' The cell is created empty now and is filled by the
                                        ' STRING record that follows.
                                        pendingStrRow = r
                                        pendingStrCol = c
                                    Case 1
                                        cellText = If(bytes(pos + 8) <> 0, "TRUE", "FALSE")
                                    Case 2
                                        ' Error results show their error text, such as #DIV/0!,
                                        ' and unknown codes give an empty string.
                                        cellText = BiffErrorText(bytes(pos + 8))
                                    Case Else
                                        cellText = ""
                                End Select
                            Else
                                Dim numVal As Double = BitConverter.ToDouble(bytes, pos + 6)
                                cellText = numVal.ToString(System.Globalization.CultureInfo.InvariantCulture)
                            End If

                            If Not sheetData.ContainsKey(r) Then sheetData(r) = New Dictionary(Of Integer, String)()
                            sheetData(r)(c) = cellText

                            If c > maxColIdxF Then maxColIdxF = c
                            If r > maxRowIdxF Then maxRowIdxF = r
                        End If

                    Case &H207 ' STRING (text result of the preceding formula)
                        ' A STRING record is used only when a string-result FORMULA set a pending
                        ' cell. That FORMULA case already created the row's dictionary.
                        If pendingStrRow >= 0 AndAlso recLen >= 3 Then
                            Dim strLen As UShort = BitConverter.ToUInt16(bytes, pos)
                            Dim isHighByte As Boolean = (bytes(pos + 2) And 1) <> 0
                            ' The body holds the character count, then an option byte whose bit 0
                            ' selects UTF-16, then the characters.
                            Dim bytesToRead As Integer = strLen * If(isHighByte, 2, 1)
                            If pos + 3 + bytesToRead <= pos + recLen Then
                                sheetData(pendingStrRow)(pendingStrCol) = If(isHighByte, Encoding.Unicode.GetString(bytes, pos + 3, bytesToRead), Encoding.Default.GetString(bytes, pos + 3, bytesToRead))
                            End If
                        End If
                        ' Cleared after any STRING record, used or not, so a later STRING cannot
                        ' fill the same cell.
                        pendingStrRow = -1

                    Case &HA ' EOF
                        ' The workbook globals end before any cell record, so the first EOF
                        ' after cells closes the first sheet that holds data.
                        If sheetData.Count > 0 Then Exit While
                End Select

                ' Skipping by the declared length moves to the next record whether or not the
                ' opcode was handled.
                pos += recLen
            End While

            ' A stream with no cell records gives Nothing.
            If sheetData.Count = 0 OrElse maxColIdxF < 0 Then Return Nothing

            Dim dt As New DataTable()
            ' Rows are ordered by their row number, since records may arrive in any row order.
            ' Gaps between numbers produce no blank rows.
            Dim sortedRows As List(Of Integer) = sheetData.Keys.OrderBy(Function(k) k).ToList()

            ' The lowest row number holding any cell becomes the header, even when it is not row
            ' 0.
            Dim headerRowIdx As Integer = sortedRows(0)
            Dim headerDict As Dictionary(Of Integer, String) = sheetData(headerRowIdx)

            For c As Integer = 0 To maxColIdxF
                Dim colName As String = If(headerDict.ContainsKey(c) AndAlso Not String.IsNullOrWhiteSpace(headerDict(c)),
                                           headerDict(c).Trim(),
                                           "Column_" & (c + 1).ToString())
                Dim origName As String = colName
                Dim i As Integer = 1
                While dt.Columns.Contains(colName)
                    colName = origName & "_" & i.ToString()
                    i += 1
                End While
                dt.Columns.Add(colName, GetType(String))
            Next

            For r As Integer = 1 To sortedRows.Count - 1
                Dim rowIdx As Integer = sortedRows(r)
                Dim rowDict As Dictionary(Of Integer, String) = sheetData(rowIdx)

                Dim isEmptyRow As Boolean = True
                ' A row whose values are all blank, such as one made only of empty formula
                ' results, is skipped.
                For Each val As String In rowDict.Values
                    If Not String.IsNullOrWhiteSpace(val) Then
                        isEmptyRow = False
                        Exit For
                    End If
                Next

                If Not isEmptyRow Then
                    Dim newRow As DataRow = dt.NewRow()
                    For c As Integer = 0 To dt.Columns.Count - 1
                        ' Values are trimmed here, as header names were above.
                        newRow(c) = If(rowDict.ContainsKey(c), rowDict(c).Trim(), "")
                    Next
                    dt.Rows.Add(newRow)
                End If
            Next

            ' A sheet with only a header row returns Nothing.
            If dt.Rows.Count > 0 Then Return dt
        Catch
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Moves to the body of the CONTINUE record that starts at segEnd, if there is one.
    ''' </summary>
    Private Shared Function NextSstContinue(bytes As Byte(), ByRef pOffset As Integer, ByRef segEnd As Integer) As Boolean
        ' The record at segEnd must be a CONTINUE, opcode 0x3C, whose 4-byte header and body lie
        ' inside the data. Otherwise pOffset and segEnd are left unchanged and False is returned.
        If segEnd + 4 > bytes.Length OrElse BitConverter.ToUInt16(bytes, segEnd) <> &H3C Then Return False
        Dim contLen As Integer = BitConverter.ToUInt16(bytes, segEnd + 2)
        If segEnd + 4 + contLen > bytes.Length Then Return False
        ' Both ByRef values move: pOffset to the first body byte and segEnd to the end of the
        ' body. The caller then keeps reading in the new segment.
        pOffset = segEnd + 4
        segEnd = pOffset + contLen
        Return True
    End Function

    ''' <summary>
    ''' Gives the display text of a BIFF error code.
    ''' </summary>
    Private Shared Function BiffErrorText(ByVal code As Byte) As String
        ' Codes not listed give an empty string, so an unknown error shows as a blank cell.
        Select Case code
            Case &H0
                Return "#NULL!"
            Case &H7
                Return "#DIV/0!"
            Case &HF
                Return "#VALUE!"
            Case &H17
                Return "#REF!"
            Case &H1D
                Return "#NAME?"
            Case &H24
                Return "#NUM!"
            Case &H2A
                Return "#N/A"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Unpacks a 32-bit RK value. Bit 0 means divide by 100. Bit 1 means the upper 30 bits are a
    ''' signed integer; otherwise they are the top 30 bits of a double whose other bits are zero.
    ''' The result is returned as invariant-culture text.
    ''' </summary>
    Private Shared Function DecodeRk(ByVal rk As UInt32) As String
        Dim divBy100 As Boolean = (rk And 1UL) <> 0UL
        Dim isInteger As Boolean = (rk And 2UL) <> 0UL

        If isInteger Then
            ' The bits are taken as signed before the arithmetic shift, so negatives keep their
            ' sign: 402 gives 100, and 0xFFFFFFFE gives -1.
            Dim value As Integer = BitConverter.ToInt32(BitConverter.GetBytes(rk), 0) >> 2
            If divBy100 Then
                ' rk 4939, which is 1234 shifted left 2 plus both flags, gives 1234 / 100 =
                ' "12.34".
                Return (value / 100.0).ToString(System.Globalization.CultureInfo.InvariantCulture)
            Else
                Return value.ToString()
            End If
        Else
            ' The flag bits are cleared and the 30 bits are moved to the high half of a 64-bit
            ' pattern. rk 0x3FF00000 becomes 0x3FF0000000000000, which reads as 1.0.
            Dim longBytes As Long = CLng(rk And &HFFFFFFFCUI) << 32
            Dim doubleVal As Double = BitConverter.Int64BitsToDouble(longBytes)
            If divBy100 Then doubleVal /= 100.0
            Return doubleVal.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
    End Function

    ''' <summary>
    ''' Standard CSV parser utilizing Microsoft's built-in TextFieldParser for quotes, multi-line and BOM support.
    ''' </summary>
    Public Shared Function ParseCsv(ByVal filePath As String) As DataTable
        Try
            ' Encodings are tried in order. The two UTF-8 decoders throw on invalid byte
            ' sequences, so a file that is not valid UTF-8 fails those attempts and is read with
            ' the system default code page.
            Dim encodings As System.Text.Encoding() = {New UTF8Encoding(True, True), New UTF8Encoding(False, True), System.Text.Encoding.Default}

            For Each enc As System.Text.Encoding In encodings
                ' Any exception inside one attempt throws away that attempt's table and moves on
                ' to the next encoding.
                Try
                    ' Sniff Delimiter
                    Dim delim As String = ","
                    Using reader As New System.IO.StreamReader(filePath, enc)
                        Dim firstLine As String = reader.ReadLine()
                        ' Leading blank lines are skipped, so the delimiter is sniffed from the
                        ' first line with content.
                        While firstLine IsNot Nothing AndAlso String.IsNullOrWhiteSpace(firstLine)
                            firstLine = reader.ReadLine()
                        End While

                        If Not String.IsNullOrEmpty(firstLine) Then
                            ' Every occurrence counts, including those inside quoted fields.
                            Dim commaCount As Integer = firstLine.Count(Function(c) c = ","c)
                            Dim semicolonCount As Integer = firstLine.Count(Function(c) c = ";"c)
                            Dim tabCount As Integer = firstLine.Count(Function(c) c = vbTab)
                            Dim pipeCount As Integer = firstLine.Count(Function(c) c = "|"c)

                            ' Semicolon must beat all three others, while tab and pipe need only
                            ' beat comma and semicolon, with tab checked first. Ties keep the
                            ' comma: "a;b;c,d" picks semicolon (2 to 1), "a<tab>b|c" picks tab,
                            ' and "a,b;c" stays comma.
                            If semicolonCount > commaCount AndAlso semicolonCount > tabCount AndAlso semicolonCount > pipeCount Then
                                delim = ";"
                            ElseIf tabCount > commaCount AndAlso tabCount > semicolonCount Then
                                delim = vbTab
                            ElseIf pipeCount > commaCount AndAlso pipeCount > semicolonCount Then
                                delim = "|"
                            End If
                        End If
                    End Using

                    Dim dt As New DataTable()
                    ' The file is reopened from the start and parsed with the chosen delimiter and
                    ' encoding.
                    Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(filePath, enc)
                        parser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
                        parser.SetDelimiters(delim)
                        ' Quoted fields may contain the delimiter or line breaks.
                        parser.HasFieldsEnclosedInQuotes = True
                        parser.TrimWhiteSpace = True

                        ' Read Header row
                        If Not parser.EndOfData Then
                            ' The first record read is the header, and its length fixes the column
                            ' count.
                            Dim headers() As String = parser.ReadFields()
                            If headers IsNot Nothing Then
                                For i As Integer = 0 To headers.Length - 1
                                    Dim colName As String = headers(i).Trim()
                                    ' Blank header fields become Column_n by one-based position.
                                    ' Duplicates get _1, _2 suffixes as in the other parsers.
                                    If String.IsNullOrEmpty(colName) Then colName = "Column_" & (i + 1).ToString()

                                    Dim origName As String = colName
                                    Dim dupIdx As Integer = 1
                                    While dt.Columns.Contains(colName)
                                        colName = origName & "_" & dupIdx.ToString()
                                        dupIdx += 1
                                    End While
                                    dt.Columns.Add(colName, GetType(String))
                                Next
                            End If
                        End If

                        ' Read Data rows
                        While Not parser.EndOfData
                            Dim fields() As String = parser.ReadFields()
                            If fields IsNot Nothing Then

                                ' Records whose fields are all blank are not added as rows.
                                Dim isEmptyRow As Boolean = True
                                For Each fld As String In fields
                                    If Not String.IsNullOrWhiteSpace(fld) Then
                                        isEmptyRow = False
                                        Exit For
                                    End If
                                Next

                                If Not isEmptyRow Then
                                    Dim newRow As DataRow = dt.NewRow()
                                    ' Fields beyond the header count are dropped. A shorter record
                                    ' leaves its remaining columns at the DataRow default, DBNull,
                                    ' rather than an empty string.
                                    Dim colsToLoad As Integer = Math.Min(fields.Length, dt.Columns.Count)
                                    For i As Integer = 0 To colsToLoad - 1
                                        newRow(i) = If(fields(i) IsNot Nothing, fields(i).Trim(), "")
                                    Next
                                    dt.Rows.Add(newRow)
                                End If
                            End If
                        End While
                    End Using

                    ' A header-only file gives no rows, so the next encoding is tried and the
                    ' function finally returns Nothing.
                    If dt.Rows.Count > 0 Then Return dt
                Catch
                End Try
            Next
        Catch
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Using OLEDB to the absolute legacy methods but wrapped with error catch (some windows setups have it, some don't).
    ''' </summary>
    Private Shared Function TryParseOleDb(ByVal filePath As String) As DataTable
        ' One table is shared by all connection attempts and filled by the adapter.
        Dim dt As New DataTable()

        Dim ext As String = System.IO.Path.GetExtension(filePath).ToLower()
        ' .xlsx files get the "Excel 12.0 Xml" property strings, and every other extension gets
        ' the "Excel 8.0" ones. HDR=YES makes the provider take the first row as column names.
        Dim connStrList As String() = If(ext = ".xlsx",
            {
                "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & filePath & ";Extended Properties='Excel 12.0 Xml;HDR=YES;IMEX=1;'",
                "Provider=Microsoft.ACE.OLEDB.16.0;Data Source=" & filePath & ";Extended Properties='Excel 12.0 Xml;HDR=YES;IMEX=1;'"
            },
            {
                "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & filePath & ";Extended Properties='Excel 8.0;HDR=YES;IMEX=1;'",
                "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & filePath & ";Extended Properties='Excel 8.0;HDR=YES;IMEX=1;'"
            }
        )

        ' The strings are tried in order. A missing provider or failed open throws, the exception
        ' is caught, and the next string is tried.
        For Each connStr As String In connStrList
            Try
                Using conn As New OleDbConnection(connStr)
                    conn.Open()
                    ' The schema lists the tables the provider exposes for the file.
                    Dim schemaTable As DataTable = conn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)

                    If schemaTable IsNot Nothing AndAlso schemaTable.Rows.Count > 0 Then
                        Dim sheetName As String = ""
                        For Each row As DataRow In schemaTable.Rows
                            Dim tableName As String = row("TABLE_NAME").ToString()
                            ' Names ending in $, or in $' when quoted, are taken first. If none
                            ' matches, the first listed table is used.
                            If tableName.EndsWith("$") OrElse tableName.EndsWith("$'") Then
                                sheetName = tableName
                                Exit For
                            End If
                        Next

                        If String.IsNullOrEmpty(sheetName) Then
                            sheetName = schemaTable.Rows(0)("TABLE_NAME").ToString()
                        End If

                        ' Quotes are stripped and the name bracketed, so 'My Sheet$' becomes [My
                        ' Sheet$].
                        Dim query As String = "SELECT * FROM [" & sheetName.Trim("'"c) & "]"
                        Using cmd As New OleDbCommand(query, conn)
                            Using adapter As New OleDbDataAdapter(cmd)
                                adapter.Fill(dt)
                            End Using
                        End Using

                        ' A table with columns but no rows is not returned, and the next string is
                        ' tried.
                        If dt.Rows.Count > 0 Then
                            Return dt
                        End If
                    End If
                End Using
            Catch
            End Try
        Next

        ' Reached when no provider string produced rows.
        Return Nothing
    End Function

End Class
