Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports System.IO
Imports Limilabs.Barcode
Imports MessagingToolkit.QRCode.Codec
Imports RALDANO.Class_db_selection

''' <summary>
''' Shared by every caller, so CompanyId and BranchId hold whatever was loaded last, whether by any
''' constructor or by a lazy load.
''' </summary>
Public Class ClassQrCodeGenerate
    Public Shared Property CompanyId As String = ""
    Public Shared Property BranchId As String = ""
    Private Shared _obj As Class1
    
    ' Read-only property to expose DataSharing from Class_db_selection
    Public Shared ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property
    
    ' Helper method to get consistent WHERE clause for company and branch filtering
    Public Shared Function GetCompanyBranchFilter(Optional ByVal tableAlias As String = "") As String
        ' An empty CompanyId means nothing has been loaded yet, so the values are read from
        ' Class_sharedData before the filter is built.
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    
    Public Shared Sub InitializeSharedData()
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub
    
    ''' <summary>
    ''' Each new instance reloads the shared ids and overwrites any values assigned directly to
    ''' CompanyId or BranchId.
    ''' </summary>
    Public Sub New()
        InitializeSharedData()
    End Sub
    
    ''' <summary>
    ''' One Class1 is created on first use and reused by every call, so its command keeps parameters
    ''' between calls until they are cleared.
    ''' </summary>
    Private Shared Function GetObj() As Class1
        If _obj Is Nothing Then
            _obj = New Class1
        End If
        Return _obj
    End Function

    ''' <summary>
    ''' Generates a QR code image and a barcode image, then saves them in a database table.
    ''' Works for both Sales Invoice and Purchase Return.
    ''' </summary>
    Public Shared Sub GenerateAndSaveQRCodeAndBarcode(pbQrCodeImg As PictureBox, Barcode_pic As PictureBox,
                                                       companyName As String, vatNo As String, entryDateText As String, entryTimeText As String,
                                                       netAmountText As String, vatAmountText As String, invoiceNoText As String,
                                                       invoiceQRTableName As String, Optional voucherTypeId As Object = Nothing) ' Optional voucher type id override
        Try
            ' Ensure company/branch filtering context is available for subsequent parts
            If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
            ' Clear any existing QR code image before generating new one
            If pbQrCodeImg IsNot Nothing Then pbQrCodeImg.Image = Nothing

            ' Clear any existing barcode image before generating new one
            If Barcode_pic IsNot Nothing Then Barcode_pic.Image = Nothing
            Dim d As Date
            ' Date and time text are parsed together; if parsing fails, the current time is used
            ' so the QR code is still produced.
            If Not Date.TryParse(entryDateText & " " & entryTimeText, d) Then
                d = Date.Now
            End If

            Dim dateStr As String = d.ToString("yyyy-MM-ddTHH:mm:ssZ")


            ' Val reads only the leading number and gives 0 for text that isn't numeric; rounding
            ' to three places turns "12.3456" into 12.346.
            Dim netAmount = Convert.ToDouble(Format(Val(netAmountText), "0.000"))
            Dim VatAmount = Convert.ToDouble(Format(Val(vatAmountText), "0.000"))

            ' Generate QR code image
            Dim QrCode As New TLVCls(companyName, vatNo, dateStr, netAmount, VatAmount)
            Dim base64String As String = QrCode.ToBase64()
            Dim qrCodeEncoder As New QRCodeEncoder()
            qrCodeEncoder.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
            qrCodeEncoder.QRCodeErrorCorrect = QRCodeEncoder.ERROR_CORRECTION.L
            qrCodeEncoder.QRCodeErrorCorrect = QRCodeEncoder.ERROR_CORRECTION.Q
            qrCodeEncoder.QRCodeVersion = 0
            ' The base64 text is encoded as UTF-8 bytes, which byte mode carries unchanged.
            Dim qrCodeImage As Image = qrCodeEncoder.Encode(base64String, System.Text.Encoding.UTF8)
            ' Both images are shown before any database work, so they stay visible even if saving
            ' fails.
            If pbQrCodeImg IsNot Nothing Then pbQrCodeImg.Image = qrCodeImage
            ' Code 128 set A has no lowercase letters, so the invoice number must fit that set.
            Dim barcode As BaseBarcode = BarcodeFactory.GetBarcode(Symbology.Code128A)
            barcode.Number = invoiceNoText
            barcode.ChecksumAdd = True
            barcode.Rotation = RotationType.None
            ' 2.5 cm at 10 dpi is 10 × 2.5 / 2.54 ≈ 9.84, which rounds to 10 pixels.
            barcode.Height = CentimetersToPixels(2.5, 10)
            barcode.NarrowBarWidth = 1
            Dim barcodeImage As Image = barcode.Render()
            If Barcode_pic IsNot Nothing Then Barcode_pic.Image = barcodeImage
            ' Images are stored only when the default server is selected; otherwise they are
            ' displayed and nothing is saved.
            If Class_db_selection.default_Db_server = selected_Db_server Then

                Dim dbObj = GetObj()
                ' The shared command may still hold parameters from an earlier call, and a
                ' duplicate name would make the insert fail.
                dbObj.cmd.Parameters.Clear()

                ' Save QR code image to database
                Using qrCodeImage1 As Image = New Bitmap(qrCodeImage)
                    Using qrCodeStream As New MemoryStream()
                        qrCodeImage1.Save(qrCodeStream, ImageFormat.Png)
                        dbObj.cmd.Parameters.AddWithValue("@image", SqlDbType.VarBinary).Value = qrCodeStream.ToArray()
                    End Using
                End Using

                ' serial_no is always stored as an empty string.
                dbObj.cmd.Parameters.AddWithValue("@SL_no", "")
                dbObj.cmd.Parameters.AddWithValue("@inv_no", invoiceNoText)

                ' Save barcode image to database
                Using barcodeImage1 As Image = New Bitmap(barcodeImage)
                    Using barcodeStream As New MemoryStream()
                        barcodeImage1.Save(barcodeStream, ImageFormat.Png)
                        dbObj.cmd.Parameters.AddWithValue("@Barcode_pic", SqlDbType.VarBinary).Value = barcodeStream.ToArray()
                    End Using
                End Using
                ' Check if companyId and branchId are numeric before inserting
                ' Extract company ID properly
                Dim companyIdValue As Object = If(Val(CompanyId) > 0, Val(CompanyId), If(Val(Class_sharedData.company_id) > 0, Val(Class_sharedData.company_id), DBNull.Value))
                Dim branchIdValue As Object = If(Val(BranchId) > 0, Val(BranchId), If(Val(Class_sharedData.branch_id) > 0, Val(Class_sharedData.branch_id), DBNull.Value))

                ' Determine voucher_type_id. If caller didn't provide one, try to auto-detect based on target QR Table/type.
                Dim voucherTypeIdValue As Object = DBNull.Value

                ' A caller-supplied id is used only when it is numeric and above zero; anything
                ' else falls through to the lookup by table name.
                If voucherTypeId IsNot Nothing AndAlso Not IsDBNull(voucherTypeId) AndAlso Val(voucherTypeId.ToString()) > 0 Then
                    voucherTypeIdValue = Val(voucherTypeId.ToString())
                Else
                    ' try to resolve based on invoiceQRTableName / context
                    Dim parentVoucher As String = ""

                    ' Names are compared in lowercase because ClassTableNameData supplies
                    ' mixed-case names such as "inv_QR_code".
                    If invoiceQRTableName.ToLower() = "inv_qr_code" Then
                        parentVoucher = "Sales Invoice"
                    ElseIf invoiceQRTableName.ToLower() = "inv_return_qr_code" Then
                        parentVoucher = "Credit Note"
                    ElseIf invoiceQRTableName.ToLower() = "purchase_return_qr_code" Then
                        parentVoucher = "Debit Note"
                    End If

                    ' For any other table name, voucher_type_id stays DBNull and the insert still
                    ' runs.
                    If Not String.IsNullOrEmpty(parentVoucher) Then
                        dbObj.gettable($"SELECT id FROM [voucher_type_master] WHERE voucher_name = N'{parentVoucher}' AND " & GetCompanyBranchFilter())
                        If dbObj.dt IsNot Nothing AndAlso dbObj.dt.Rows.Count > 0 Then
                            ' If several rows match, the first one is used.
                            voucherTypeIdValue = dbObj.dt.Rows(0)("id")
                        End If
                    End If
                End If

                ' Add company, branch and voucher_type_id parameters
                dbObj.cmd.Parameters.AddWithValue("@company", If(companyIdValue IsNot Nothing, companyIdValue, DBNull.Value))
                dbObj.cmd.Parameters.AddWithValue("@branch", If(branchIdValue IsNot Nothing, branchIdValue, DBNull.Value))
                dbObj.cmd.Parameters.AddWithValue("@voucher_type_id", If(voucherTypeIdValue IsNot Nothing, voucherTypeIdValue, DBNull.Value))

                ' Execute the query with company, branch and voucher_type_id parameters
                ' Handle case where columns don't exist in the table (if database hasn't been migrated)
                Try
                    ' The table name is placed directly into the SQL, so invoiceQRTableName must
                    ' be a bare table name.
                    dbObj.execon($"insert into [{invoiceQRTableName}] ([voucher_no], [QR_code], [serial_no], [inv_barcode], [company], [branch], [voucher_type_id]) values (@inv_no, @image, @SL_no, @Barcode_pic, @company, @branch, @voucher_type_id)")
                Catch ex As SqlException When ex.Number = 207
                    ' If columns don't exist (database hasn't been migrated), insert without company, branch, and voucher_type_id
                    dbObj.cmd.Parameters.Clear()
                    Using qrCodeImage1 As Image = New Bitmap(qrCodeImage)
                        Using qrCodeStream As New MemoryStream()
                            qrCodeImage1.Save(qrCodeStream, ImageFormat.Png)
                            dbObj.cmd.Parameters.AddWithValue("@image", SqlDbType.VarBinary).Value = qrCodeStream.ToArray()
                        End Using
                    End Using

                    dbObj.cmd.Parameters.AddWithValue("@SL_no", "")
                    dbObj.cmd.Parameters.AddWithValue("@inv_no", invoiceNoText)

                    ' Save barcode image to database
                    Using barcodeImage1 As Image = New Bitmap(barcodeImage)
                        Using barcodeStream As New MemoryStream()
                            barcodeImage1.Save(barcodeStream, ImageFormat.Png)
                            dbObj.cmd.Parameters.AddWithValue("@Barcode_pic", SqlDbType.VarBinary).Value = barcodeStream.ToArray()
                        End Using
                    End Using
                    ' This retry writes only the four base columns.
                    dbObj.execon($"insert into [{invoiceQRTableName}] ([voucher_no] ,[QR_code] ,[serial_no] ,[inv_barcode]) values (@inv_no,@image,@SL_no,@Barcode_pic)")
                End Try
            End If
        Catch ex As Exception
            ' Every error ends in this message box and the caller gets no exception, so a failed
            ' save is not reported back.
            MessageBox.Show(ex.Message, "Error generating QR Code/Barcode!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub


    ' Function to calculate width in pixels based on centimeters and DPI
    Private Shared Function CentimetersToPixels(centimeters As Double, dpi As Double) As Integer
        ' CInt rounds to the nearest integer: 1 cm at 96 dpi is 37.8, which becomes 38.
        Return CInt(dpi * (centimeters / 2.54))
    End Function
End Class
