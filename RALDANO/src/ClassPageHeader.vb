' Draws a two-language company header at the top of a printed page: a logo, the English and Arabic
' names, district and city, and rows for tax, CR, licence and mobile with English on the left and
' Arabic on the right. PrintHeader reads one company_profile row joined to the country, state and
' city masters through a Class1 instance. As it draws, it moves the ByRef y cursor down by fixed
' gaps so the caller can keep printing below. Helper methods turn Western digits into Arabic-Indic
' ones, shrink a font until text fits, and right-align text against a fixed 790-unit width.
Imports System.Drawing.Printing
Imports System.Globalization

Public Class ClassPageHeader

    Dim obj As New Class1
    Private arabicCulture As CultureInfo = New CultureInfo("ar-SA")
    ''' <summary>
    ''' Indexed by digit value, so index 0 to 9 gives the matching Arabic-Indic digit.
    ''' </summary>
    Private arabicDigits As String = "٠١٢٣٤٥٦٧٨٩"
    ''' <summary>
    ''' Right alignment is computed from this constant, not from the page bounds carried in the
    ''' event args.
    ''' </summary>
    Private Const pageWidth As Integer = 790
    Private margin As Integer = 10
    Private Const headergap As Integer = 25
    ''' <summary>
    ''' Also used as both the width and the height of the logo, 100 units each.
    ''' </summary>
    Private Const labelheaderColonSpacing As Integer = 100
    Private Const labelheaderColonSpacing_forrightside As Integer = 90
    Private headerRightAlign As New StringFormat()
    Private brush As New SolidBrush(Color.Black)
    Private smallFont As New Font("Arial", 11, FontStyle.Regular)
    Private boldFont As New Font("Arial", 14, FontStyle.Bold)
    Private arabicFont As New Font("Arial", 16, FontStyle.Bold)
    Private headerlabelX As Integer = margin
    ''' <summary>
    ''' These three values are copied from Class_sharedData once, when the instance is created;
    ''' later changes there are not seen by an existing instance.
    ''' </summary>
    Dim UserId As String = Class_sharedData.UserId
    Dim CompanyId As String = Class_sharedData.company_id
    Dim BranchId As String = Class_sharedData.branch_id

    ''' <summary>
    ''' Char.IsDigit accepts any Unicode decimal digit, and GetNumericValue gives its 0 to 9 value,
    ''' which picks the character from arabicDigits. Every other character is copied unchanged, so
    ''' "A-12" keeps "A-" and converts only the 1 and 2.
    ''' </summary>
    Public Function ConvertToArabicNumerals(ByVal input As String) As String
        Dim arabicResult As String = ""
        For Each ch As Char In input
            If Char.IsDigit(ch) Then
                arabicResult += arabicDigits(CInt(Char.GetNumericValue(ch)))
            Else
                arabicResult += ch
            End If
        Next
        Return arabicResult
    End Function

    ' Function to auto-adjust font size to fit text
    Private Function GetAutoFontSize(ByVal e As PrintPageEventArgs, ByVal text As String, ByVal maxWidth As Integer, ByVal baseFont As Font) As Font
        ' Drops one point at a time until the text fits maxWidth or the size reaches 10, so a
        ' 14-point base can shrink to 10 at most. Fonts made along the way are disposed, but
        ' baseFont never is; the caller must dispose the result when it differs from baseFont, as
        ' PrintHeader does.
        Dim currentFont As Font = baseFont
        Dim size As SizeF = e.Graphics.MeasureString(text, currentFont)

        While size.Width > maxWidth AndAlso currentFont.Size > 10
            Dim nextFont As New Font(currentFont.FontFamily, currentFont.Size - 1, currentFont.Style)
            If currentFont IsNot baseFont Then currentFont.Dispose()
            currentFont = nextFont
            size = e.Graphics.MeasureString(text, currentFont)
        End While

        Return currentFont
    End Function

    ' Function to right-align text
    Private Sub RightAlignText(ByVal e As PrintPageEventArgs, ByVal text As String, ByVal yPos As Integer, ByVal font As Font)
        Dim textSize As SizeF = e.Graphics.MeasureString(text, font)
        ' x = 790 - width - 10; for text 200 units wide, drawing starts at 580. The fractional
        ' result is converted to Integer.
        Dim xPos As Integer = pageWidth - textSize.Width - margin
        e.Graphics.DrawString(text, font, brush, xPos, yPos)
    End Sub

    ' Function to print company header
    Public Sub PrintHeader(ByVal e As PrintPageEventArgs, ByRef y As Integer)

        headerRightAlign.Alignment = StringAlignment.Far
        Dim invoiceTaxNoText As String

        ' Fetch company profile data
        obj.cmd.Parameters.Clear()
        ' obj and its command last as long as this instance, so parameters are cleared before each
        ' fetch.
        obj.cmd.Parameters.AddWithValue("@company_id", CompanyId)
        Dim dt As DataTable = obj.gettable("
           SELECT TOP 1 [company_name_EN]  ,[company_name_AR]   ,[General_EN]   ,[General_AR]  ,district
      ,district_ar  ,[CR_no]    ,[tax_no]  ,[Lan_no]   ,[Mob_no] ,[logo]    ,C.[country]
       ,[Additional_StreetName]  ,[building_no]  ,[PlotIdentification]  ,[CitySubdivisionName]  ,[pincode]
      ,[district]  ,[license_no]   ,[email], C.country, C.country_ar,     D.stateName, D.stateName_ar, E.cityName, E.cityName_ar
  FROM [company_profile] A   LEFT OUTER JOIN   CountryMaster AS C ON a.country =C.ID LEFT OUTER JOIN       stateMaster AS D ON a.state = D.ID LEFT OUTER JOIN
   cityMaster AS E ON a.cityName = E.ID where  a.id  = @company_id 

            ")

        ' With no company row, nothing is drawn and y is left unchanged.
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Exit Sub

        Dim row As DataRow = dt.Rows(0)
        y += 5

        ' Print Logo centered
        If Not IsDBNull(row("logo")) Then
            Try
                ' The logo column holds image bytes; if decoding or drawing fails, a placeholder
                ' text is drawn and an extra gap is added instead.
                Dim imgData As Byte() = row("logo")
                Using ms As New System.IO.MemoryStream(imgData)
                    Using logoImg As Image = Image.FromStream(ms)
                    Dim logoWidth As Integer = labelheaderColonSpacing
                    Dim logoHeight As Integer = labelheaderColonSpacing
                    ' Centres the 100-wide logo: (790 - 100) / 2 = 345.
                    Dim xPos As Integer = CInt((pageWidth - logoWidth) / 2)
                    e.Graphics.DrawImage(logoImg, xPos, y, logoWidth, logoHeight)
                    End Using
                End Using
            Catch ex As Exception
                e.Graphics.DrawString("Logo not available", boldFont, brush, 500, y)
                y += headergap
            End Try
        End If
        y += 10

        ' --- Print English and Arabic Company Names ---
        Dim maxHeaderWidth As Integer = 263
        Dim companyNameEN As String = row("company_name_EN").ToString()
        Dim companyNameAR As String = row("company_name_AR").ToString()
        ' Both names are limited to 263 units of width; the English one is drawn at the left
        ' margin and the Arabic one right-aligned.
        Dim enFont = GetAutoFontSize(e, companyNameEN, maxHeaderWidth, boldFont)
        Dim arFont = GetAutoFontSize(e, companyNameAR, maxHeaderWidth, arabicFont)
        e.Graphics.DrawString(companyNameEN, enFont, brush, margin, y)
        RightAlignText(e, companyNameAR, y, arFont)
        ' Only fonts that GetAutoFontSize created are disposed; the class-level fonts stay in use
        ' for later pages.
        If enFont IsNot boldFont Then enFont.Dispose()
        If arFont IsNot arabicFont Then arFont.Dispose()
        y += headergap

        ' --- Print District / City (District ➤ City) ---
        e.Graphics.DrawString(row("district").ToString() & " / " & row("cityName").ToString(), smallFont, brush, margin, y)
        RightAlignText(e, row("district_ar").ToString() & " / " & row("cityName_ar").ToString(), y, smallFont)
        y += headergap

        ' --- Print All Numeric Fields (Tax No, CR No, License No, Mobile) ---
        Dim printFieldPair As Action(Of String, Integer, Font) = Sub(text, yPos, font)
                                                                     ' Ends the value 100 units left of the right-aligned
                                                                     ' label; a 120-wide value starts at 790 - 120 - 10 -
                                                                     ' 100 = 560.
                                                                     Dim size As SizeF = e.Graphics.MeasureString(text, font)
                                                                     Dim x As Integer = pageWidth - size.Width - margin - 100
                                                                     e.Graphics.DrawString(text, font, brush, x, yPos)
                                                                 End Sub

        ' The right side is filled only for numeric values. The tax, CR and licence numbers go
        ' through Int64, so their leading zeros are lost; the mobile number keeps its digits as the
        ' left side prints them: "0501234567" gives "٠٥٠١٢٣٤٥٦٧". The left side prints the raw text.
        Dim taxNoValue As String = If(row("tax_no") IsNot DBNull.Value AndAlso IsNumeric(row("tax_no")),
                                      ConvertToArabicNumerals(Convert.ToInt64(row("tax_no")).ToString()), "")
        Dim crNoValue As String = If(row("CR_no") IsNot DBNull.Value AndAlso IsNumeric(row("CR_no")),
                                     ConvertToArabicNumerals(Convert.ToInt64(row("CR_no")).ToString()), "")
        Dim licenseNoValue As String = If(row("license_no") IsNot DBNull.Value AndAlso IsNumeric(row("license_no")),
                                          ConvertToArabicNumerals(Convert.ToInt64(row("license_no")).ToString()), "")
        Dim mobileNoValue As String = If(row("Mob_no") IsNot DBNull.Value AndAlso IsNumeric(row("Mob_no")),
                                         ConvertToArabicNumerals(row("Mob_no").ToString()), "")

        ' Tax No
        invoiceTaxNoText = row("tax_no").ToString()
        ' Left-side rows put the label at x 10, the colon at 110 and the raw value at 120.
        e.Graphics.DrawString("Tax No", smallFont, brush, headerlabelX, y)
        e.Graphics.DrawString(":", smallFont, brush, headerlabelX + labelheaderColonSpacing, y)
        e.Graphics.DrawString(invoiceTaxNoText, smallFont, brush, headerlabelX + labelheaderColonSpacing + 10, y)

        RightAlignText(e, "رقم الضريبة", y, smallFont)
        ' The colon before each Arabic label sits at a fixed x of 680.
        e.Graphics.DrawString(":", smallFont, brush, 680, y)

        ' Print numeric values on the right-aligned side
        printFieldPair(taxNoValue, y, smallFont)
        ' Each row moves y down by 25; after the mobile row y is not advanced, so on return y
        ' still points at the top of that last row.
        y += headergap

        ' CR No
        e.Graphics.DrawString("CR No", smallFont, brush, headerlabelX, y)
        e.Graphics.DrawString(":", smallFont, brush, headerlabelX + labelheaderColonSpacing, y)
        e.Graphics.DrawString(row("CR_no").ToString(), smallFont, brush, headerlabelX + labelheaderColonSpacing + 10, y)

        RightAlignText(e, "س.ت", y, smallFont)
        e.Graphics.DrawString(":", smallFont, brush, 680, y)

        ' Print numeric values on the right-aligned side
        printFieldPair(crNoValue, y, smallFont)
        y += headergap

        ' License No
        e.Graphics.DrawString("License No", smallFont, brush, headerlabelX, y)
        e.Graphics.DrawString(":", smallFont, brush, headerlabelX + labelheaderColonSpacing, y)
        e.Graphics.DrawString(row("license_no").ToString(), smallFont, brush, headerlabelX + labelheaderColonSpacing + 10, y)

        RightAlignText(e, "رقم الرخصة", y, smallFont)
        e.Graphics.DrawString(":", smallFont, brush, 680, y)

        ' Print numeric values on the right-aligned side
        printFieldPair(licenseNoValue, y, smallFont)
        y += headergap

        ' Mobile
        e.Graphics.DrawString("Mobile", smallFont, brush, headerlabelX, y)
        e.Graphics.DrawString(":", smallFont, brush, headerlabelX + labelheaderColonSpacing, y)
        e.Graphics.DrawString(row("Mob_no").ToString(), smallFont, brush, headerlabelX + labelheaderColonSpacing + 10, y)

        RightAlignText(e, "رقم الهاتف", y, smallFont)
        e.Graphics.DrawString(":", smallFont, brush, 680, y)

        ' Print numeric values on the right-aligned side
        printFieldPair(mobileNoValue, y, smallFont)

    End Sub

End Class
