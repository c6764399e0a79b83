' Declares the fields of a Windows Forms window. Menu items, a toolbar button and a separator are
' held WithEvents, so event handlers in the class can bind to them through Handles clauses.
' Alongside them are String, Form and Guna UI control fields that hold state for the window. The
' Public fields can be read and assigned directly on a form instance by other code, while the
' Private and Dim fields stay inside the class. No field is initialized here, so every reference
' starts as Nothing until something assigns it.
Imports Guna.UI.WinForms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class inventory_management
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend lets other code in the same assembly reach these menu items. With WithEvents,
    ''' assigning a new item to one of these fields moves any Handles-bound handlers to the new
    ''' instance.
    ''' </summary>
    Friend WithEvents DueReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TradingPLAccountReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TaxPercentageMasterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InvoicePrintFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BaseUnitChangeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProductBulkUpdationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SubCategoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BrandMasterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TermsAndConditionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaymentTermsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClientStatementToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BalanceSheetToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CashFlowReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IncomeAndExpenditureToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BranchProfileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VoucherTypeMasterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A toolbar button and separator, unlike the menu entries around them; they are declared
    ''' WithEvents like the rest.
    ''' </summary>
    Friend WithEvents dashboardTooltipbtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PayrollHRToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PayrollProcessingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmployeeSalaryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoansAdvancesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AttendanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LeaveApplicationsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmployeesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DepartmentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DesignationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WorkingLocationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LeaveTypeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DocumentsRecordsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PDFPurchaseInvoiceImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Typed As Object, so member calls on it compile only with Option Strict Off and are resolved
    ''' at run time, where a wrong member name fails.
    ''' </summary>
    Dim obj As Object
    ''' <summary>
    ''' Public and uninitialized, so any reader gets Nothing unless a value was assigned first.
    ''' </summary>
    Public db_connection As String

    ''' <summary>
    ''' Both are Nothing until assigned; assigning one to InputLanguage.CurrentInputLanguage
    ''' switches the keyboard input language for the application.
    ''' </summary>
    Dim ArabicInput As InputLanguage
    Dim EnglishInput As InputLanguage

    Public form_caption_color_string_from_service As String
    Public project As String
    Public ledger_type As String
    Public accounts_type_str As String



    ''' <summary>
    ''' These are kept as String rather than Boolean, so code reading them compares text and must
    ''' allow for Nothing before assignment.
    ''' </summary>
    Public barcode_column_type_str As String
    Public Category_column_type_str As String
    Public Batch_No_column_type_str As String
    Public Expiry_Date_column_type_str As String
    Public sale_panel_str As String
    Public Frieght_Amt_str As String
    Public route_str As String
    Public additional_barcode_str As String
    Public item_total_col_str As String
    Public Auto_Refresh_str As String
    Public edited_rpt_str As String
    Public deleted_rpt_str As String
    Public sales_adv_tot_str As String
    Public copy_inv_str As String
    Public disc_col_str As String

    Public clients_data_str As String

    Public save_msg As String
    Public del_msg As String
    Public shop_type_str As String
    Private parentgroupString As String
    Private clientModeString As String
    Private dynamicButton_text As String
    ''' <summary>
    ''' currentBtn holds one GunaButton reference; pointing it at another button only replaces the
    ''' reference and leaves the earlier button unchanged.
    ''' </summary>
    Private currentBtn As GunaButton
    Private leftBorderBtn As Panel
    Private vscroll As Guna.UI.Lib.ScrollBar.PanelScrollHelper
    Public P_vat_status_str As String
    Public P_stock_keeping_str As String
    Public no_sales As String
    Public accounts_keeping_status_str As String

    ''' <summary>
    ''' company_id and CompanyId are separate fields, as are user_id and UserId below; assigning the
    ''' Public one never updates the Private one.
    ''' </summary>
    Public company_id As String

    Public user_id As String
    Private UserId As String

    Private username As String
    Private language As String
    ''' <summary>
    ''' Holds a reference to a Form rather than a copy, so calls through it act on that form itself.
    ''' </summary>
    Private MainFormShared As Form
    Private CompanyId As String
    Private BranchId As String

End Class
