' Declares the salary slip form's designer-managed controls: month, year, status and employee
' filters, a search box, and batch-generate and mark-paid buttons. It also holds per-instance
' fields for company, branch, user, financial year, language and permission, all starting at zero
' or empty. The constructor builds the controls through InitializeComponent.
Imports Npgsql

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Employee_salary_slipForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if releasing the component container
        ' throws.
        Try
            ' Components are released only on an explicit Dispose call, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents filterMonth_comb As ComboBox
    Friend WithEvents Label_filterYear As Label
    Friend WithEvents filterYear_num As NumericUpDown
    Friend WithEvents Label_filterStatus As Label
    Friend WithEvents filterStatus_comb As ComboBox
    Friend WithEvents Label_filterEmp As Label
    Friend WithEvents filterEmployee_comb As ComboBox
    Friend WithEvents Label_search As Label
    Friend WithEvents search_txt As TextBox
    Friend WithEvents batchGenerate_btn As Button
    Friend WithEvents markPaid_btn As Button

    Dim obj As New Class1
    Dim buttonsClass As New Class_buttons
    Dim CompanyId As Integer = 0
    Dim BranchId As Integer = 0
    Dim UserId As Integer = 0
    Dim financial_Year As String = ""
    Dim language As String = ""
    Dim userPermission As String = ""
    Dim id_number As Integer = 0
    ''' <summary>
    ''' Public so a caller can set it before the form is shown; it stays 0 unless set.
    ''' </summary>
    Public Property InitialSlipId As Integer = 0
    Dim isLoading As Boolean = False
    Dim isCalculating As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
