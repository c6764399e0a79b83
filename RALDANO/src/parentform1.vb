' Declares the fields of a designer-generated partial form: Guna buttons and layout controls held
' in WithEvents fields, a compile-time height constant, many public string settings that any code
' holding the form can read or set, and private user, company and branch identifiers plus a form
' reference that only this class's partial parts can reach.
Imports System.ComponentModel
Imports System.IO.Compression
Imports Guna.UI.WinForms
Imports Guna.UI2
Imports Newtonsoft
Imports Newtonsoft.Json
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class parentForm1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new control to one
    ''' of these fields moves those handlers from the old control to the new one.
    ''' </summary>
    Friend WithEvents brandMasterBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents TermsAndConditionsBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents PaymentTermsBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents TradingBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents IncAndExpBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents CashFlowBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents BalanceSheetBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents dashboard_Btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents TabPage17 As TabPage
    Friend WithEvents FlowLayoutPanel5 As Windows.Forms.FlowLayoutPanel
    Friend WithEvents PayrollProcessing_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Employee_Salary_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents LoansandAdvances_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Employees_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Attendance_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents LeaveApplications_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents LeaveType_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Department_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Designation_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents WorkingLocation_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents DocumentsRecords_btn As Guna.UI.WinForms.GunaButton

    ''' <summary>
    ''' Being a Const, the value 40 is fixed at compile time, so changing it needs a rebuild.
    ''' </summary>
    Private Const FinancialBtnMaxHeight As Integer = 40
    ''' <summary>
    ''' These strings start as Nothing until some code assigns them, and VB's = operator treats
    ''' Nothing as equal to an empty string.
    ''' </summary>
    Public form_caption_color_string_from_service As String
    Public project As String
    Public serach_id_str As String
    Public ledger_type As String
    Public accounts_type_str As String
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

    ''' <summary>
    ''' Private, so only code in this class, including its other partial files, can reach these two
    ''' fields.
    ''' </summary>
    Private parentgroupString As String
    Private clientModeString As String
    Public P_vat_status_str As String
    Public P_stock_keeping_str As String
    Public no_sales As String
    Public accounts_keeping_status_str As String
    Public company_id As String
    Public user_id As String


    ''Language Setting 
    Private UserId As String
    Private username As String
    Private language As String

    ''' <summary>
    ''' Typed as the base Form, so only Form members can be used on it without a cast.
    ''' </summary>
    Private MainFormShared As System.Windows.Forms.Form
    Private CompanyId As String
    Private BranchId As String

End Class
