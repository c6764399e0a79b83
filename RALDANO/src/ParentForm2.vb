' Holds the designer-side part of ParentForm2: navigation buttons declared WithEvents, public
' string fields that other code can read or set, and private fields for user, company, branch,
' language and a shared form. Dispose releases the designer's components before the base form
' cleans up.
Imports System.Threading.Thread
Imports Guna.UI.WinForms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ParentForm2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' Components are released only on an explicit Dispose(True), and only when the
            ' designer created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach event handlers to these buttons.
    ''' </summary>
    Friend WithEvents reports_main_btn As GunaButton
    Friend WithEvents master_report_btn As GunaButton
    Friend WithEvents inventory_reports_btn As GunaButton
    Friend WithEvents PayrollandHR_btn As GunaButton
    Friend WithEvents GunaButton10 As GunaButton
    Friend WithEvents about_us_main_btn As GunaButton
    Friend WithEvents Settings_main_btn As GunaButton

    ''' <summary>
    ''' Each name in the list is typed String and holds Nothing until assigned.
    ''' </summary>
    Public form_caption_color_string_from_service, project, serach_id_str, ledger_type As String
    Public accounts_type_str, barcode_column_type_str, Category_column_type_str, Batch_No_column_type_str, Expiry_Date_column_type_str As String
    Public sale_panel_str, Frieght_Amt_str, route_str, additional_barcode_str, item_total_col_str, Auto_Refresh_str, edited_rpt_str, deleted_rpt_str As String
    Public sales_adv_tot_str, copy_inv_str, disc_col_str, clients_data_str, save_msg, del_msg, shop_type_str As String
    Private currentBtn As GunaButton
    Private subBtnPanelLayoutPanel As FlowLayoutPanel  ' Declare it at class level
    Public P_vat_status_str, P_stock_keeping_str, no_sales, accounts_keeping_status_str, company_id, user_id As String
    ''' <summary>
    ''' VB names ignore case but not underscores, so this is a separate field from the public
    ''' user_id.
    ''' </summary>
    Private UserId As String
    Private username As String
    Private language As String
    Private MainFormShared As Form
    Private CompanyId As String
    Private BranchId As String
End Class
