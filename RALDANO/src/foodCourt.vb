' Declares the state of a designer-generated Windows Forms form. It holds WithEvents references to
' the form's controls, two helper objects created with New, and many form-level values covering
' invoices, payments, receipt printing, company details, loyalty points and display styling. No
' methods appear here, so every other field starts at its type's default: Nothing, zero, False,
' Color.Empty or FontStyle.Regular. Dim fields are private but visible to every method of this
' partial class. Public fields can also be read and written from outside it.
Imports Microsoft.VisualBasic.ApplicationServices
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Math
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Web
Imports System.Globalization
Imports System.Drawing.Printing
Imports Newtonsoft.Json.Linq
Imports System.Globalization.CultureInfo
Imports System.Text.RegularExpressions
Imports System.Drawing.Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class foodCourt
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events through Handles clauses. If one of
    ''' these fields is assigned a new control, those handlers move to the new control.
    ''' </summary>
    Friend WithEvents client_ledger_radio_button As RadioButton
    Friend WithEvents invoicenotxt As Label
    Friend WithEvents clientSearchbtn As Button
    Friend WithEvents new_customer_btn As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents ClientDetails As RichTextBox
    Friend WithEvents client_combobox As ComboBox
    Friend WithEvents edit As Button
    Friend WithEvents client_balance_txt As Label
    Friend WithEvents forwardbtn As Button
    Friend WithEvents backbtn As Button
    Friend WithEvents entryTime As DateTimePicker
    Friend WithEvents entrydate As DateTimePicker
    Friend WithEvents Label6 As Label
    Friend WithEvents CartPanel As Panel
    Friend WithEvents GunaLinePanel4 As Guna.UI.WinForms.GunaLinePanel
    Friend WithEvents save_pdf_check As CheckBox
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents exit_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents refresh_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents recallbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents holdbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents savebtn As Button
    Friend WithEvents A4_check As CheckBox
    Friend WithEvents Printcheck As CheckBox
    Friend WithEvents origin_invoice_no As TextBox
    Friend WithEvents origin_voucher_label As Label
    Friend WithEvents online_btn As Button
    Friend WithEvents dine_in_btn As Button
    Friend WithEvents Parcel_btn As Button
    Friend WithEvents Delivery_btn As Button
    Friend WithEvents GunaLinePanel8 As Guna.UI.WinForms.GunaLinePanel
    Friend WithEvents pass_cancel_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents pass_ok_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Label21 As Label
    Friend WithEvents password_txt As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents tokenLabel As Label
    Friend WithEvents token_no As Label
    Friend WithEvents table_no_lable As Label
    Friend WithEvents tableLabel As Label
    Friend WithEvents table_sel_btn As Button
    Friend WithEvents kot_btn As Button
    Friend WithEvents order_recall_btn As Button
    Friend WithEvents SMScheck_box As CheckBox
    Friend WithEvents GunaElipsePanel1 As Guna.UI.WinForms.GunaElipsePanel
    ''' <summary>
    ''' Both print documents are WithEvents, so PrintPage and related events can be handled by
    ''' Handles methods. Each print run raises events on the document it was started from.
    ''' </summary>
    Friend WithEvents Ksa_Sample_1 As Drawing.Printing.PrintDocument
    Friend WithEvents Ksa_kitchen_sample_1 As Drawing.Printing.PrintDocument
    Friend WithEvents NotesBtn As Button
    Friend WithEvents NotesPanel As Panel
    Friend WithEvents NotesLabl As Label
    Friend WithEvents Notescancelbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents NotesOkbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents notes_richtext As RichTextBox

    ''' <summary>
    ''' Each form instance gets its own helper and database connection object, created when the form
    ''' is constructed, before the constructor's own statements run.
    ''' </summary>
    Dim obj As New Class1
    Dim obj_postgres As New Class_postgresqlConnection
    ''' <summary>
    ''' Public and False by default, so code outside the form can read or set it.
    ''' </summary>
    Public isVoucherNumberAllocated As Boolean
    Dim isSaving As Boolean
    Dim paymentTableName As String
    Dim columnVisibility As Class_column_visibility
    Dim FormLoadClass As ClassFormLoad
    Dim new_number As Integer
    Public invoiceprint As ClassInvoicePrintFields
    Dim Parent_Voucher, ParentGroup As String
    Dim p As Integer
    Dim itemGrid_hieght, password_str, user_permission As String
    Dim paytype_str As String
    Dim onlinePriceColumn_str As String
    Dim displayPanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' These Public strings stay Nothing until assigned. In Visual Basic, comparing Nothing with =
    ''' against an empty string yields True.
    ''' </summary>
    Public cash_str, card_str, hunger_str, mrsool_str, jahez_str, toyou_str, zomato_str, swiggy_str, self_str As String
    Dim InvoiceTypeCaption, item_name_str1, payment_type_str_ar, payment_type_str_en As String
    ''' <summary>
    ''' Color fields default to Color.Empty until they are assigned.
    ''' </summary>
    Dim formbackcolor, grid_headercolor, font_color, backgrount_color, Grid_header_font_color As System.Drawing.Color
    Dim service_str, country_str, vat_apply_type As String
    ''' <summary>
    ''' These counters are Strings, unlike tot_qty_str below, which is a Decimal. Arithmetic on them
    ''' needs an explicit conversion.
    ''' </summary>
    Dim total_items_count, qty_total As String
    Dim tot_qty_str As Decimal
    Dim company_name_str_for_dispaly As String
    Public productSearchBy As String
    Dim cust_vat_no_str, customer_id_str As String
    Dim panel_size_str As Integer
    ''' <summary>
    ''' Stays Nothing until it is created and attached to a panel.
    ''' </summary>
    Private vscroll As Guna.UI.Lib.ScrollBar.PanelScrollHelper
    Dim product_name_str, drink_name_str, dynamiclabel_text As String
    Public Shared A As String
    Dim B As String
    Dim printing_type As String
    Dim item_tax As Decimal
    Dim editing_Number As Integer
    Public voucherId As String
    Dim TAX_PERCENTAGE As Decimal
    ''' <summary>
    ''' StringFormat, CultureInfo and similar layout objects are held per form, so drawing code can
    ''' reuse them instead of building them on each call.
    ''' </summary>
    Dim sf As StringFormat
    Dim ar_cultur As CultureInfo
    Dim en_cultur As CultureInfo
    Dim company_name_EN, company_nameAR, contact_numbers, direct_button As String
    Dim apikey, message, numbers, strGet, sendername, url As String
    Dim msg1, msg2 As String
    Dim dynamicButton_text As String
    Public order_no_v As String
    Dim delivery_str As String
    Dim logo_type As String
    Dim _PrintFrom As String
    Dim point_type_str As String
    Dim payment_above_str As String
    Dim point_take_str As String
    Dim point_conv_str As String
    Dim rate_of_point_str As String
    Dim expire_after_str As String
    Dim status_str As String
    Dim disc_apply_after_str As String
    Dim point_str As String
    Dim value_old_point_str As String
    ''' <summary>
    ''' Decimal fields start at 0, so sums built on them begin from zero without extra
    ''' initialization.
    ''' </summary>
    Dim disc, taxable_amt, nontaxable_amt, vat1, minimum_point_str As Decimal
    Public display_board_status_str As String
    Public display_board_port_str As String
    Dim price_str As String
    Dim button_clicked_str As String
    Dim line1_1, line1_2, line2_1, line2_2 As String
    Dim pbQrCodeImg As PictureBox
    Dim reciept_ptr1_str, reciept_ptr2_str, reciept_ptr3_str, reciept_ptr4_str, reciept_ptr5_str As String
    Dim printing_mode, printing_copy, invoice_format2 As String
    Dim group_printer_name_2, group_printer_name_3, group_printer_name_4, group_printer_name_5 As String
    Dim footer_line_1_str, footer_line_2_str, footer_line_3_str, footer_line_4_str, footer_line_5_str As String
    Dim footer_line_6_str, footer_line_7_str, footer_line_8_str, footer_line_9_str, footer_line_10_str As String
    Dim line, line1, line2, line3, line4, line5, line6, line7, line8, line9, line10 As String
    Dim bill_printing_mode As String
    ''' <summary>
    ''' InputLanguage references hold keyboard layouts for switching input between Arabic and
    ''' English text entry.
    ''' </summary>
    Dim ArabicInput As System.Windows.Forms.InputLanguage
    Dim EnglishInput As System.Windows.Forms.InputLanguage
    Dim UserId, username, language As String
    Dim MainFormShared As Form
    Dim CompanyId As String
    Dim BranchId As String
    Dim financial_Year As String
    Dim journalentry As ClassJournalEntries
    Dim buttonsClass As Class_buttons
    Dim ClassDelete As ClassDeleteRecords
    Dim id_number, company_name_str, company_name_str_ar, company_name_str_en, vat_no_str As String
    Dim shop_type_EN, shop_type_AR, CR_No, lan_No, mobile_No, country_name_en, country_name_ar, state_name_en, state_name_ar As String
    Dim cityName, cityName_ar, district, district_ar, streenName, streenName_ar, ad_streenName, ad_streenName_ar As String
    Dim licenseNo As String
    Dim logo As PictureBox
    ''' <summary>
    ''' Public Decimal checkout values default to 0 and can be filled in by code outside this class
    ''' before they are read here.
    ''' </summary>
    Public checkout_PaidAmount, checkout_BalanceAmount As Decimal
    Public checkout_refer_no As String
    Public checkout_payment_type_1 As String
    Public checkout_Paid_amt As Decimal
    Public checkout_Paid_amt_1 As Decimal
    Public checkout_Payment_type_2 As String
    Public checkout_Paid_amt_2 As Decimal
    Public checkout_Bal_amt As Decimal
    Public checkout_amount_received As Decimal
    Public checkout_change_return As Decimal
    ''' <summary>
    ''' The two taxable totals are Decimal, while disc_total_str on the next line is a String and
    ''' needs conversion before it is used in sums.
    ''' </summary>
    Public taxable_total_str, nontaxable_total_str As Decimal
    Public disc_total_str As String
    Public VoucherNo As String
    Dim receipt_user_id_str As String
    Dim InvoiceTableName As String
    Dim TransactionTableName As String
    Dim InvoiceQRTableName As String
    Dim InvoiceEditTableName As String
    Dim TransactionEditTableName As String
    Dim Barcode_pic As PictureBox
    Dim INV_ABR, inv_number_part, stringToCleanUp, characterToRemove, cleanNumber As String
    Dim invoiceType As String
    Dim client_id As String
    Dim invzatcacode, tax_id As String
    ''' <summary>
    ''' Until assigned, this holds DateTime.MinValue and the paired status flag holds False.
    ''' </summary>
    Dim submitStartDate As DateTime
    Dim submitstart_status As Boolean
    Public ZatcaIntegrationStatus As String
    Dim ZatcaIntegrationType As String
    Dim invoiceSubmitType As String
    Dim zatcafunctionXmlCreation As ZatcaXmlcreation
    ''' <summary>
    ''' Height, width and radius are kept as Strings, so they must be converted to numbers before
    ''' they size a control.
    ''' </summary>
    Dim Group_hieght, Group_width, Group_radius As String 'group
    Dim Group_backcolor, Group_fontcolor As System.Drawing.Color
    Dim Group_fontName As String
    ''' <summary>
    ''' Font sizes default to 0. A Font constructed with a size of 0 or less throws
    ''' ArgumentException, so these must be set before fonts are built from them.
    ''' </summary>
    Dim Group_fontsize As Single
    Dim Group_fontstyle As String
    ''' <summary>
    ''' FontStyle defaults to Regular, its zero value.
    ''' </summary>
    Dim Group_font_style As FontStyle
    Dim item_hieght, item_width, item_radius As String 'items
    Dim item_backcolor, item_fontcolor As System.Drawing.Color
    Dim item_fontName As String
    Dim item_fontsize As Single
    Dim item_font_style As FontStyle
    ''' <summary>
    ''' Font, SolidBrush and StringFormat wrap GDI+ resources. Kept in fields, they stay alive
    ''' between uses until they are disposed.
    ''' </summary>
    Dim boldFont, arabicFont As Font  'for font 
    Dim brush As SolidBrush
    Dim pageWidth As Integer
    Dim rightAlign As StringFormat
    Dim stringFormat As StringFormat
    ''' <summary>
    ''' Print-layout switches are stored as Strings, not Booleans, so code tests them by comparing
    ''' text.
    ''' </summary>
    Dim amountInwordsStatus, signatureSpaceStatus, bankDetailstatus, termsAndCondtionsStatus, addressfooterstatus As String
    Dim DiscountColumn_status As String
    Dim TaxColumn_status As String
    Dim ItemPrintBothName_status As String
    Dim LogoinInvoice_status As String
    Dim licenseNo_status As String
    Dim MobileNoCompany_status As String
    Dim telephoneNo_status As String
    Dim BusinessType_status As String
    Dim CountryName_status As String
    Dim Province_status As String
    Dim place_status As String
    Dim BlanklineHeader1, BlanklineHeader2, BlanklineHeader3 As String
    ''' <summary>
    ''' Two payment methods with their own amounts allow a split payment. Received and balance
    ''' values are recorded separately beside them.
    ''' </summary>
    Dim paid1method As String
    Dim paid1Value As Decimal
    Dim paid2method As String
    Dim paid2Value As Decimal
    Dim receivedValue As Decimal
    Dim balanceValue As Decimal
    Dim reference_no As String
    Dim userPermission As String
    Dim ledgerId As String
    ''' <summary>
    ''' A second FlowLayoutPanel field, distinct from the designer's FlowLayoutPanel1. It is Nothing
    ''' until it is assigned.
    ''' </summary>
    Dim CartFlowLayoutPanel As FlowLayoutPanel
    ''' <summary>
    ''' Defaults to 0, which is also a valid first position. Code cannot tell "nothing selected"
    ''' from the first entry by this value alone.
    ''' </summary>
    Dim selectedCartIdx As Integer
    ''' <summary>
    ''' Boolean flag, False by default, available for guarding against re-entrant recalculation
    ''' while text is being changed.
    ''' </summary>
    Dim isCalculatingTxt As Boolean
    ''' <summary>
    ''' Popup, overlay and filter references stay Nothing until they are assigned, so code must
    ''' check them before use.
    ''' </summary>
    Dim currentVariantPopup As System.Windows.Forms.Panel
    Dim currentVariantOverlay As System.Windows.Forms.Panel
    Dim currentVariantFilter As VariantPopupModalFilter
    Dim lastTextBox As Guna.UI.WinForms.GunaTextBox
    ''' <summary>
    ''' Color field that is Color.Empty until it is assigned, so code that restores a button's
    ''' colour from it needs it set first.
    ''' </summary>
    Dim notesBtnDefaultBackColor As System.Drawing.Color

End Class
