' Builds a VAT summary for a chosen date range. It sums taxable amount, discount and VAT from
' purchase invoices, purchase returns, sales invoices and sales returns, shows them in text boxes,
' and nets them into sales tax, purchase tax and tax payable. The text boxes are the shared state:
' getdetails fills them, and both output paths read them back instead of querying again, so
' getdetails must run before any output, which printbtn_Click ensures. Output is either an 80 mm
' receipt drawn by PrintInvoice and DrawReceiptRow, or a Crystal Reports file chosen by reportshow
' from the VAT mode and language. On load the form copies session values, finds this machine's
' receipt printer and enables buttons by the user's group permission.
Imports CrystalDecisions.CrystalReports.Engine

Public Class Vat_calc
    ''' <summary>
    ''' Database helper: parameters go on obj.cmd, and the result of each gettable call is read from
    ''' obj.dt right after it, so every read must come before the next query on this object.
    ''' </summary>
    Private obj As New Class1
    Dim ar_cultur As New System.Globalization.CultureInfo("ar-sa")
    Dim en_cultur As New System.Globalization.CultureInfo("en-gb")
    Dim purch_amt As Decimal
    Dim purch_return_amt As Decimal
    Dim sales_amt As Decimal
    Dim sales_return_amt As Decimal
    ''' <summary>
    ''' Receipt printer name for this computer, set by printer_settings; it stays Nothing when no
    ''' printer row exists for this machine.
    ''' </summary>
    Dim reciept_ptr_str As String
    'vat declaration report define
    Dim purchase_amount As Decimal
    ''' <summary>
    ''' Filled by getdetails. The *_amount fields keep the gross taxable sum before discount, while
    ''' the text boxes show the amount less discount; the *_tax_amount fields hold the VAT sums.
    ''' </summary>
    Dim purchase_tax_amount As Decimal
    Dim purchase_return_amount As Decimal
    Dim purchase_return_tax_amount As Decimal
    Dim sales_amount As Decimal
    Dim sales_tax_amount As Decimal
    Dim sales_return_amount As Decimal
    Dim sales_return_tax_amount As Decimal
    ' ==================== Half A4 vertical (single page) variables======================
    Dim pageNumberHeight As Integer = linegap '20
    Const pageWidth As Integer = 790 '790
    Dim pageHeight As Integer = 1100 - pageNumberHeight '1100-20
    Dim footerHieght As Integer = 0
    Dim margin As Integer = 10
    Dim invoiceSummaryHeight As Integer = 130
    Dim summaryLine As Integer = pageHeight - invoiceSummaryHeight
    Dim itemheaderfont As New Font("Arial", 9, FontStyle.Bold) 'for heading in items
    Dim itemfont As New Font("Arial", 8, FontStyle.Regular) 'for items
    Dim footerfont As New Font("Arial", 8, FontStyle.Italic) 'for footer
    Dim brush As New SolidBrush(Color.Black)

    Private voucher_no As String
    Private currentItemIndex As Integer = 0
    Private totalItems As Integer = 0
    Private transactionData As DataTable


    ' Define different fonts for different sections
    Dim summaryFont As New Font("Arial", 11, FontStyle.Bold) ' Bold font for totals and headers
    Dim smallFont As New Font("Arial", 11, FontStyle.Regular) ' for items
    Dim descriptionfont As New Font("Arial", 7, FontStyle.Regular)
    Dim boldFont As New Font("Arial", 14, FontStyle.Bold) 'for invoice title
    Dim arabicFont As New Font("Arial", 16, FontStyle.Bold)
    Const headergap As Integer = 25
    Const linegap As Integer = 20
    Const labelColonSpacing As Integer = 100  ' Space between label and colon
    Const labelColonSpacing_forrightside As Integer = 90
    Dim rightAlign As New StringFormat()
    Dim stringFormat As New StringFormat()


    Private firstcolumnStartX As Integer = 200 ' X_Position for first column
    Private secondcolumnStartX As Integer = 500 ' X_Position for second column
    Private additionalMarginForFirst As Integer = 0 ' space for Printing column
    Private additionalMarginForSecond As Integer = 70 ' space for Printing column
    Private additionalMarginForThird As Integer = 80 ' space for Printing column


    Private voucherType, VoucherDate, VoucherTime, LedgerNameEn, LedgerNameAr As String
    Private walkinclient As String
    Private CleintTaxNumber, ClientCRNumber As String
    Private ClientLicenceNumber As String
    Private ClientMobileNumber As String
    Private ClientStreetName As String
    Private cityName_ar As String
    Private stateName_ar As String
    Private country_ar As String
    Private Subtotal, Discount, TaxAmount, NetAmount As Decimal
    Private dateValue As DateTime
    Private timeValue As TimeSpan
    Private labelX As Integer = margin
    Private printed As Boolean = False
    Private height As Integer = headergap
    Private pen As New Pen(Color.Black, 1)
    Dim lineStartX As Integer = margin
    Dim lineEndX As Integer = pageWidth - margin
    Dim currentPage As Integer = 1
    Private footer1, footer2, footer3, footer4, footer5 As String

    Public ParentVoucher As String

    Dim margin_sl As Integer
    Dim margin_details As Integer
    Dim margin_Amt As Integer
    Dim adjustment As Integer
    Dim margin_taxAmount As Integer
    Dim margin_borcode_line As Integer
    Dim margin_product_name_line As Integer

    Private summaryX As Integer
    Dim summaryColonSpacing As Integer
    Dim margin_summaryTotal As Integer
    Dim QrcodeMargin As Integer
    Dim footermargin As Integer

    Dim totalItemLocation As Integer
    Dim totalItemcount As Integer
    Dim totalItemcolen As Integer

    Dim InvoiceTableName As String
    Dim TransactionTableName As String
    Dim InvoiceQRTableName As String
    Dim InvoiceFooterTableName As String

    Public Parent_Voucher As String
    Private summarySubtotal As Decimal
    Private summarydiscount As Decimal
    Private summaryTaxAmount As Decimal
    Private summaryNetAmount As Decimal

    Private ClientName As String
    Private Clientfilter As String
    ''' <summary>
    ''' Date parts of the two pickers, with the time of day dropped, used as the inclusive bounds in
    ''' every getdetails query.
    ''' </summary>
    Dim from_datefilter As Date
    Dim to_datefilter As Date
    ''' <summary>
    ''' Session values copied from Class_sharedData on load; CompanyId later keys the company header
    ''' lookup in PrintInvoice.
    ''' </summary>
    Dim UserId As String
    Dim username As String
    Dim language As String
    Dim MainFormShared As Form
    Dim CompanyId As String
    Dim BranchId As String
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Returns the company/branch SQL condition from Class_db_selection. The totals queries append
    ''' it after AND and reportshow after WHERE, so it must be a complete boolean condition.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Runs one aggregate query per document type and fills the amount and VAT boxes, then derives
    ''' the net and total boxes from those box texts. Each query sums taxable amount, taxable
    ''' discount and VAT over rows with positive VAT whose date lies between both bounds inclusive.
    ''' When no row matches, SUM gives NULL, whose ToString is empty, and Val of that is 0, so the
    ''' boxes show 0.00 rather than failing.
    ''' </summary>
    Private Sub getdetails()


        from_datefilter = Me.fromdate1.Value.Date
        to_datefilter = Me.todate1.Value.Date

        ' Added once here, before the first query; all four queries below name @fromDate and
        ' @toDate.
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@fromDate", from_datefilter)
        obj.cmd.Parameters.AddWithValue("@toDate", to_datefilter)
        ' =====================================================================================================================
        obj.gettable("SELECT  sum(b.taxable_amt), sum(b.taxable_disc_amt),sum(b.[vat_cgst_amount])    FROM purchase_invoice B   where  (b.[vat_cgst_amount])>0  and   b.[date]>=@fromDate and b.[date]<= @toDate and " & GetCompanyBranchFilter())
        ' Column order follows the SELECT: 0 is the taxable sum, 1 the discount sum, 2 the VAT
        ' sum.
        purchase_tax_amount = Val(obj.dt.Rows(0)(2).ToString)

        purchase_amount = Val(obj.dt.Rows(0)(0).ToString)
        ' The shown amount is taxable minus discount: a taxable sum of 1000 with a discount sum of
        ' 50 gives 950.00.
        purch_amt_txt.Text = Format(Val(purchase_amount) - Val(obj.dt.Rows(0)(1).ToString), "0.00")
        purch_vat_txt.Text = Format(Val(purchase_tax_amount), "0.00")

        obj.gettable("SELECT  sum(b.taxable_amt), sum(b.taxable_disc_amt),sum(b.[vat_cgst_amount])    FROM purchase_return B   where  (b.[vat_cgst_amount])>0  and   b.[date]>=@fromDate and b.[date]<= @toDate and " & GetCompanyBranchFilter())
        purchase_return_tax_amount = Val(obj.dt.Rows(0)(2).ToString)
        purchase_return_amount = Val(obj.dt.Rows(0)(0).ToString)
        purch_return_amt_txt.Text = Format(Val(purchase_return_amount) - Val(obj.dt.Rows(0)(1).ToString), "0.00")
        purch_return_vat_txt.Text = Format(Val(purchase_return_tax_amount), "0.00")


        obj.gettable("SELECT  sum(b.taxable_amt),sum(b.taxable_disc_amt),sum(b.[vat_cgst_amount])    FROM [Sales_invoice] B   where (b.[vat_cgst_amount])>0  and  b.[date]>=@fromDate and b.[date]<= @toDate and " & GetCompanyBranchFilter())
        sales_tax_amount = Val(obj.dt.Rows(0)(2).ToString)
        sales_amount = Val(obj.dt.Rows(0)(0).ToString)
        sales_amt_txt.Text = Format(Val(sales_amount) - Val(obj.dt.Rows(0)(1).ToString), "0.00")
        sales_vat_txt.Text = Format(Val(sales_tax_amount), "0.00")


        obj.gettable("SELECT  sum(b.taxable_amt),sum(b.taxable_disc_amt),sum(b.[vat_cgst_amount])    FROM [Sales_Return] B   where (b.[vat_cgst_amount])>0  and    b.[date]>=@fromDate and b.[date]<= @toDate and " & GetCompanyBranchFilter())
        sales_return_tax_amount = Val(obj.dt.Rows(0)(2).ToString)
        sales_return_amount = Val(obj.dt.Rows(0)(0).ToString)
        sales_return_amt_txt.Text = Format(Val(sales_return_amount) - Val(obj.dt.Rows(0)(1).ToString), "0.00")
        sales_return_vat_txt.Text = Format(Val(sales_return_tax_amount), "0.00")

        ' The nets are computed from the formatted box texts, so each term is already rounded to
        ' two places; sales VAT 150.00 less return VAT 15.00 gives 135.00.
        total_sales_vat_txt.Text = Format((Val(sales_vat_txt.Text) - Val(sales_return_vat_txt.Text)), "0.00")
        net_sales.Text = Format((Val(sales_amt_txt.Text) - Val(sales_return_amt_txt.Text)), "0.00")

        total_purch_vat_txt.Text = Format((Val(purch_vat_txt.Text) - Val(purch_return_vat_txt.Text)), "0.00")
        net_purchase.Text = Format((Val(purch_amt_txt.Text) - Val(purch_return_amt_txt.Text)), "0.00")

        ' The summary boxes repeat the two net VAT figures so the report and the receipt can print
        ' them again under their summary heading.
        total_purch_tax.Text = Format(Val(total_purch_vat_txt.Text), "0.00")
        total_sales_tax.Text = Format(Val(total_sales_vat_txt.Text), "0.00")

        ' Payable is net sales VAT minus net purchase VAT: with 135.00 and 80.00 it is 55.00, and
        ' it turns negative when purchases carry more VAT than sales.
        total_tax_payable.Text = Format((Val(total_sales_vat_txt.Text) - Val(total_purch_vat_txt.Text)), "0.00")


    End Sub
    ''' <summary>
    ''' Styles the search and print buttons and the form header through ClassThemeManager.
    ''' </summary>
    Private Sub themes()
        ClassThemeManager.StyleReportFormButtons(searchBtn, "display")
        ClassThemeManager.StyleReportFormButtons(printbtn, "print")
        ClassThemeManager.StyleReportForm(Me, Headerlabel)
    End Sub
    ''' <summary>
    ''' Session values are copied before anything else. TabPage2 and TabPage3 are removed, so only
    ''' the remaining tab shows. The language radio follows the session language, "AR" selecting
    ''' Arabic and any other value English; that choice later decides both the report file and the
    ''' receipt layout.
    ''' </summary>
    Private Sub Vat_calc_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id

        ClassFormControls.ApplyDateFormat(fromdate1, "date")
        ClassFormControls.ApplyDateFormat(todate1, "date")

        themes()
        TabControl1.TabPages.Remove(TabPage2)
        TabControl1.TabPages.Remove(TabPage3)
        If language = "AR" Then

            arabic_comp.Checked = True
        Else
            english_comp.Checked = True
        End If

        sales_rad.Checked = True


        ' Permission runs last, so the Enabled state it sets on the buttons is what the user sees
        ' once the form has loaded.
        printer_settings()
        permision()
    End Sub
    ''' <summary>
    ''' Looks up the receipt printer saved under this machine's computer name; only the first row is
    ''' used.
    ''' </summary>
    Private Sub printer_settings()
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@systemName", SystemInformation.ComputerName)
        obj.gettable("select  [receipt_printer1] from [printer_settings] where system_name =@systemName")

        If obj.dt.Rows.Count > 0 Then
            reciept_ptr_str = obj.dt.Rows(0)(0).ToString
        End If

    End Sub
    ''' <summary>
    ''' Reads the permission of the user's group for the 'Accounts' screen, using the username shown
    ''' in the main form's status label and only the first row. "deny" and "read" disable both
    ''' buttons, and "modify" enables search but turns printing off. "full permission", any other
    ''' value or no row leave the buttons as they are.
    ''' </summary>
    Private Sub permision()

        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@username", inventory_management.ToolStripStatusLabel3.Text)
        obj.gettable("SELECT  a.[permision]   FROM [security_master]A inner join [user_master] B on a.group_name =b.[group_name] where b.Username= @username and a.[screen_name]='Accounts'")

        If obj.dt.Rows.Count > 0 Then


            If obj.dt.Rows(0)(0).ToString = "deny" Then
                searchBtn.Enabled = False
                printbtn.Enabled = False

            ElseIf obj.dt.Rows(0)(0).ToString = "read" Then
                searchBtn.Enabled = False
                printbtn.Enabled = False


            ElseIf obj.dt.Rows(0)(0).ToString = "modify" Then
                searchBtn.Enabled = True
                printbtn.Enabled = False


            ElseIf obj.dt.Rows(0)(0).ToString = "full permission" Then


            End If
        Else


        End If
    End Sub
    ''' <summary>
    ''' Loads a Crystal report only when the settings VAT mode is "Item", picking the Arabic or
    ''' English file by the language radio. "None" shows a prompt, and any other value or an empty
    ''' settings table leaves the document unloaded, so the IsLoaded check exits. All parameters are
    ''' copied from the text boxes, so getdetails must have filled them first.
    ''' </summary>
    Public Sub reportshow()
        Try
            Dim rptdoc As New CrystalDecisions.CrystalReports.Engine.ReportDocument()
            obj.gettable("select  [Vat_apply_type] FROM [settings] where " & GetCompanyBranchFilter())
            If obj.dt.Rows.Count > 0 Then
                If obj.dt.Rows(0)(0).ToString = "Item" Then

                    If arabic_comp.Checked = True Then

                        rptdoc.Load(Application.StartupPath & "\reports\item_vat_rpt_AR.rpt")
                    ElseIf english_comp.Checked = True Then
                        rptdoc.Load(Application.StartupPath & "\reports\item_vat_rpt_EN.rpt")
                    End If

                ElseIf obj.dt.Rows(0)(0).ToString = "None" Then
                    MessageBox.Show("Pls Activate VAT !!")
                End If

            End If
            If Not rptdoc.IsLoaded Then Exit Sub
            ' Logon is applied before the parameters are set, and the viewer's previous report is
            ' closed before the new document is attached to it.
            ClassCrystalReport.ApplyReportLogon(rptdoc)

            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)
            ' Dates go in as the pickers' display text and amounts as the formatted box strings,
            ' not as numbers.
            rptdoc.SetParameterValue("fromdate", fromdate1.Text)
            rptdoc.SetParameterValue("todate", todate1.Text)
            rptdoc.SetParameterValue("sales_amount", sales_amt_txt.Text)
            rptdoc.SetParameterValue("sales_tax", sales_vat_txt.Text)
            rptdoc.SetParameterValue("sales_return_amount", sales_return_amt_txt.Text)
            rptdoc.SetParameterValue("sales_return_tax", sales_return_vat_txt.Text)
            rptdoc.SetParameterValue("sales_net_amount", net_sales.Text)
            rptdoc.SetParameterValue("sales_tax_payable", total_sales_vat_txt.Text)
            rptdoc.SetParameterValue("purchase_amount", purch_amt_txt.Text)
            rptdoc.SetParameterValue("purchase_tax", purch_vat_txt.Text)
            rptdoc.SetParameterValue("purchase_return_amount", purch_return_amt_txt.Text)
            rptdoc.SetParameterValue("purchase_return_tax", purch_return_vat_txt.Text)
            rptdoc.SetParameterValue("purchase_net_amount", net_purchase.Text)
            rptdoc.SetParameterValue("purchase_tax_payable", total_purch_vat_txt.Text)
            rptdoc.SetParameterValue("total_sales_tax", total_sales_tax.Text)
            rptdoc.SetParameterValue("total_purchase_tax", total_purch_tax.Text)
            rptdoc.SetParameterValue("total_tax_payable", total_tax_payable.Text)


            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.ReportSource = rptdoc
            report.CrystalReportViewer1.Visible = True
            report.Show()


        Catch ex As Exception
            ' Any failure in loading, logon or display ends up here and is shown in a message box;
            ' nothing is rethrown.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")

        End Try
    End Sub
    Private Sub Total()


        Dim Amt = Val(purch_amt_txt.Text)
        Dim ReturnAmt = Val(purch_return_amt_txt.Text)
        net_purchase.Text = Format((Amt - ReturnAmt), "0.00")

        Dim vat = Val(purch_vat_txt.Text)
        Dim Returnvat = Val(purch_return_vat_txt.Text)
        total_purch_vat_txt.Text = Format((vat - Returnvat), "0.00")


        Dim salesAmt = Val(sales_amt_txt.Text)
        Dim salesReturnAmt = Val(sales_return_amt_txt.Text)
        net_sales.Text = Format((salesAmt - salesReturnAmt), "0.00")

        Dim salesvat = Val(sales_vat_txt.Text)
        Dim salesReturnvat = Val(sales_return_vat_txt.Text)
        total_sales_vat_txt.Text = Format((salesvat - salesReturnvat), "0.00")

        Dim totalSales = Val(total_sales_vat_txt.Text)


        Dim totalPurch = Val(total_purch_vat_txt.Text)
        total_sales_tax.Text = Format((totalSales), "0.00")
        total_purch_tax.Text = Format((totalPurch), "0.00")

        total_tax_payable.Text = Format((totalSales - totalPurch), "0.00")

    End Sub


    ''' <summary>
    ''' The whole receipt is drawn on this one page; HasMorePages is never set, so printing ends
    ''' after it.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        PrintInvoice(e)
    End Sub
    ''' <summary>
    ''' Draws the VAT summary as an 80 mm receipt using a running y cursor: each block draws at y
    ''' and then moves it down by a fixed step, while DrawReceiptRow moves it by the measured row
    ''' height. The chosen language decides which name and title come first and in the larger font,
    ''' and on which side the labels sit. Apart from one company_profile query it reads only the
    ''' text boxes, so getdetails must have run.
    ''' </summary>
    Public Sub PrintInvoice(e As Printing.PrintPageEventArgs)
        Try

            Class_sharedData.ApplyReceiptScale(e)
            Dim y As Integer = 10 ' Starting Y
            ' NoClip, as in DrawReceiptRow: Mono's print graphics would clip the centred texts away.
            Dim centerFormat As New StringFormat() With {.Alignment = StringAlignment.Center, .FormatFlags = StringFormatFlags.NoClip}

            ' Receipt 80mm → Printable ≈ 72mm ≈ 270-280 px
            Dim receiptFontTitle As New Font("Arial", 12, FontStyle.Bold)
            Dim receiptFontHeader As New Font("Arial", 9, FontStyle.Bold)
            Dim receiptFontText As New Font("Arial", 9, FontStyle.Regular)
            Dim receiptFontSmall As New Font("Arial", 8, FontStyle.Regular)
            Dim receiptBrush As New SolidBrush(Color.Black)
            Dim receiptPen As New Pen(Color.Black, 1)
            Dim receiptDotPen As New Pen(Color.Black, 1) With {.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot}
            ' Every block is laid out from x = 10 across this width, so the rules run from 10 to
            ' 280.
            Dim receiptWidth As Integer = 270 ' printable width for 80mm

            ' Read once, so the whole page keeps one language throughout.
            Dim isArabic As Boolean = arabic_comp.Checked

            ' ==================== Company Header ====================
            Dim companyNameEN As String = ""
            Dim companyNameAR As String = ""
            Dim taxNumber As String = ""

            obj.cmd.Parameters.Clear()
            ' If(…, "") passes an empty string instead of Nothing when CompanyId is unset. When no
            ' row comes back, the three header strings stay empty and their lines are skipped.
            obj.cmd.Parameters.AddWithValue("@companyId", If(CompanyId, ""))
            obj.gettable("SELECT TOP 1 company_name_EN, company_name_AR, tax_no FROM [company_profile] WHERE id =@companyId")
            If obj.dt.Rows.Count > 0 Then
                companyNameEN = obj.dt.Rows(0)("company_name_EN").ToString
                companyNameAR = obj.dt.Rows(0)("company_name_AR").ToString
                taxNumber = obj.dt.Rows(0)("tax_no").ToString
            End If

            ' In Arabic mode the Arabic name comes first in the bold header font and the English
            ' name follows in regular text; the English branch swaps them. Each line is drawn only
            ' when its value is not empty, so a missing field leaves no gap.
            If isArabic Then
                If Not String.IsNullOrEmpty(companyNameAR) Then
                    e.Graphics.DrawString(companyNameAR, receiptFontHeader, receiptBrush, New RectangleF(10, y, receiptWidth, 40), centerFormat)
                    y += linegap
                End If
                If Not String.IsNullOrEmpty(companyNameEN) Then
                    e.Graphics.DrawString(companyNameEN, receiptFontText, receiptBrush, New RectangleF(10, y, receiptWidth, 40), centerFormat)
                    y += linegap
                End If
                If Not String.IsNullOrEmpty(taxNumber) Then
                    e.Graphics.DrawString("الرقم الضريبي: " & taxNumber, receiptFontText, receiptBrush, New RectangleF(10, y, receiptWidth, 20), centerFormat)
                    y += 15
                End If
            Else
                If Not String.IsNullOrEmpty(companyNameEN) Then
                    e.Graphics.DrawString(companyNameEN, receiptFontHeader, receiptBrush, New RectangleF(10, y, receiptWidth, 40), centerFormat)
                    y += linegap
                End If
                If Not String.IsNullOrEmpty(companyNameAR) Then
                    e.Graphics.DrawString(companyNameAR, receiptFontText, receiptBrush, New RectangleF(10, y, receiptWidth, 40), centerFormat)
                    y += linegap
                End If
                If Not String.IsNullOrEmpty(taxNumber) Then
                    e.Graphics.DrawString("VAT No: " & taxNumber, receiptFontText, receiptBrush, New RectangleF(10, y, receiptWidth, 20), centerFormat)
                    y += 15
                End If
            End If

            ' Solid lines close a section; dotted lines separate the detail rows from the net rows
            ' inside a section.
            e.Graphics.DrawLine(receiptPen, 10, y, 10 + receiptWidth, y)
            y += 5

            ' ==================== Title ====================
            If isArabic Then
                ' The title is always bilingual: the selected language is drawn in the title font
                ' and the other one beneath it in the smaller header font.
                e.Graphics.DrawString("حسابات الضريبة", receiptFontTitle, receiptBrush, New RectangleF(10, y, receiptWidth, 25), centerFormat)
                y += 22
                e.Graphics.DrawString("VAT CALCULATIONS", receiptFontHeader, receiptBrush, New RectangleF(10, y, receiptWidth, 20), centerFormat)
                y += 18
            Else
                e.Graphics.DrawString("VAT CALCULATIONS", receiptFontTitle, receiptBrush, New RectangleF(10, y, receiptWidth, 25), centerFormat)
                y += 22
                e.Graphics.DrawString("حسابات الضريبة", receiptFontHeader, receiptBrush, New RectangleF(10, y, receiptWidth, 20), centerFormat)
                y += 18
            End If

            ' ==================== Date Range ====================
            If isArabic Then
                ' Dates print as the pickers' display text, in the format applied on load.
                e.Graphics.DrawString("من: " & fromdate1.Text, receiptFontText, receiptBrush, 10, y) : y += 15
                e.Graphics.DrawString("إلى: " & todate1.Text, receiptFontText, receiptBrush, 10, y) : y += 15
            Else
                e.Graphics.DrawString("From: " & fromdate1.Text, receiptFontText, receiptBrush, 10, y) : y += 15
                e.Graphics.DrawString("To: " & todate1.Text, receiptFontText, receiptBrush, 10, y) : y += 15
            End If

            e.Graphics.DrawLine(receiptDotPen, 10, y, 10 + receiptWidth, y)
            y += 5

            ' ==================== SALES ====================
            If isArabic Then
                e.Graphics.DrawString("المبيعات " & "(" & "SALES" & ")", receiptFontHeader, receiptBrush, 10, y) : y += 18
                ' Each call advances y through its ByRef parameter, so rows stack without manual
                ' offsets.
                DrawReceiptRow(e, "إجمالي المبيعات", sales_amt_txt.Text, receiptFontText, receiptBrush, 10, y, receiptWidth, True)
                DrawReceiptRow(e, "ضريبة المبيعات", sales_vat_txt.Text, receiptFontText, receiptBrush, 10, y, receiptWidth, True)
                DrawReceiptRow(e, "مردودات المبيعات", sales_return_amt_txt.Text, receiptFontText, receiptBrush, 10, y, receiptWidth, True)
                DrawReceiptRow(e, "ضريبة مردودات المبيعات", sales_return_vat_txt.Text, receiptFontText, receiptBrush, 10, y, receiptWidth, True)
                e.Graphics.DrawLine(receiptDotPen, 10, y, 10 + receiptWidth, y) : y += 5
                ' The net rows use the bold header font and sit below a dotted separator.
                DrawReceiptRow(e, "صافي المبيعات", net_sales.Text, receiptFontHeader, receiptBrush, 10, y, receiptWidth, True)
                DrawReceiptRow(e, "صافي ضريبة المبيعات", total_sales_vat_txt.Text, receiptFontHeader, receiptBrush, 10, y, receiptWidth, True)
            Else
                ' Each section heading carries the other language's word in brackets, so it is
                ' bilingual in either mode.
                e.Graphics.DrawString("SALES " & "(" & "المبيعات" & ")", receiptFontHeader, receiptBrush, 10, y) : y += 18
                DrawReceiptRow(e, "Sales Amount", sales_amt_txt.Text, receiptFontText, receiptBrush, 10, y, receiptWidth, False)
                DrawReceiptRow(e, "Sales Tax", sales_vat_txt.Text, receiptFontText, receiptBrush, 10, y, receiptWidth, False)
                DrawReceiptRow(e, "Sales Return", sales_return_amt_txt.Text, receiptFontText, receiptBrush, 10, y, receiptWidth, False)
                DrawReceiptRow(e, "Return Tax", sales_return_vat_txt.Text, receiptFontText, receiptBrush, 10, y, receiptWidth, False)
                e.Graphics.DrawLine(receiptDotPen, 10, y, 10 + receiptWidth, y) : y += 5
                DrawReceiptRow(e, "Net Sales", net_sales.Text, receiptFontHeader, receiptBrush, 10, y, receiptWidth, False)
                DrawReceiptRow(e, "Net Sales Tax", total_sales_vat_txt.Text, receiptFontHeader, receiptBrush, 10, y, receiptWidth, False)
            End If

            e.Graphics.DrawLine(receiptPen, 10, y, 10 + receiptWidth, y)
            y += 5

            ' ==================== PURCHASE ====================
            If isArabic Then
                e.Graphics.DrawString("المشتريات " & "(" & "PURCHASE" & ")", receiptFontHeader, receiptBrush, 10, y) : y += 18
                DrawReceiptRow(e, "إجمالي المشتريات", purch_amt_txt.Text, receiptFontText, receiptBrush, 10, y, receiptWidth, True)
                DrawReceiptRow(e, "ضريبة المشتريات", purch_vat_txt.Text, receiptFontText, receiptBrush, 10, y, receiptWidth, True)
                DrawReceiptRow(e, "مردودات المشتريات", purch_return_amt_txt.Text, receiptFontText, receiptBrush, 10, y, receiptWidth, True)
                DrawReceiptRow(e, "ضريبة مردودات المشتريات", purch_return_vat_txt.Text, receiptFontText, receiptBrush, 10, y, receiptWidth, True)
                e.Graphics.DrawLine(receiptDotPen, 10, y, 10 + receiptWidth, y) : y += 5
                DrawReceiptRow(e, "صافي المشتريات", net_purchase.Text, receiptFontHeader, receiptBrush, 10, y, receiptWidth, True)
                DrawReceiptRow(e, "صافي ضريبة المشتريات", total_purch_vat_txt.Text, receiptFontHeader, receiptBrush, 10, y, receiptWidth, True)
            Else
                e.Graphics.DrawString("PURCHASE " & "(" & "المشتريات" & ")", receiptFontHeader, receiptBrush, 10, y) : y += 18
                DrawReceiptRow(e, "Purchase Amount", purch_amt_txt.Text, receiptFontText, receiptBrush, 10, y, receiptWidth, False)
                DrawReceiptRow(e, "Purchase Tax", purch_vat_txt.Text, receiptFontText, receiptBrush, 10, y, receiptWidth, False)
                DrawReceiptRow(e, "Purchase Return", purch_return_amt_txt.Text, receiptFontText, receiptBrush, 10, y, receiptWidth, False)
                DrawReceiptRow(e, "Purchase Return Tax", purch_return_vat_txt.Text, receiptFontText, receiptBrush, 10, y, receiptWidth, False)
                e.Graphics.DrawLine(receiptDotPen, 10, y, 10 + receiptWidth, y) : y += 5
                DrawReceiptRow(e, "Net Purchase", net_purchase.Text, receiptFontHeader, receiptBrush, 10, y, receiptWidth, False)
                DrawReceiptRow(e, "Net Purch. Tax", total_purch_vat_txt.Text, receiptFontHeader, receiptBrush, 10, y, receiptWidth, False)
            End If

            e.Graphics.DrawLine(receiptPen, 10, y, 10 + receiptWidth, y)
            y += 5

            ' ==================== SUMMARY ====================
            If isArabic Then
                e.Graphics.DrawString("الملخص " & "(" & "SUMMARY" & ")", receiptFontHeader, receiptBrush, 10, y) : y += 18
                DrawReceiptRow(e, "صافي ضريبة المبيعات", total_sales_tax.Text, receiptFontText, receiptBrush, 10, y, receiptWidth, True)
                DrawReceiptRow(e, "صافي ضريبة المشتريات", total_purch_tax.Text, receiptFontText, receiptBrush, 10, y, receiptWidth, True)
                e.Graphics.DrawLine(receiptDotPen, 10, y, 10 + receiptWidth, y) : y += 5
                ' Net tax payable uses the title font, making it the largest figure on the
                ' receipt.
                DrawReceiptRow(e, "صافي الضريبة المستحقة", total_tax_payable.Text, receiptFontTitle, receiptBrush, 10, y, receiptWidth, True)
            Else
                e.Graphics.DrawString("SUMMARY " & "(" & "الملخص" & ")", receiptFontHeader, receiptBrush, 10, y) : y += 18
                DrawReceiptRow(e, "Total Sales Tax", total_sales_tax.Text, receiptFontText, receiptBrush, 10, y, receiptWidth, False)
                DrawReceiptRow(e, "Total Purchase Tax", total_purch_tax.Text, receiptFontText, receiptBrush, 10, y, receiptWidth, False)
                e.Graphics.DrawLine(receiptDotPen, 10, y, 10 + receiptWidth, y) : y += 5
                DrawReceiptRow(e, "NET TAX PAYABLE", total_tax_payable.Text, receiptFontTitle, receiptBrush, 10, y, receiptWidth, False)
            End If

            ' ==================== Footer ====================
            y += 10
            e.Graphics.DrawLine(receiptPen, 10, y, 10 + receiptWidth, y)
            y += 15
            If isArabic Then
                e.Graphics.DrawString("شكرا لك / Thank You", receiptFontSmall, receiptBrush, New RectangleF(10, y, receiptWidth, 20), centerFormat)
            Else
                e.Graphics.DrawString("Thank You / شكرا لك", receiptFontSmall, receiptBrush, New RectangleF(10, y, receiptWidth, 20), centerFormat)
            End If
            y += 15
            ' Time of printing, independent of the selected date range.
            e.Graphics.DrawString(Date.Now.ToString("dd-MM-yyyy HH:mm:ss"), receiptFontSmall, receiptBrush, New RectangleF(10, y, receiptWidth, 20), centerFormat)

            ' These drawing objects are created for each page, so every print builds and frees its
            ' own set.
            receiptFontTitle.Dispose()
            receiptFontHeader.Dispose()
            receiptFontText.Dispose()
            receiptFontSmall.Dispose()
            receiptBrush.Dispose()
            receiptPen.Dispose()
            receiptDotPen.Dispose()
            centerFormat.Dispose()

        Catch ex As Exception
            ' Drawing errors are shown in a message box, and the page ends without rethrowing.
            MsgBox("Print Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Draws one label/value pair and advances y by the label's wrapped height plus 3. The value
    ''' column is a fixed 80 wide and the label gets the rest, wrapping if needed. With x = 10 and
    ''' width = 270, English puts the label in 10–200 left-aligned and the value in 200–280
    ''' right-aligned; Arabic mirrors this, with the label in 90–280 right-aligned and the value in
    ''' 10–90 left-aligned.
    ''' </summary>
    Private Sub DrawReceiptRow(e As Printing.PrintPageEventArgs, label As String, value As String,
                               font As Font, brush As Brush, x As Integer, ByRef y As Integer,
                               width As Integer, isArabic As Boolean)
        ' NoClip: under Mono the print graphics places text in points but clips it to its layout
        ' box in hundredths of an inch, which cuts boxed text away.
        Dim leftFormat As New StringFormat() With {.Alignment = StringAlignment.Near, .FormatFlags = StringFormatFlags.NoClip}
        Dim rightFormat As New StringFormat() With {.Alignment = StringAlignment.Far, .FormatFlags = StringFormatFlags.NoClip}

        ' Measure Label Height
        Dim labelHeight As SizeF = e.Graphics.MeasureString(label, font, width - 80)

        ' === Draw Label ===
        If isArabic Then
            ' Right aligned for Arabic
            e.Graphics.DrawString(label, font, brush, New RectangleF(x + 80, y, width - 80, labelHeight.Height), rightFormat)
            ' The value rectangle takes its height from the measured label, so a long value that
            ' needs more lines runs on below it.
            e.Graphics.DrawString(value, font, brush, New RectangleF(x, y, 80, labelHeight.Height), leftFormat)
        Else
            ' English: left aligned
            e.Graphics.DrawString(label, font, brush, New RectangleF(x, y, width - 80, labelHeight.Height), leftFormat)
            e.Graphics.DrawString(value, font, brush, New RectangleF(x + width - 80, y, 80, labelHeight.Height), rightFormat)
        End If

        ' Automatically move Y by the height of label
        y += CInt(labelHeight.Height) + 3 ' add small padding
        leftFormat.Dispose()
        rightFormat.Dispose()
    End Sub

    ''' <summary>
    ''' Refreshes the figures on screen only; nothing is printed.
    ''' </summary>
    Private Sub searchBtn_Click(sender As Object, e As EventArgs) Handles searchBtn.Click
        getdetails()
    End Sub

    ''' <summary>
    ''' Always queries again first, so the receipt or report reflects the current date range. The
    ''' receipt choice prints to this machine's saved printer; any other choice opens the Crystal
    ''' report.
    ''' </summary>
    Private Sub printbtn_Click(sender As Object, e As EventArgs) Handles printbtn.Click
        Try

            getdetails()

            If receipt_rad.Checked = True Then
                ' The printer name comes from printer_settings at load, not from a printer dialog.
                PrintDocument1.PrinterSettings.PrinterName = reciept_ptr_str
                PrintDocument1.Print()

            Else

                reportshow()
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")

        End Try


    End Sub

    Private Sub arabic_comp_CheckedChanged(sender As Object, e As EventArgs) Handles arabic_comp.CheckedChanged

    End Sub
    Private Sub english_comp_CheckedChanged(sender As Object, e As EventArgs) Handles english_comp.CheckedChanged

    End Sub

    Private Sub receipt_rad_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub A4_rad_CheckedChanged(sender As Object, e As EventArgs)

    End Sub
End Class
