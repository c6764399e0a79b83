' The codes the program prints, read back with ZXing's reader: the invoice QR and barcode of
' ClassQrCodeGenerate (as voucherForm saves a sale), the product label of ClassPrint_Barcode (as
' Barcode_print prints it) and the QR on the receipt of ClassPrintReceipt (as voucherForm prints it).
Imports System.Drawing.Printing
Imports ZXing

Public Class PrintCodesTests

    Private Shared Function Decode(image As Object, format As BarcodeFormat) As String
        Dim bmp As System.Drawing.Bitmap = If(TypeOf image Is Byte(), New System.Drawing.Bitmap(New MemoryStream(CType(image, Byte()))), New System.Drawing.Bitmap(CType(image, System.Drawing.Image)))
        Dim reader As New BarcodeReader()
        reader.Options.PossibleFormats = New List(Of BarcodeFormat) From {format}
        reader.Options.TryHarder = True
        Dim result = reader.Decode(bmp)
        Return If(result Is Nothing, Nothing, result.Text)
    End Function

    ''' <summary>The values of the tag-length-value fields in the Base64 text, in tag order.</summary>
    Private Shared Function TlvValues(base64 As String) As String()
        Dim bytes As Byte() = Convert.FromBase64String(base64)
        Dim values As New List(Of String)
        Dim i As Integer = 0
        While i < bytes.Length
            Assert.Equal(values.Count + 1, CInt(bytes(i)))
            values.Add(System.Text.Encoding.UTF8.GetString(bytes, i + 2, bytes(i + 1)))
            i += 2 + bytes(i + 1)
        End While
        Return values.ToArray()
    End Function

    ''' <summary>
    ''' One page drawn the way a print preview draws it, without a printer (Mono asks for one to
    ''' read a PageSettings): a white bitmap of the paper size in hundredths of an inch at 100
    ''' dpi, so that a page unit is one pixel.
    ''' </summary>
    Private Shared Function PrintedPage(width As Integer, height As Integer, draw As Action(Of PrintPageEventArgs)) As System.Drawing.Bitmap
        Dim page As New System.Drawing.Bitmap(width, height)
        page.SetResolution(100, 100)
        Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(page)
            g.Clear(System.Drawing.Color.White)
            Dim bounds As New System.Drawing.Rectangle(0, 0, width, height)
            draw(New PrintPageEventArgs(g, bounds, bounds, Nothing))
        End Using
        Return page
    End Function

    <Fact>
    Public Sub InvoiceQrAndBarcodeAreStoredAndReadBack()
        UseTestDatabase()
        Class_sharedData.company_id = 1 : Class_sharedData.branch_id = 1
        Exec("delete from inv_QR_code where voucher_no = 'QR-5001'")
        Dim qr As New PictureBox, barcode As New PictureBox
        ' as voucherForm.qrcodeGen hands over the saved sales voucher
        Using AnswerMessageBoxes(New List(Of String))
            ClassQrCodeGenerate.GenerateAndSaveQRCodeAndBarcode(qr, barcode, "متجر الاختبار", "300000000000003", "2025-12-15", "14:05:30",
                                                               "1150.00", "150.00", "QR-5001", "inv_QR_code", 0)
        End Using

        Assert.Equal({"متجر الاختبار", "300000000000003", "2025-12-15T14:05:30Z", "1150", "150"},
                     TlvValues(Decode(Scalar("select QR_code from inv_QR_code where voucher_no = 'QR-5001'"), BarcodeFormat.QR_CODE)))
        Assert.Equal("QR-5001", Decode(Scalar("select inv_barcode from inv_QR_code where voucher_no = 'QR-5001'"), BarcodeFormat.CODE_128))
    End Sub

    <Fact>
    Public Sub StoredInvoiceQrAndBarcodeEndWithTheirPngData()
        UseTestDatabase()
        Class_sharedData.company_id = 1 : Class_sharedData.branch_id = 1
        Exec("delete from inv_QR_code where voucher_no = 'QR-5002'")
        Using AnswerMessageBoxes(New List(Of String))
            ClassQrCodeGenerate.GenerateAndSaveQRCodeAndBarcode(New PictureBox, New PictureBox, "متجر الاختبار", "300000000000003", "2025-12-15", "14:05:30",
                                                               "1150.00", "150.00", "QR-5002", "inv_QR_code", 0)
        End Using

        ' a PNG ends with its IEND chunk and that chunk's CRC; nothing is stored after it
        For Each column In {"QR_code", "inv_barcode"}
            Dim png = CType(Scalar("select " & column & " from inv_QR_code where voucher_no = 'QR-5002'"), Byte())
            Assert.Equal({&H49, &H45, &H4E, &H44, &HAE, &H42, &H60, &H82}, png.Skip(png.Length - 8).Select(Function(b) CInt(b)).ToArray())
        Next
    End Sub

    <Fact>
    Public Sub StockOfAnItemWithoutConversionIsShownOnTheBarcodePrintScreen()
        UseTestDatabase()
        Class_sharedData.company_id = 1 : Class_sharedData.branch_id = 1
        Exec("delete from product_items where ProductId = 9502")
        Exec("delete from Product_master where ProductId = 9502")
        Exec("insert into Product_master (ProductId, company, branch, code, product_name_EN, product_name_AR, category, status, tax_status) values (9502, 1, 1, '9502', N'Loose dates', N'تمر', 1, 1, 1)")
        Exec("insert into product_items (line_no, company, branch, ProductId, barcode, unit, conversion, cost, sale_price, mode) values (1, 1, 1, 9502, '6281000123462', 'KG', NULL, 5, 10, 'Base Unit')")

        ' as the product list opens the screen on one item, whose row is then clicked
        Dim f As New Barcode_print With {.target_itemId = Scalar("select itemId from product_items where ProductId = 9502").ToString()}
        Try
            f.Show()
            Application.DoEvents()
            Dim grid = Field(Of DataGridView)(f, "records_Gridview")
            grid.CurrentCell = grid.Rows(0).Cells(0)
            Raise(f, "records_Gridview_CellContentClick", New DataGridViewCellEventArgs(0, 0))
            Assert.Equal("0", Field(Of Control)(f, "stock_lbl").Text)
        Finally
            DisposeScreen(f)
        End Try
    End Sub

    <Fact>
    Public Sub ProductLabelBarcodeReadsBackAsItemBarcode()
        UseTestDatabase()
        Class_sharedData.company_id = 1 : Class_sharedData.branch_id = 1
        Exec("delete from product_items where ProductId = 9501")
        Exec("delete from Product_master where ProductId = 9501")
        Exec("insert into Product_master (ProductId, company, branch, code, product_name_EN, product_name_AR, category, status, tax_status) values (9501, 1, 1, '9501', N'Label test tea', N'شاي', 1, 1, 1)")
        Exec("insert into product_items (line_no, company, branch, ProductId, barcode, unit, conversion, cost, sale_price, mode) values (1, 1, 1, 9501, '6281000123455', 'PCS', 1, 5, 10, 'Base Unit')")
        Dim itemId As String = Scalar("select itemId from product_items where ProductId = 9501").ToString()

        ' Barcode_print draws each page with a new helper; the seeded label is 50 × 25 mm.
        Dim page = PrintedPage(197, 98, Sub(e)
                                            Dim label As New ClassPrint_Barcode
                                            label.price_with_vat_Checked = True
                                            label.selectedBarcode = "6281000123455"
                                            label.selectedItemId = itemId
                                            label.PrintBarcode(e)
                                        End Sub)
        Assert.Equal("6281000123455", Decode(page, BarcodeFormat.CODE_128))
    End Sub

    <Fact>
    Public Sub ReceiptOfSavedSaleCarriesQrOfTheInvoice()
        UseTestDatabase()
        ' a company of its own: the program keeps each company's details once loaded
        Exec("delete from company_profile where id = 97")
        Exec("insert into company_profile (id, company_name_EN, company_name_AR, tax_no, country) select 97, N'Receipt Test Shop', N'متجر الإيصال', N'310122393500003', country from company_profile where id = 1")
        Exec("delete from Sales_invoice where voucher_no = 'R-7001'")
        Exec("insert into Sales_invoice (company, branch, voucher_no, date, time, sub_total, discount, vat_cgst_amount, net_amt, username) values (97, 1, 'R-7001', '2025-12-15', '14:05:30', 1000, 0, 150, 1150, 1)")
        Class_sharedData.company_id = 97 : Class_sharedData.branch_id = 1

        ' as voucherForm's Ksa_Sample_1_PrintPage prints an 80 mm receipt of the saved voucher
        Dim receipt As New ClassPrintReceipt()
        receipt.VoucherNo = "R-7001"
        receipt.Parent_Voucher = "Sales Invoice"
        Dim captions As New List(Of String)
        Dim page As System.Drawing.Bitmap
        Try
            Using AnswerMessageBoxes(captions)
                page = PrintedPage(297, 1600, Sub(e) receipt.PrintInvoice(e))
            End Using
        Finally
            Class_sharedData.company_id = 1
        End Try

        Assert.Empty(captions)
        Assert.Equal({"متجر الإيصال", "310122393500003", "2025-12-15T14:05:30Z", "1150", "150"},
                     TlvValues(Decode(page, BarcodeFormat.QR_CODE)))
    End Sub
End Class
