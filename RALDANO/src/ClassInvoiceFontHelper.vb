' Looks up the print font and text colour for one invoice field in the invoice_Font_Settings
' table, falling back to the caller's defaults. The main GetFont picks a SQL Server or PostgreSQL
' helper by comparing two Class_db_selection values. It turns an optional voucher type into an
' integer id, runs a parameterised query on the helper's command and builds a Font and a brush
' from the first row. The second overload calls it and disposes any brush it created, and any
' error in the lookup ends in the default font.
Imports System.Drawing
Imports System.Windows.Forms

Public Class ClassInvoiceFontHelper

    ''' <summary>
    ''' Gets the font for an invoice field based on the field name and company ID.
    ''' Only one record exists per field_name (no voucher_name filtering).
    ''' </summary>
    Public Shared Function GetFont(fieldName As String,
                                   companyId As Object,
                                   branchId As Object,
                                   defaultFontFamily As String,
                                   defaultSize As Single,
                                   defaultStyle As FontStyle,
                                   ByRef outBrush As Drawing.Brush,
                                   Optional voucherType As Object = Nothing) As Font
        ' outBrush is set before anything else so that every return path, the error path included,
        ' hands back Brushes.Black unless a known colour is read later.
        outBrush = Brushes.Black
        ' A null or blank company id becomes "1"; for example Nothing or "  " gives "1", while 7
        ' gives "7". The branch id follows the same rule.
        Dim dbServer As String = If(companyId IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(companyId.ToString()), companyId.ToString(), "1")
        Dim branchDbServer As String = If(branchId IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(branchId.ToString()), branchId.ToString(), "1")
        Try
            ' The same db object serves both the voucher-name lookup and the font query; it is
            ' typed Object, so gettable and cmd are resolved late on whichever class was created.
            Dim isSqlServer As Boolean = (Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server)
            Dim db As Object
            If isSqlServer Then
                db = New Class1()
            Else
                db = New Class_postgresqlConnection()
            End If

            ' Resolve voucher_type to integer ID: accepts int, numeric string, or name string
            Dim voucherTypeInt As Integer = 0
            ' A boxed Integer is used as is. A numeric value is parsed as an integer, so "3" gives
            ' 3, but "3.7" fails TryParse and stays 0. Any other text is looked up by English or
            ' Arabic voucher name.
            If voucherType IsNot Nothing Then
                If TypeOf voucherType Is Integer Then
                    voucherTypeInt = CInt(voucherType)
                ElseIf IsNumeric(voucherType) Then
                    Integer.TryParse(voucherType.ToString(), voucherTypeInt)
                Else
                    Dim typeName As String = voucherType.ToString().Trim()
                    If Not String.IsNullOrEmpty(typeName) Then
                        Try
                            ' Look up the integer ID from the name
                            Dim dtType As Data.DataTable
                            If isSqlServer Then
                                ' Quotes in the name are doubled to keep it inside the literal,
                                ' and the N prefix keeps Arabic names as Unicode; only the first
                                ' matching row's id is used.
                                dtType = db.gettable("SELECT [id] FROM [voucher_type_master] WHERE [voucher_name] = N'" & typeName.Replace("'", "''") & "' OR [voucher_name_ar] = N'" & typeName.Replace("'", "''") & "'")
                            Else
                                dtType = db.gettable("SELECT id FROM public.voucher_type_master WHERE voucher_name = '" & typeName.Replace("'", "''") & "' OR voucher_name_ar = '" & typeName.Replace("'", "''") & "'")
                            End If
                            If dtType IsNot Nothing AndAlso dtType.Rows.Count > 0 AndAlso Not IsDBNull(dtType.Rows(0)(0)) Then
                                voucherTypeInt = Convert.ToInt32(dtType.Rows(0)(0))
                            End If
                        Catch
                            ' If lookup fails, voucherTypeInt stays 0 (NULL fallback)
                        End Try
                    End If
                End If
            End If

            ' The command belongs to the helper object, so parameters are cleared before this
            ' query adds its own.
            db.cmd.Parameters.Clear()

            Dim query As String
            Dim dt As Data.DataTable

            If isSqlServer Then
                db.cmd.Parameters.AddWithValue("@field_name", fieldName)
                db.cmd.Parameters.AddWithValue("@company", dbServer)
                db.cmd.Parameters.AddWithValue("@branch", branchDbServer)

                ' With a positive voucher id, rows for that voucher and rows with a NULL voucher
                ' both qualify, and the ORDER BY puts the exact match first. For voucher 5 with
                ' rows for 5 and NULL, row 0 is the row for 5; with only the NULL row, that row is
                ' used.
                If voucherTypeInt > 0 Then
                    ' Try to find specific voucher_type setting for this field
                    db.cmd.Parameters.AddWithValue("@voucher_name", voucherTypeInt)
                    query = "SELECT [font], [fontSize], [fontStyle], [fontColor] " &
                            "FROM [invoice_Font_Settings] " &
                            "WHERE [field_name] = @field_name AND " & Class_db_selection.GetCompanyBranchFilter("") & " " &
                            "AND ([voucher_name] = @voucher_name OR [voucher_name] IS NULL) " &
                            "ORDER BY CASE WHEN [voucher_name] = @voucher_name THEN 0 ELSE 1 END"
                Else
                    ' No voucher type specified - only look for default (NULL)
                    query = "SELECT [font], [fontSize], [fontStyle], [fontColor] " &
                            "FROM [invoice_Font_Settings] " &
                            "WHERE [field_name] = @field_name AND " & Class_db_selection.GetCompanyBranchFilter("") & " " &
                            "ORDER BY CASE WHEN [voucher_name] IS NULL THEN 0 ELSE 1 END"
                End If

                ' When no voucher id was resolved, no voucher condition is applied: NULL-voucher
                ' rows sort first, and if none exist, row 0 is some voucher-specific row for the
                ' field.
                dt = db.gettable(query)
            Else
                db.cmd.Parameters.AddWithValue("@field_name", fieldName)
                ' Val turns the ids into numbers for PostgreSQL; Val("12") is 12, and text that
                ' does not start with a number gives 0.
                db.cmd.Parameters.AddWithValue("@company", Val(dbServer))
                db.cmd.Parameters.AddWithValue("@branch", Val(branchDbServer))

                Dim pgQuery As String
                If voucherTypeInt > 0 Then
                    ' Try to find specific voucher_type setting for this field
                    db.cmd.Parameters.AddWithValue("@voucher_name", voucherTypeInt)
                    ' Mixed-case names are double-quoted (doubled quotes inside the VB literal)
                    ' because PostgreSQL folds unquoted identifiers to lower case.
                    pgQuery = "SELECT font, ""fontSize"", ""fontStyle"", ""fontColor"" " &
                            "FROM public.""invoice_Font_Settings"" " &
                            "WHERE field_name = @field_name AND " & Class_db_selection.GetCompanyBranchFilter("") & " " &
                            "AND (voucher_name = @voucher_name OR voucher_name IS NULL) " &
                            "ORDER BY CASE WHEN voucher_name = @voucher_name THEN 0 ELSE 1 END"
                Else
                    ' No voucher type specified - only look for default (NULL)
                    pgQuery = "SELECT font, ""fontSize"", ""fontStyle"", ""fontColor"" " &
                            "FROM public.""invoice_Font_Settings"" " &
                            "WHERE field_name = @field_name AND " & Class_db_selection.GetCompanyBranchFilter("") & " " &
                            "ORDER BY CASE WHEN voucher_name IS NULL THEN 0 ELSE 1 END"
                End If

                dt = db.gettable(pgQuery)
            End If

            ' Only the first row is read; with no row, control falls through to the default font
            ' at the end.
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                Dim dr As Data.DataRow = dt.Rows(0)

                ' Font family
                Dim fontFamily As String = If(dr("font") Is DBNull.Value OrElse String.IsNullOrWhiteSpace(dr("font").ToString()), defaultFontFamily, dr("font").ToString().Trim())

                ' Font size
                Dim fontSize As Single = defaultSize
                ' TryParse writes 0 when parsing fails, so the check after it restores defaultSize
                ' both for unreadable text and for stored sizes of zero or below.
                If dr("fontSize") IsNot DBNull.Value Then
                    Single.TryParse(dr("fontSize").ToString(), fontSize)
                End If
                If fontSize <= 0 Then fontSize = defaultSize

                ' Font style
                Dim fontStyle As FontStyle = defaultStyle
                If dr("fontStyle") IsNot DBNull.Value Then
                    ' The style is matched case-insensitively after trimming, so "Bold, Italic"
                    ' (the FontStyle text form) matches; unknown text such as "underline" keeps
                    ' defaultStyle.
                    Dim styleStr As String = dr("fontStyle").ToString().Trim().ToLower()
                    Select Case styleStr
                        Case "bold" : fontStyle = FontStyle.Bold
                        Case "italic" : fontStyle = FontStyle.Italic
                        Case "bold, italic", "bolditalic" : fontStyle = FontStyle.Bold Or FontStyle.Italic
                        Case "regular" : fontStyle = FontStyle.Regular
                    End Select
                End If

                ' Font color
                If dr("fontColor") IsNot DBNull.Value Then
                    Dim colorStr As String = dr("fontColor").ToString().Trim()
                    ' Empty text and "black" leave the shared black brush in place. Other names go
                    ' through Color.FromName: "Red" yields a new SolidBrush that the caller owns,
                    ' while "#FF0000" is not a known colour and stays black.
                    If Not String.IsNullOrEmpty(colorStr) AndAlso colorStr.ToLower() <> "black" Then
                        Dim color As System.Drawing.Color = System.Drawing.Color.FromName(colorStr)
                        If color.IsKnownColor Then
                            outBrush = New SolidBrush(color)
                        End If
                    End If
                End If

                ' If the stored family cannot be built, the default family is tried with the size
                ' and style read from the row.
                Try
                    Return New Font(fontFamily, fontSize, fontStyle)
                Catch
                    Return New Font(defaultFontFamily, fontSize, fontStyle)
                End Try
            End If
        Catch ex As Exception
            ' On any error, return default
        End Try

        ' Reached when no row was found or any exception occurred.
        Return New Font(defaultFontFamily, defaultSize, defaultStyle)
    End Function

    ''' <summary>
    ''' Overload without brush output parameter for convenience
    ''' </summary>
    Public Shared Function GetFont(fieldName As String,
                                   companyId As Object,
                                   branchId As Object,
                                   defaultFontFamily As String,
                                   defaultSize As Single,
                                   defaultStyle As FontStyle,
                                   Optional voucherType As Object = Nothing) As Font
        ' The brush comes back ByRef and is compared by reference with the shared Brushes.Black;
        ' only a newly created brush is disposed, since the shared one must stay usable.
        Dim dummyBrush As Drawing.Brush = Brushes.Black
        Dim result As Font = GetFont(fieldName, companyId, branchId, defaultFontFamily, defaultSize, defaultStyle, dummyBrush, voucherType)
        If dummyBrush IsNot Brushes.Black Then dummyBrush.Dispose()
        Return result
    End Function

End Class
