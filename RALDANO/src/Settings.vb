' Partial Windows Forms class that declares a form's controls and its private state. The controls
' cover printer choice through combo boxes, a record grid, print on/off radio buttons, English and
' Arabic gratitude messages, theme and 50mm receipt options, and a return password box. The
' private fields hold label layout values: location and font strings in English and Arabic for
' each element, plus a parallel set of numeric values.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Data.Odbc
Imports Guna
Imports Npgsql

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Settings
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents, so methods can attach to its events with a Handles
    ''' clause, and assigning a new control to the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents Label6 As Label
    Friend WithEvents addPrinterPanel As Panel
    Friend WithEvents invoiceFormatPrinter1_combo As ComboBox
    Friend WithEvents Panel5 As Panel
    Friend WithEvents barcodeptr As ComboBox
    Friend WithEvents barcodelabel As Label
    Friend WithEvents invoiceFormatPrinter2_combo As ComboBox
    Friend WithEvents invoiceFormatPrinter3_combo As ComboBox
    Friend WithEvents invoiceFormatPrinter4_combo As ComboBox
    Friend WithEvents invoiceFormatPrinter5_combo As ComboBox
    Friend WithEvents TabPage7 As TabPage
    Friend WithEvents clientsSaveBtn As Button
    Friend WithEvents RecordGrid As DataGridView
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents PrintOffRad As RadioButton
    Friend WithEvents PrintOnRad As RadioButton
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewCheckBoxColumn
    Friend WithEvents Column3 As DataGridViewCheckBoxColumn
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents gratitude_message_en_txt As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents gratitude_message_ar_txt As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents GroupBox21 As GroupBox
    Friend WithEvents theme4_rad As RadioButton
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Receipt_50mm_rad As RadioButton
    Friend WithEvents return_pass_txt As TextBox
    Friend WithEvents Label61 As Label

    Dim vatApplyType As String
    Dim i As Integer
    Dim company_location_en As String
    Dim company_location_ar As String
    Dim company_font_en As String
    Dim company_font_ar As String

    ''' <summary>
    ''' Like the company fields above, each label element gets four strings: location and font, each
    ''' with an English and an Arabic variant.
    ''' </summary>
    Dim price_location_en As String
    Dim price_location_ar As String
    Dim price_font_en As String
    Dim price_font_ar As String

    Dim barcode_no_location_en As String
    Dim barcode_no_location_ar As String
    Dim barcode_no_font_en As String
    Dim barcode_no_font_ar As String

    Dim barcode_location_en As String
    Dim barcode_location_ar As String
    Dim barcode_font_en As String
    Dim barcode_font_ar As String

    Dim product_name_location_en As String
    Dim product_name_location_ar As String
    Dim product_name_font_en As String
    Dim product_name_font_ar As String

    ''' <summary>
    ''' The expiry date pair has no location suffix, but it sits where the other elements keep their
    ''' location strings.
    ''' </summary>
    Dim expiry_date_en As String
    Dim expiry_date_ar As String
    Dim expiry_date_font_en As String
    Dim expiry_date_font_ar As String
    Dim username As String
    Dim language As String
    Dim MainFormShared As Form
    Dim barcodeValue As String
    Dim imgPath As String
    Dim currency_symbol As Image
    Dim isInvoiceSettingsLoading As Boolean
    ''' <summary>
    ''' These are the numeric counterparts of the layout strings. All are Integer except
    ''' barcode_location, which is Decimal and can hold a fractional value.
    ''' </summary>
    Dim comp_name_font As Integer
    Dim price_font As Integer
    Dim barcode_no_font As Integer
    Dim product_name_font As Integer
    Dim expire_location As Integer
    Dim expire_font As Integer
    Dim comp_name_location As Integer
    Dim price_location As Integer
    Dim barcode_no_location As Integer
    Dim product_name_location As Integer
    Dim barcode_location As Decimal
    Dim label_size_text As String
    Dim userPermission As String

End Class
