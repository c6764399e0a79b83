' Prints through the printer stand-in: the PDF queue (cups-pdf) chosen in Settings, each print read back from
' the PDF file it leaves in $HOME/PDF.
Imports System.Text.RegularExpressions

''' <summary>
''' Prints through the printer queue named PDF and checks the text of the PDF each print leaves
''' behind. The three prints are a sales receipt printed after Settings points this PC's receipt
''' printer at that queue, a payslip printed from its preview dialog, and the company page header
''' drawn straight onto a PrintDocument. Each test notes the time before anything prints and hands
''' it to PrintedPdf together with a marker text, which picks out the PDF of this print.
''' </summary>
Public Class PrintingTests

    <Fact>
    Public Sub SalesReceiptPrintedToThePdfQueueHoldsTheInvoiceNumberAndItem()
        Dim shown As New List(Of String)
        ' Taken before Settings is saved or anything prints, so that PrintedPdf only considers
        ' PDFs written during this test.
        Dim since = DateTime.Now
        Dim no As String = Nothing
        SignedIn(shown, Sub(im)
                            ' Settings: this PC's receipt printer is the PDF queue, 80 mm receipts
                            Menu(im, "SettingsToolStripMenuItem")
                            Dim st = Opened(Of Settings)()
                            Dim printer = Field(Of ComboBox)(st, "receiptptr1")
                            ' FindStringExact gives -1 when no queue named exactly PDF is listed,
                            ' and that index clears the selection instead of failing here.
                            printer.SelectedIndex = printer.FindStringExact("PDF")
                            Field(Of RadioButton)(st, "recieptprtrradi").Checked = True
                            Field(Of Button)(st, "savebtn").PerformClick()
                            st.Close()

                            NewProduct(im, "PR501", "4", "6")
                            ' Save returns the number the invoice was saved under, which the
                            ' printed receipt must show.
                            no = Save(Voucher(im, "SalesInvoiceToolStripMenuItem", "PR501", Nothing))
                        End Sub)
        ' The trailing \s makes the number match as a whole word: for invoice 12, a receipt
        ' showing "Bill No : 123" does not pass.
        Assert.Matches(New Regex("Bill No\s+:\s+" & no & "\s"), PrintedPdf(since, "Item PR501"))
    End Sub

    <Fact>
    Public Sub PayslipPrintedFromItsPreviewHoldsTheEmployeeAndSalary()
        Dim shown As New List(Of String)
        Dim since = DateTime.Now
        SignedIn(shown, Sub(im)
                            Exec("INSERT INTO [employee_master] ([company], [branch], [fistname], [lastname], [employeeId], [basicSalary], [housingAllowance], [status]) VALUES (1, 1, N'Rana', N'Fakhoury', N'PS-8001', 4321, 700, 1)")
                            Menu(im, "PayrollProcessingToolStripMenuItem")
                            Dim slip = Opened(Of Employee_salary_slipForm)()
                            Field(Of ComboBox)(slip, "employee_comb").SelectedValue = CInt(Scalar("SELECT [Id] FROM [employee_master] WHERE [employeeId] = 'PS-8001'"))
                            Field(Of Button)(slip, "savebtn").PerformClick()
                            slip.Close()

                            Menu(im, "EmployeeSalaryToolStripMenuItem")
                            Dim grid = Field(Of DataGridView)(Opened(Of Employee_salaryDetailsForm)(), "records_Gridview")
                            Dim col = grid.Columns("Actions").Index
                            ' the print button, the second of the three 26 x 24 buttons centred in the row's Actions cell
                            Dim cell = grid.GetCellDisplayRectangle(col, 0, False)
                            ' The three 26-wide buttons with their gaps span 86, and the print
                            ' button starts 30 in from the group's left edge; the extra 5 on each
                            ' axis lands inside it. For a 120 × 40 cell, x = (120 − 86) \ 2 + 35 =
                            ' 52 and y = (40 − 24) \ 2 + 5 = 13.
                            Dim x = (cell.Width - 86) \ 2 + 30 + 5, y = (cell.Height - 24) \ 2 + 5
                            ' The click opens a print preview, which this handler answers by
                            ' pressing print and closing it, so the click handler can return.
                            Using OnShown(Of PrintPreviewDialog)(Sub(p)
                                                                     PressPrint(p)
                                                                     p.Close()
                                                                 End Sub)
                                Raise(grid.FindForm(), "records_Gridview_CellMouseClick", New DataGridViewCellMouseEventArgs(col, 0, x, y, New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)))
                            End Using
                        End Sub)
        ' The basic salary of 4321 inserted above must appear with a thousands separator and two
        ' decimals.
        Assert.Contains("4,321.00", PrintedPdf(since, "Rana Fakhoury"))
    End Sub

    <Fact>
    Public Sub CompanyHeaderPrintsTheMobileNumberWithItsLeadingZeroOnTheArabicSide()
        Dim since = DateTime.Now
        UseTestDatabase()
        Class_sharedData.company_id = 1
        Dim mobile = Scalar("SELECT [Mob_no] FROM [company_profile] WHERE [id] = 1")
        ' The current number is read first and written back in Finally, and a NULL column is
        ' restored as NULL through DBNull.Value.
        Exec("UPDATE [company_profile] SET [Mob_no] = @p0 WHERE [id] = 1", "0551239610")
        Try
            ' the page header that the ledger, voucher summary and receipt prints start with, on the PDF queue
            Using pd As New Drawing.Printing.PrintDocument()
                ' The document goes to the same PDF queue that PrintedPdf reads from.
                pd.PrinterSettings.PrinterName = "PDF"
                AddHandler pd.PrintPage, Sub(s, e)
                                             ' at half size, so that the right-hand Arabic side, which libgdiplus
                                             ' places about 1.39 times further out, stays on the page
                                             e.Graphics.ScaleTransform(0.5F, 0.5F)
                                             Dim y As Integer = 10
                                             Dim header As New ClassPageHeader()
                                             header.PrintHeader(e, y)
                                         End Sub
                ' One page is printed, since the handler never sets HasMorePages.
                pd.Print()
            End Using
        Finally
            Exec("UPDATE [company_profile] SET [Mob_no] = @p0 WHERE [id] = 1", If(mobile, DBNull.Value))
        End Try
        ' The PDF is found by the number's Latin digits, and it must also hold the same number in
        ' Arabic-Indic digits with its leading zero.
        Assert.Contains("٠٥٥١٢٣٩٦١٠", PrintedPdf(since, "0551239610"))
    End Sub
End Class
