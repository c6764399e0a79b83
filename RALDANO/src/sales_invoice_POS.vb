' Declares the invoice form's line-item grid columns, a notes panel with its label, rich text box
' and two Guna buttons, and a large set of per-form fields. The fields hold settings, table names,
' company and address details, running totals and tile styling. The columns and controls are
' WithEvents fields, so any handlers attached to them through Handles clauses stay connected
' whenever a field is reassigned. The plain fields have no initializers, so each starts at its
' type's default until other members of the class set it: Nothing for strings and object
' references, zero for numbers, False for Booleans, Color.Empty for colors and the minimum Date
' value for dates.
Imports System.Globalization
Imports Guna.UI.Lib.ScrollBar

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class sales_invoice_POS
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each of these fields is a DataGridView column object, and its cells hold values typed as
    ''' Object, so amounts, rates and quantities read from them must be converted before any
    ''' arithmetic.
    ''' </summary>
    Friend WithEvents Expiry_Date As DataGridViewTextBoxColumn
    Friend WithEvents Batch_No As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Combo box columns accept only values present in their Items list or data source; a cell
    ''' value outside that list makes the grid raise its DataError event when the cell is formatted.
    ''' </summary>
    Friend WithEvents sizeCombo As DataGridViewComboBoxColumn
    Friend WithEvents colorCombo As DataGridViewComboBoxColumn
    Friend WithEvents Unit As DataGridViewComboBoxColumn
    Friend WithEvents Qty As DataGridViewTextBoxColumn
    Friend WithEvents Price As DataGridViewTextBoxColumn
    Friend WithEvents disctype As DataGridViewComboBoxColumn
    Friend WithEvents Discount As DataGridViewTextBoxColumn
    Friend WithEvents Amount As DataGridViewTextBoxColumn
    Friend WithEvents vat_cgst_rate As DataGridViewTextBoxColumn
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
    ''' A click in a button column cell raises the grid's CellClick and CellContentClick events
    ''' rather than a Button Click, so a handler for it has to check which column was clicked.
    ''' </summary>
    Friend WithEvents del_btn As DataGridViewButtonColumn
    Friend WithEvents salesPrice As DataGridViewTextBoxColumn
    Friend WithEvents productId As DataGridViewTextBoxColumn
    ''' <summary>
    ''' The notes controls are independent of the grid: the panel groups the label, the rich text
    ''' box and the OK and cancel buttons.
    ''' </summary>
    Friend WithEvents NotesBtn As Button
    Friend WithEvents NotesPanel As Panel
    Friend WithEvents NotesLabl As Label
    Friend WithEvents Notescancelbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents NotesOkbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents notes_richtext As RichTextBox

    ''' <summary>
    ''' A class-level Dim declares a Private field, so these behave exactly like the Private
    ''' declarations that follow.
    ''' </summary>
    Dim default_decimal_numbers As Integer
    Dim DecimalPoint As String
    Dim search_item As String
    Dim promotions As Decimal
    Dim new_number As Integer
    Dim stringToCleanUp As String
    Dim characterToRemove As String
    Dim cleanNumber As String
    Dim invoiceType As String
    Dim userlabel As String
    Private hijri_date_str As String
    Private vat_apply_type As String
    Private displayPanel As Panel
    Private additional_printer_type_str As String
    Private additional_printer_name_str As String
    Private invoice_model_str As String
    Private product_barcode_str As String
    Private product_name_2 As String
    Private dynamiclabel_text As String
    Private reciept_ptr_str As String
    Private client_id As String
    Private qty_total As String
    Private total_items_count As String
    Private product As String
    Private sum As Decimal
    Private vat As Decimal
    ''' <summary>
    ''' Despite the suffix, this field is an Integer, and sales_return_duration_str and
    ''' total_tax_amt_str are Decimal, so all three hold numbers rather than text.
    ''' </summary>
    Private panel_size_str As Integer
    Private vat1 As Decimal
    Private expiry As String
    ''' <summary>
    ''' Public fields such as this one can be read and written by any code holding a reference to
    ''' this form instance; the Private fields cannot.
    ''' </summary>
    Public barcode_number As String
    Private quantity As String
    Private stock As Decimal
    Private min_qty As String
    Private expire_check As String
    Private min_sell_price_alert As String
    Private hours As Integer
    Private sales_return_duration_str As Decimal
    Private product_name As String
    Private edit_all_inv_status As String
    Private Weighing_Machine As String
    Private Weighing_Read_type As String
    Private lock_date_picker As String
    Private stock_keeping As String
    Public tax_status As String
    Public shop_type As String
    Private disc As Decimal
    Private tot_disc As Decimal
    Private stock_taking As String
    Private permission As String
    Private pc_name As String
    Private rounding_methed As String
    Private default_tax_perce As Integer
    Private country As String
    Private average_cost_price_by As String
    Private message As String
    Private msg1 As String
    Private printer_type_str As String
    Private vat_status_str As String
    Private receipt_user_id_str As String
    Public form_caption_color_string_from_service As String
    Public total_tax_amt_str As Decimal
    Private print_copy_str As String
    Private stock_keeping_str As String
    Private INV_ABR As String
    Private inv_number_part As String
    Private vat_cgst_Percentage As Decimal
    Private company_name_str As String
    Private company_name_str_ar As String
    Private company_name_str_en As String
    Private vat_no_str As String
    Private shop_type_EN As String
    Private shop_type_AR As String
    Private CR_No As String
    Private lan_No As String
    Private mobile_No As String
    Private country_name_en As String
    Private country_name_ar As String
    Private state_name_en As String
    Private state_name_ar As String
    Private cityName As String
    Private cityName_ar As String
    Private district As String
    Private district_ar As String
    Private streenName As String
    Private streenName_ar As String
    Private ad_streenName As String
    Private ad_streenName_ar As String
    Private licenseNo As String
    Public orderNumber As String
    Public Order_Parent_voucher As String
    Private Parent_Voucher As String
    Private UserId As String
    Private UserName As String
    Private CompanyId As String
    Private BranchId As String
    Private financial_Year As String
    Private language As String
    ''' <summary>
    ''' This form reference is Nothing until it is assigned, so accessing a member through it before
    ''' then throws a NullReferenceException.
    ''' </summary>
    Private MainFormShared As Form
    Private invoiceSubmitType As String
    ''' <summary>
    ''' Table names are kept in fields rather than constants, so each form instance can have them
    ''' changed at run time.
    ''' </summary>
    Private InvoiceTableName As String
    Private TransactionTableName As String
    Private InvoiceQRTableName As String
    Private InvoiceEditTableName As String
    Private TransactionEditTableName As String
    Private paymentTableName As String
    Private InvoiceTempTableName As String
    Private TransactionTempTableName As String
    Private InvoiceQRTempTableName As String
    Private vehicleTransTableName As String
    Private line_cuttoff_en As String
    Private line_cuttoff_ar As String
    Private productSearchBy As String
    ''' <summary>
    ''' This Date starts at the minimum Date value and the flag below starts as False until they are
    ''' set.
    ''' </summary>
    Private submitStartDate As Date
    Private submitstart_status As Boolean
    ''' <summary>
    ''' Group and item heights, widths and radii are stored as Strings, while font sizes are Single
    ''' and colors are Color, so the size values need conversion before they can be applied to
    ''' control dimensions.
    ''' </summary>
    Private Group_hieght As String
    Private Group_width As String
    Private Group_radius As String
    Private Group_backcolor As Color
    Private Group_fontcolor As Color
    Private Group_fontName As String
    Private Group_fontsize As Single
    Private item_hieght As String
    Private item_width As String
    Private item_radius As String
    Private item_backcolor As Color
    Private item_fontcolor As Color
    Private item_fontName As String
    Private item_fontsize As Single
    Private itemGrid_hieght As String
    Private ledgerId As String
    ''' <summary>
    ''' Starts as Nothing and holds a reference to a Guna text box once one is assigned.
    ''' </summary>
    Private lastTextBox As Guna.UI.WinForms.GunaTextBox

End Class
