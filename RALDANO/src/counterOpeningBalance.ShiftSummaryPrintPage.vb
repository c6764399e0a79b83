' Prints a one-page shift summary for a cashier register session. The PrintPage handler builds a
' query for the latest cashier_register row that matches the branch filter, the optional
' id_number, the current financial year and the user chosen in user_comp, and loads it through
' obj.gettable. It then draws the company header, a street line and a column of label, colon and
' value rows down the page. The language field switches every row between a right-to-left Arabic
' layout and a left-to-right layout, and the running yRowPos holds the top of the next line. The
' alignment fields shared with the rest of the form are reset at the start of each page, and any
' exception is caught and shown in a message box.
Imports System.Drawing.Printing
Partial Public Class counterOpeningBalance
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Raised by PrintDocument1 for each page. e.HasMorePages is never set, so it keeps its default
    ''' of False and the summary always ends after this single page, however long it grows.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Try
            ' Text alignments
            rightAlign.Alignment = StringAlignment.Far
            ' sf (centred) is used only for the street line. rightAlign and stringFormat are the
            ' two choices for textAlign below.
            sf.Alignment = StringAlignment.Center
            ' With DirectionRightToLeft and a point origin, text is laid out leftward from the
            ' point. Arabic labels drawn at x = 285 therefore end at the right side of the
            ' receipt.
            Dim printLeftAlign As New StringFormat() With {.FormatFlags = StringFormatFlags.DirectionRightToLeft}
            stringFormat.Alignment = StringAlignment.Near
            ' textAlign is the one format every value is drawn with, chosen once here so that no
            ' row has to branch for its value.
            If language = "AR" Then
                textAlign = rightAlign
            Else
                textAlign = stringFormat
            End If


            'Common objects
            Dim rectf As New RectangleF
            Dim rectf1 As New RectangleF
            'center rectangle
            Dim rectf1_center As New RectangleF(0, 0, pageWidth, 0)


            ' Font Sizes
            Dim FontSize As Integer = 5
            ' Labels and values use this size. The closing balance (13, bold) and the print-date
            ' footer (9) are the only rows drawn at other sizes.
            Dim FontSizeHeader As Integer = 10
            Dim x As Integer
            Dim colonX As Integer
            ' colonX holds the horizontal position of the colon and x that of the value. In Arabic the
            ' colon is at 150 and values end at 140, to its left. In English the colon is at 130
            ' and values start at 140, to its right.
            If language = "AR" Then
                colonX = 150
                x = 140

            Else
                colonX = 130
                x = 140

            End If

            ' Start position for items rows
            Dim xRowPos As Integer = 0
            ' yRowPos starts at 0, so with no company names the first drawn line sits at the very
            ' top of the page.
            Dim yRowPos As Integer = 0
            Dim yRowPos1 As Integer = 0
            Dim yRowPos2 As Integer = 0


            ' Values are read below by column index, not by name. Index 17 is D.username from
            ' user_master, 19 is total_online_sales and 20 is total_sales, while 18 (entryDate) is
            ' selected but never read. Adding, removing or reordering a column here shifts every
            ' index in the read block. The WHERE clause starts with whatever
            ' GetCompanyBranchFilter("a") returns, and every later condition is appended with AND.
            Dim query As String = "
                SELECT top 1 [openingDate] ,[openingTime] ,[openingDateHijri]   ,[openingBalance]      ,[closingDate]   ,[closingTime]  ,[closingDateHijri]      ,[closingBalance]   ,[cash_in_counter]   ,[total_cash_sales]      ,[total_bank_sales]  
	                        ,[total_credit_sales]   ,[total_cash_sales_return]
                      ,[totalAmount]    ,[differenceAmount]  ,[numberofsalesInvoice]  ,[numberofsalesReturnInvoice]  ,D.[username]  ,a.[entryDate],[total_online_sales]  ,[total_sales] 
                  FROM [cashier_register]A 
	  inner join user_master D on a.username=D.userID
               where " & GetCompanyBranchFilter("a") & "
"

            ' Each optional condition is added only when its source has a value. With none of
            ' them, the query keeps only the branch filter and still takes the newest row.
            Dim cashierFilters As New List(Of String)
            ' Single quotes are doubled before concatenation so the value stays inside its quoted
            ' literal; for example, ab'c becomes 'ab''c'. The id is compared as a string literal.
            If Not String.IsNullOrEmpty(id_number) Then cashierFilters.Add("a.id = '" & id_number.Replace("'", "''") & "'")
            ' Val returns 0 for text that does not start with a number, so a blank or non-numeric
            ' financialYear skips the year filter entirely. A value of "12" adds
            ' "(A.financial_year = 12 OR A.financial_year IS NULL)", so rows with no year still
            ' match.
            Dim openingFy As Integer = CInt(Val(Class_sharedData.financialYear))
            If openingFy > 0 Then cashierFilters.Add("(A.financial_year = " & openingFy & " OR A.financial_year IS NULL)")
            ' The N prefix makes the literal Unicode so that Arabic user names compare correctly.
            ' The match is on the user_master name, not on the register's username column.
            If Not String.IsNullOrEmpty(user_comp.Text) Then cashierFilters.Add("d.username= N'" & user_comp.Text.Replace("'", "''") & "'")
            If cashierFilters.Count > 0 Then query &= " AND " & String.Join(" AND ", cashierFilters)
            ' Combined with TOP 1, sorting by id descending selects the most recently inserted
            ' matching register row.
            query &= " order by  id desc"
            ' The result is read from obj.dt afterwards.
            obj.gettable(query)
            ' With no matching row, the header and body are skipped. The footer then draws its
            ' line at y = 20 and the print date at y = 25.
            If obj.dt.Rows.Count > 0 Then
                ' CDate throws on a DBNull date, so a register row with an empty opening or
                ' closing date ends drawing at this point and the Catch reports it. The Hijri
                ' columns also pass through CDate and must hold a value that converts to a date.
                Dim openingDate = CDate(obj.dt.Rows(0)(0)).ToString("yyyy-MM-dd") & " " & obj.dt.Rows(0)(1).ToString
                Dim openingDateHijri = CDate(obj.dt.Rows(0)(2)).ToString("yyyy-MM-dd")
                Dim closingDate = CDate(obj.dt.Rows(0)(4)).ToString("yyyy-MM-dd") & " " & obj.dt.Rows(0)(5).ToString
                Dim closingDateHijri = CDate(obj.dt.Rows(0)(6)).ToString("yyyy-MM-dd")
                ' Index 17 is the cashier name joined from user_master, which is what is printed
                ' rather than the register's stored user id.
                Dim user = obj.dt.Rows(0)(17).ToString
                Dim openingBalance = obj.dt.Rows(0)(3).ToString
                Dim total_cash_sales = obj.dt.Rows(0)(9).ToString
                Dim total_bank_sales = obj.dt.Rows(0)(10).ToString
                Dim total_credit_sales = obj.dt.Rows(0)(11).ToString
                Dim total_cash_sales_return = obj.dt.Rows(0)(12).ToString
                ' "Sales After Return" shows index 13, the totalAmount column.
                Dim total_after_return = obj.dt.Rows(0)(13).ToString
                ' Despite its name, this variable takes index 7, the closingBalance column, and it
                ' is what the boxed "Closing Balance" row prints.
                Dim totalAmount = obj.dt.Rows(0)(7).ToString
                Dim differenceAmount = obj.dt.Rows(0)(14).ToString
                Dim numberofsalesInvoice = obj.dt.Rows(0)(15).ToString
                Dim numberofsalesReturnInvoice = obj.dt.Rows(0)(16).ToString
                Dim total_online_sales = obj.dt.Rows(0)(19).ToString
                Dim total_sales = obj.dt.Rows(0)(20).ToString

                ' Amounts are printed exactly as their ToString text, with no number formatting
                ' applied.
                Dim itemDescriptionRect As New RectangleF(40, 20, 200, 100)


                ' Center company info
                xRowPos += yRowPos
                ' Each name gets its own font from GetAutoFontSize with half the page width as the
                ' target. The returned font is measured below to centre the line.
                Dim HeaderFontWidth As Integer = CInt(pageWidth / 2)
                Dim ENfontFittingSize = GetAutoFontSize(e, company_name_str_en, HeaderFontWidth, boldFont)
                Dim ArfontFittingSize = GetAutoFontSize(e, company_name_str_ar, HeaderFontWidth, boldFont)

                Dim measureSize = e.Graphics.MeasureString(company_name_str_ar, ArfontFittingSize)
                ' Left edge = (pageWidth − text width) / 2. For example, with a pageWidth of 300
                ' and a measured width of 180, the name starts at x = 60.
                Dim measureSizeWidth2 As Integer = CInt((pageWidth - measureSize.Width) / 2)
                ' The Arabic name is always drawn above the English one, whatever the language.
                ' Each name that is present adds 20 to the height.
                If Len(company_name_str_ar) > 0 Then
                    e.Graphics.DrawString(company_name_str_ar, ArfontFittingSize, brush, measureSizeWidth2, xRowPos)
                    xRowPos += 20
                End If
                ' The English name is drawn at xRowPos but advances yRowPos. With both names
                ' present, Arabic is at 0, English at 20 and yRowPos ends at 40. With only
                ' English, it is drawn at 0 and yRowPos ends at 20.
                yRowPos = xRowPos

                Dim measureSize1 = e.Graphics.MeasureString(company_name_str_en, ENfontFittingSize)
                Dim measureSizeWidth1 As Integer = CInt((pageWidth - measureSize1.Width) / 2)
                If Len(company_name_str_en) > 0 Then
                    e.Graphics.DrawString(company_name_str_en, ENfontFittingSize, brush, measureSizeWidth1, xRowPos)
                    yRowPos += 20
                End If


                ' The rectangle spans the printable width (pageWidth), so the centred format puts the
                ' street line in the middle of the receipt.
                If Len(streenName_ar) > 0 Then
                    rectf1 = New RectangleF(0, yRowPos, pageWidth, 0)
                End If
                If Len(streenName) > 0 Then
                    rectf = New RectangleF(0, yRowPos, pageWidth, 0)
                End If
                ' Only the street name for the current language is printed, and the row advances
                ' only when that name is non-empty.
                If language = "AR" Then
                    If Len(streenName_ar) > 0 Then
                        e.Graphics.DrawString(streenName_ar, New Font("arial", 10, FontStyle.Regular), Brushes.Black, rectf1, sf)
                        yRowPos += 20
                    End If
                Else
                    If Len(streenName) > 0 Then
                        e.Graphics.DrawString(streenName, New Font("arial", 10, FontStyle.Regular), Brushes.Black, rectf, sf)
                        yRowPos += 20
                    End If
                End If


                ' The separator uses fixed ends (5 to 297), not pageWidth, so it does not follow a
                ' change of paper width.
                e.Graphics.DrawLine(Pens.Black, 5, yRowPos, 297, yRowPos)
                yRowPos += 5

                If language = "AR" Then
                    ' Every row repeats this pattern: an Arabic label at 285 with right-to-left
                    ' layout, or an English label at x = 1, then a bold colon at colonX.
                    e.Graphics.DrawString("تاريخ الافتتاح", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 285, yRowPos, printLeftAlign)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                Else
                    e.Graphics.DrawString("Opening Date", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 1, yRowPos)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                End If
                ' The value is drawn after the branch for both languages, at x with textAlign.
                ' Each row then advances yRowPos by 20.
                e.Graphics.DrawString(openingDate, New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, x, yRowPos, textAlign)
                yRowPos += 20

                ' The Hijri date takes its own row directly under the value column, with no label
                ' or colon.
                e.Graphics.DrawString(openingDateHijri, New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, x, yRowPos, textAlign)
                yRowPos += 20

                If language = "AR" Then
                    e.Graphics.DrawString("تاريخ إغلاق الحساب", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 285, yRowPos, printLeftAlign)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                Else
                    e.Graphics.DrawString("Closing Date", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 1, yRowPos)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                End If
                e.Graphics.DrawString(closingDate, New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, x, yRowPos, textAlign)
                yRowPos += 20
                e.Graphics.DrawString(closingDateHijri, New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, x, yRowPos, textAlign)
                yRowPos += 20
                If language = "AR" Then
                    e.Graphics.DrawString("اسم الكاشير", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 285, yRowPos, printLeftAlign)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                Else
                    e.Graphics.DrawString("Cashier", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 1, yRowPos)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                End If
                e.Graphics.DrawString(user, New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, x, yRowPos, textAlign)
                yRowPos += 20

                If language = "AR" Then
                    e.Graphics.DrawString("رقم المبيعات", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 285, yRowPos, printLeftAlign)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                Else
                    e.Graphics.DrawString("No. Sales", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 1, yRowPos)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                End If
                e.Graphics.DrawString(numberofsalesInvoice, New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, x, yRowPos, textAlign)
                yRowPos += 20

                If language = "AR" Then
                    e.Graphics.DrawString("عدد مرتجعات المبيعات", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 285, yRowPos, printLeftAlign)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                Else
                    e.Graphics.DrawString("No. Return", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 1, yRowPos)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                End If
                e.Graphics.DrawString(numberofsalesReturnInvoice, New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, x, yRowPos, textAlign)
                yRowPos += 20
                If language = "AR" Then
                    e.Graphics.DrawString("الرصيد الافتتاحي", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 285, yRowPos, printLeftAlign)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                Else
                    e.Graphics.DrawString("Opening Balance", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 1, yRowPos)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                End If
                e.Graphics.DrawString(openingBalance, New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, x, yRowPos, textAlign)
                yRowPos += 20

                If language = "AR" Then
                    e.Graphics.DrawString("المبيعات النقدية", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 285, yRowPos, printLeftAlign)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                Else
                    e.Graphics.DrawString("Cash Sales", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 1, yRowPos)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                End If
                e.Graphics.DrawString(total_cash_sales, New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, x, yRowPos, textAlign)
                yRowPos += 20
                If language = "AR" Then
                    e.Graphics.DrawString("مبيعات البطاقات", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 285, yRowPos, printLeftAlign)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                Else
                    e.Graphics.DrawString("Card Sales", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 1, yRowPos)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                End If
                e.Graphics.DrawString(total_bank_sales, New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, x, yRowPos, textAlign)
                yRowPos += 20

                If language = "AR" Then
                    e.Graphics.DrawString("المبيعات عبر الإنترنت", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 285, yRowPos, printLeftAlign)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                Else
                    e.Graphics.DrawString("Online Sales", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 1, yRowPos)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                End If
                e.Graphics.DrawString(total_online_sales, New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, x, yRowPos, textAlign)
                yRowPos += 20

                If language = "AR" Then
                    e.Graphics.DrawString("مبيعات الدائنين", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 285, yRowPos, printLeftAlign)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                Else
                    e.Graphics.DrawString("Credit Sales", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 1, yRowPos)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                End If
                e.Graphics.DrawString(total_credit_sales, New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, x, yRowPos, textAlign)
                yRowPos += 20

                If language = "AR" Then
                    e.Graphics.DrawString("إجمالي المبيعات", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 285, yRowPos, printLeftAlign)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                Else
                    e.Graphics.DrawString("Total Sales", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 1, yRowPos)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                End If
                e.Graphics.DrawString(total_sales, New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, x, yRowPos, textAlign)
                yRowPos += 20
                If language = "AR" Then
                    e.Graphics.DrawString("النقد مرتجعات المبيعات", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 285, yRowPos, printLeftAlign)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                Else
                    e.Graphics.DrawString("Cash Sales Return", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 1, yRowPos)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                End If
                e.Graphics.DrawString(total_cash_sales_return, New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, x, yRowPos, textAlign)
                yRowPos += 20

                If language = "AR" Then
                    e.Graphics.DrawString(" المبيعات بعد الإرجاع", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 285, yRowPos, printLeftAlign)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                Else
                    e.Graphics.DrawString("Sales After Return", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 1, yRowPos)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                End If
                e.Graphics.DrawString(total_after_return, New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, x, yRowPos, textAlign)
                yRowPos += 20

                If language = "AR" Then
                    e.Graphics.DrawString("الرصيد الختامي", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 285, yRowPos, printLeftAlign)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                Else
                    e.Graphics.DrawString("Closing Balance", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 1, yRowPos)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                End If
                ' The closing balance is the only value drawn in 13-point bold.
                e.Graphics.DrawString(totalAmount, New Font("arial", 13, FontStyle.Bold), Brushes.Black, x, yRowPos, textAlign)
                Dim rectf_total As RectangleF
                If language = "AR" Then
                    ' The box is 120 wide and 30 high. In Arabic it spans x 30 to 150, ending at
                    ' the colon, with the right-aligned value ending at 140 inside it. In English
                    ' it spans x 140 to 260, starting where the value starts.
                    rectf_total = New RectangleF(30, yRowPos, 120, 30)
                Else
                    rectf_total = New RectangleF(x, yRowPos, 120, 30)
                End If
                e.Graphics.DrawRectangle(Pens.Black, rectf_total.X, rectf_total.Y, rectf_total.Width, rectf_total.Height)
                ' Advancing by 40 rather than 20 clears the 30-high box and leaves a 10-unit gap
                ' before the difference row.
                yRowPos += 40

                If language = "AR" Then
                    e.Graphics.DrawString("مبلغ الفرق", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 285, yRowPos, printLeftAlign)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                Else
                    e.Graphics.DrawString("Defference", New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, 1, yRowPos)
                    e.Graphics.DrawString(":", New Font("arial", FontSizeHeader, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
                End If

                ' This last row does not advance yRowPos itself. The step after End If does that,
                ' and it is shared with the no-row path.
                e.Graphics.DrawString(differenceAmount, New Font("arial", FontSizeHeader, FontStyle.Regular), Brushes.Black, x, yRowPos, textAlign)

            End If
            ' The footer sits outside the If, so the separator and print date are drawn whether or
            ' not a register row was found.
            yRowPos += 20
            e.Graphics.DrawLine(Pens.Black, 5, yRowPos, 297, yRowPos)
            yRowPos += 5
            If language = "AR" Then
                ' The footer uses a smaller 9-point font but the same label, colon and value
                ' positions as the body rows.
                e.Graphics.DrawString("تاريخ الطباعة", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 285, yRowPos, printLeftAlign)
                e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
            Else
                e.Graphics.DrawString("Print Date", New Font("arial", 9, FontStyle.Regular), Brushes.Black, 1, yRowPos)
                e.Graphics.DrawString(":", New Font("arial", 9, FontStyle.Bold), Brushes.Black, colonX, yRowPos)
            End If
            ' Date.Now is converted to text implicitly, using the current culture's general date
            ' and time format, not the yyyy-MM-dd format used for the register dates.
            e.Graphics.DrawString(Date.Now, New Font("arial", 9, FontStyle.Regular), Brushes.Black, x, yRowPos, textAlign)

        Catch ex As Exception
            ' Any failure, from the query to a date conversion, lands here. The handler then
            ' returns normally, so the page is output with whatever was drawn before the failing
            ' line.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try


    End Sub
End Class
