' Declares the state of the voucher form: columns of the line-item grid with their per-line tax
' rates and amounts, a notes panel with its controls, and a large set of fields for company and
' customer details, print layout, totals, table names, tax-authority submission and checkout
' results. WithEvents fields can be bound with Handles clauses elsewhere in the class. Plain Dim,
' Private and Public fields hold values between event handlers. Public members are reachable from
' other forms. Fields created with New exist as soon as the form is constructed; every other field
' keeps its type default (Nothing, 0, False) until some other part of the class assigns it.
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports CrystalDecisions.Shared
Imports System.Globalization
Imports System.Data.SqlClient
Imports Npgsql
Imports System.Threading
Imports System.Drawing
Imports Barcode
Imports System.Web
Imports System.Runtime.CompilerServices
Imports System.Math
Imports Newtonsoft.Json
Imports Keys = System.Windows.Forms.Keys
Imports TextBox = System.Windows.Forms.TextBox
Imports System.Windows
Imports Microsoft.SqlServer.Server
Imports Guna.UI2.WinForms
Imports System.Security.Cryptography

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class voucherForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Tax columns come in rate and amount pairs, one pair each for vat/cgst, sgst, igst and cess.
    ''' </summary>
    Friend WithEvents vat_cgst_amount As DataGridViewTextBoxColumn
    Friend WithEvents sgst_rate As DataGridViewTextBoxColumn
    Friend WithEvents sgstAmt As DataGridViewTextBoxColumn
    Friend WithEvents igstrate As DataGridViewTextBoxColumn
    Friend WithEvents IgstAmt As DataGridViewTextBoxColumn
    Friend WithEvents cessRate As DataGridViewTextBoxColumn
    Friend WithEvents cessAmt As DataGridViewTextBoxColumn
    Friend WithEvents Item_total As DataGridViewTextBoxColumn
    Friend WithEvents itemId As DataGridViewTextBoxColumn
    Friend WithEvents warehouse As DataGridViewTextBoxColumn
    Friend WithEvents product_name2 As DataGridViewTextBoxColumn
    Friend WithEvents sl As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Clicks on a button column are raised through the grid's cell click events, not through an
    ''' event of the column itself.
    ''' </summary>
    Friend WithEvents del_btn As DataGridViewButtonColumn
    Friend WithEvents salesPrice As DataGridViewTextBoxColumn
    Friend WithEvents productId As DataGridViewTextBoxColumn
    Friend WithEvents clientStatementBtn As Button
    Friend WithEvents PaymentTypes_richText As RichTextBox
    Friend WithEvents NotesBtn As Button
    Friend WithEvents NotesPanel As Panel
    Friend WithEvents NotesLabl As Label
    ''' <summary>
    ''' GunaButton is written with its full namespace because the file imports only
    ''' Guna.UI2.WinForms, not Guna.UI.WinForms.
    ''' </summary>
    Friend WithEvents Notescancelbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents NotesOkbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents notes_richtext As RichTextBox
    Friend WithEvents ServiceChargeStatus_checkBox As CheckBox

    ''' <summary>
    ''' Declared As Object, so calls made through it are late-bound and resolved only at run time.
    ''' </summary>
    Dim obj As Object
    ''' <summary>
    ''' Not created here, so it stays Nothing until it is assigned.
    ''' </summary>
    Dim obj_sqlExpress As Class1                'instance for access sql function in Module1 adodb
    ' Variable to hold the voucher id shared by other forms
    Public barcode_number As String
    Private stockBarcode As String
    Dim product_itemId As String
    Dim product_ProductId As String
    Dim displayPanel As Panel                 ' Panel to show which panel is open now : saluereturn or invoicentry
    ''' <summary>
    ''' As an Integer it starts at 0 until it is loaded, which would mean no decimal places.
    ''' </summary>
    Private default_decimal_numbers As Integer
    Friend DecimalPoint As String
    Dim computertype As String
    Public productSearchBy As String
    Private voucherEdit As String          'for admin editing permission check
    Private Barcode_pic As PictureBox
    Dim search_by As String      ' for checking varibale to use search by item with name or code
    Dim printlanguage As String
    Dim hours As Integer
    ''' <summary>
    ''' Created with New here, so these helper instances exist from construction and last as long as
    ''' the form.
    ''' </summary>
    Dim journalentry As New ClassJournalEntries      ' instance of ClassjournalEntries
    Dim columnVisibility As New Class_column_visibility
    ''' <summary>
    ''' Unlike the helpers around it, this one is not created here and stays Nothing until it is
    ''' assigned.
    ''' </summary>
    Dim ColorTheme As ClassColorTheme
    Dim invoiceprint As New ClassInvoicePrintFields
    Dim FormLoadClass As New ClassFormLoad
    Dim ledgerId As String
    Dim sf As StringFormat
    Dim temp_table As String   ' Temp TAble Name declaration
    Dim default_price_type As String
    Dim new_number As Integer
    Dim stringToCleanUp As String
    Dim characterToRemove As String
    Dim cleanNumber As String
    Dim Batchno As String
    Private item_availibilty As String
    Dim product_printing_str As String
    Dim CrExportOptions As CrystalDecisions.Shared.ExportOptions
    Dim CrDiskFileDestinationOptions As CrystalDecisions.Shared.DiskFileDestinationOptions
    Dim CrFormatTypeOptions As CrystalDecisions.Shared.PdfRtfWordFormatOptions
    Dim boldFont As Font
    Dim arabicFont As Font
    Dim company_name_str As String
    Dim company_name_str_ar As String
    Dim company_name_str_en As String
    Dim vat_no_str As String
    Dim shop_type_EN As String
    Dim shop_type_AR As String
    Dim CR_No As String
    Dim lan_No As String
    Dim mobile_No As String
    Dim country_name_en As String
    Dim country_name_ar As String
    Dim state_name_en As String
    Dim state_name_ar As String
    Dim cityName As String
    Dim cityName_ar As String
    Dim district As String
    Dim district_ar As String
    Dim streenName As String
    Dim streenName_ar As String
    Dim ad_streenName As String
    Dim ad_streenName_ar As String
    Dim licenseNo As String
    ''' <summary>
    ''' logo is a plain field, so Handles clauses cannot bind to its events. It starts as an empty
    ''' PictureBox.
    ''' </summary>
    Dim logo As New PictureBox
    Dim logo_type As String
    Dim cust_vat_no_str As String
    Dim customer_id_str As String
    ''' <summary>
    ''' Created as an empty list rather than left as Nothing, so it can be added to or looped over
    ''' before anything is loaded into it.
    ''' </summary>
    Private currencies As New List(Of CurrencyInfo)
    Dim amountinarabic As String
    Dim barcode_str_main_sub As String
    Dim additional_printer_type_str As String
    Dim additional_printer_name_str As String
    Dim scAutoComplete1 As AutoCompleteStringCollection
    Dim scAutoComplete2 As AutoCompleteStringCollection
    Dim vat_apply_type As String
    Dim save_btn_type As String
    Dim date1 As Date
    Dim p As Integer
    Dim product As String
    Dim product_name_2 As String
    ''' <summary>
    ''' In VB.NET a single As clause applies to every name in the list, so both calc and sum are
    ''' Decimal; the same holds for the grouped declarations further down.
    ''' </summary>
    Dim calc, sum As Decimal
    Dim disc1 As Decimal
    Public orderNumber As String
    Dim vat, vat1 As Decimal
    Dim expiry As String
    Dim expiry_date_variable As Date
    Dim batch_no1 As String
    Dim quantity As String
    Dim barcode1 As String
    Dim count As Decimal
    ''' <summary>
    ''' stock, current_qty and conv are all Decimal, so fractional quantities and conversion factors
    ''' are kept without binary rounding.
    ''' </summary>
    Dim stock, current_qty, conv As Decimal
    Dim WH As String
    Dim late_billing As String
    Dim min_qty As String
    Dim expire_check As String
    Dim min_sell_price_alert As String
    Dim product_name As String
    Dim vat_cgst_Percentage As Decimal
    Dim sgst_Percentage As Decimal
    Dim igst_Percentage As Decimal
    Dim cess_Percentage As Decimal
    Dim product_string As String
    Dim edit_all_inv_status As String
    Dim item_image_string As String
    Dim inv_editing_access As String
    Dim disc As Decimal
    Public ar_cultur As CultureInfo
    Public en_cultur As CultureInfo
    ''' <summary>
    ''' As an Integer it can only hold whole quantities.
    ''' </summary>
    Dim targetQty As Integer    '   quantity add_btn_func puts on the selected row
    Dim tot_disc As Decimal
    Dim exp As Integer
    Dim stock_taking As String
    Dim permission As String
    Dim pc_name As String
    Dim rounding_methed As String
    ''' <summary>
    ''' Declared Integer, so it can only hold a whole-number percentage.
    ''' </summary>
    Dim default_tax_perce As Integer
    Dim country As String
    Dim item_disc As Decimal
    Dim Hist_Count As Integer
    Dim tax_percetage_header As String
    Dim tax_amount_header As String
    Dim average_cost_price_by As String
    Dim qty_total As String
    Dim total_items_count As String
    Dim apikey, message, numbers, strGet As String
    Dim sendername, url As String
    Dim msg1, msg2 As String
    Public VoucherNo As String
    ''' <summary>
    ''' Booleans start as False, so the form begins with no voucher number allocated, no save
    ''' running and no successful save recorded until code sets these flags.
    ''' </summary>
    Public isVoucherNumberAllocated As Boolean
    Dim isSaving As Boolean
    Public isLastSaveSuccessful As Boolean
    Dim print_status As String
    Public service_item_no As String
    Dim printer_type_str As String
    Dim vat_status_str As String
    Dim reciept_ptr_str As String
    Dim invoice_model_str As String
    Dim taxable_total_position_y As Integer
    Dim btn_group_position_y As Integer
    Dim pbQrCodeImg As PictureBox
    Dim S_item_total_col_str As String
    Dim Auto_batch_no As String
    Dim print_copy_str As String
    Dim INV_ABR As String
    Dim inv_number_part As String
    Dim branch_name As String
    Dim enter_key_move As String
    ''' <summary>
    ''' Ten footer text fields are paired with ten line fields below, each held separately rather
    ''' than in an array.
    ''' </summary>
    Dim footer_line_1_str As String
    Dim footer_line_2_str As String
    Dim footer_line_3_str As String
    Dim footer_line_4_str As String
    Dim footer_line_5_str As String
    Dim footer_line_6_str As String
    Dim footer_line_7_str As String
    Dim footer_line_8_str As String
    Dim footer_line_9_str As String
    Dim footer_line_10_str As String
    Dim line As String
    Dim line1 As String
    Dim line2 As String
    Dim line3 As String
    Dim line4 As String
    Dim line5 As String
    Dim line6 As String
    Dim line7 As String
    Dim line8 As String
    Dim line9 As String
    Dim line10 As String

    ''' <summary>
    ''' Company details are split into English and Arabic variants of name, type and place, plus CR,
    ''' VAT and LAN values; the customer block below mirrors the same layout.
    ''' </summary>
    Dim company_name_en_str As String
    Dim company_name_ar_str As String
    Dim company_type_en_str As String
    Dim company_type_ar_str As String
    Dim company_palce_en_str As String
    Dim company_place_ar_str As String
    Dim company_CR_str As String
    Dim company_VAT_str As String
    Dim company_LAN_str As String

    Dim customer_name_en_str As String
    Dim customer_name_ar_str As String
    Dim customer_type_en_str As String
    Dim customer_type_ar_str As String
    Dim customer_palce_en_str As String
    Dim customer_place_ar_str As String
    Dim customer_CR_str As String
    Dim customer_VAT_str As String
    Dim customer_LAN_str As String

    ''' <summary>
    ''' Running totals are Decimal and start at 0, so any total read before a calculation runs is
    ''' zero, not an error.
    ''' </summary>
    Dim total_amount_incl_vat As Decimal
    Dim total_vat_amt As Decimal
    Dim total_Disc_amt As Decimal
    Dim promotions As Decimal
    Dim sales_return_duration As Decimal
    Dim receipt_trx_no_str As String
    Dim client_id As String
    Dim receipt_user_id_str As String
    Dim line_cuttoff_en As String
    Dim line_cuttoff_ar As String
    Dim Weighing_Machine As String
    Dim Weighing_Read_type As String
    Dim lock_date_picker As String
    Dim stock_keeping As String
    Public tax_status As String
    Public shop_type As String
    Dim ItemTax As Decimal
    ''' <summary>
    ''' Table names are kept in variables, so the table a query touches depends on the name assigned
    ''' here at run time.
    ''' </summary>
    Dim InvoiceTableName As String
    Dim TransactionTableName As String
    Dim paymentTableName As String
    Dim InvoiceQRTableName As String
    Dim InvoiceEditTableName As String
    Dim TransactionEditTableName As String
    Dim InvoiceTempTableName As String
    Dim TransactionTempTableName As String
    Dim InvoiceQRTempTableName As String
    Dim vehicleTransTableName As String
    Public Parent_Voucher As String ' for editing purpose
    ''' <summary>
    ''' A Long, so the id has the full 64-bit range.
    ''' </summary>
    Dim lastSavedInvoiceId As Long  '-- for logo image id for barcode
    Dim ParentGroup As String  ' group of selected Branch / company - for create QR image if empty
    Public Order_Parent_voucher As String
    Public Order_Invoice_table_name As String
    Public Order_Invoice_transaction_table_name As String
    Dim UserId As String
    Dim UserName As String
    Dim CompanyId As String
    Dim BranchId As String
    Dim financial_Year As String
    Dim language As String
    Public windows_display_language As String
    Dim MainFormShared As Form
    Public ZatcaIntegrationStatus As String
    Dim ZatcaIntegrationType As String
    Dim invoiceSubmitType As String ' for store which type(submit now/quee) choosing and should submit latterly (used in pay later case )
    Dim zatcafunctionXmlCreation As New ZatcaXmlcreation

    ''' <summary>
    ''' This amount is Double while the other money fields are Decimal, so values moving between
    ''' them go through a conversion and can pick up binary floating-point rounding.
    ''' </summary>
    Dim itmamt As Double
    Dim item_net_amt_value As Decimal
    ''' <summary>
    ''' Layout margins are whole numbers, so item column positions can only shift in steps of whole
    ''' units.
    ''' </summary>
    Dim margin_product_name_EN As Integer
    Dim margin_product_name_AR As Integer
    Dim margin_qty As Integer
    Dim margin_price As Integer
    Dim margin_item_discount As Integer
    Dim margin_taxAmount As Integer
    Dim margin_itemTotal As Integer

    ''' <summary>
    ''' These StringFormat, Font and brush fields are not created here; they are Nothing until
    ''' assigned, and these types are disposable.
    ''' </summary>
    Dim rightAlign As StringFormat
    Dim stringFormat As StringFormat
    Dim textAlign As StringFormat
    Dim itemheaderfont As Font
    Dim brush As System.Drawing.SolidBrush
    ' Declare the variables as public
    Public checkout_refer_no As String
    ''' <summary>
    ''' Checkout figures are Public, so other forms can set or read them; as Decimal they start at
    ''' 0.
    ''' </summary>
    Public checkout_Paid_amt As Decimal
    Public checkout_Bal_amt As Decimal
    Public checkout_amount_received As Decimal
    Public checkout_change_return As Decimal
    Dim invzatcacode As String        ' for getting invoice qr data after api submission , for storing in db after qr generation is success
    Dim tax_id As String
    ''' <summary>
    ''' A DateTime field starts at DateTime.MinValue, and the Boolean flag next to it starts at
    ''' False, until a submission start is recorded.
    ''' </summary>
    Dim submitStartDate As DateTime
    Dim submitstart_status As Boolean
    Dim itemName As String
    Dim qtylabel As String
    Dim itemPricelabel As String
    Dim item_totallabel As String
    ''' <summary>
    ''' Color is a structure, so each of these starts as Color.Empty until a theme value is
    ''' assigned.
    ''' </summary>
    Dim formbackcolor As Color
    Dim grid_headercolor As Color
    Dim font_color As Color
    Dim backgrount_color As Color
    Dim Grid_header_font_color As Color
    Dim StockShowInItemSearch As Boolean
    ''' <summary>
    ''' Holds Nothing until a table is assigned, so reading rows from it before that would throw.
    ''' </summary>
    Dim companyData As DataTable
    ''' <summary>
    ''' Holds a back color for the notes button so that color can be applied again later.
    ''' </summary>
    Dim notesBtnDefaultBackColor As System.Drawing.Color

End Class
