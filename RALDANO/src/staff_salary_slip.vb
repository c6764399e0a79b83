' Declares part of a Windows Forms form. It holds four grid text columns, one Class1 object
' created with each form, and per-form amount, mode and count fields that every instance keeps
' separately. Each paid_ field pairs with a matching total field.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class staff_salary_slip
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods marked Handles on these columns be wired automatically; the
    ''' numbering skips 19.
    ''' </summary>
    Friend WithEvents Column16 As DataGridViewTextBoxColumn
    Friend WithEvents Column17 As DataGridViewTextBoxColumn
    Friend WithEvents Column18 As DataGridViewTextBoxColumn
    Friend WithEvents Column20 As DataGridViewTextBoxColumn

    ''' <summary>
    ''' A new Class1 is created for each form instance during construction, so instances never share
    ''' it.
    ''' </summary>
    Dim obj As New Class1

    ''' <summary>
    ''' These Decimal fields start at 0 for every new form instance, so arithmetic on them before
    ''' any assignment gives 0-based results.
    ''' </summary>
    Dim paid_advance_amt As Decimal
    ''' <summary>
    ''' VB names are case-insensitive, so the mixed capitals in these names have no effect on
    ''' lookup.
    ''' </summary>
    Dim advance_amt As Decimal
    Dim old_balance_amt As Decimal
    Dim received_old_balance_amt As Decimal
    Dim paid_loan_amt As Decimal
    Dim loan_amt As Decimal
    Dim paid_insurance_amt As Decimal
    Dim insurance_amt As Decimal
    Dim paid_Medical_amt As Decimal
    Dim Medical_amt As Decimal
    Dim paid_ID_Renewal_amt As Decimal
    Dim ID_Renewal_amt As Decimal
    Dim paid_Miscellaneous_amt As Decimal
    Dim Miscellaneous_amt As Decimal
    Dim paid_commision_amt As Decimal
    Dim commision_amt As Decimal

    ''' <summary>
    ''' These new_ amounts are kept apart from the paid_ and base amounts.
    ''' </summary>
    Dim new_advance_amt As Decimal
    Dim new_loan_amt As Decimal
    Dim new_insurance_amt As Decimal
    Dim new_Medical_amt As Decimal
    Dim new_ID_Renewal_amt As Decimal
    Dim new_Miscellaneous_amt As Decimal

    ''' <summary>
    ''' String fields start as Nothing, so calling a String method on one before it is assigned
    ''' throws NullReferenceException.
    ''' </summary>
    Dim advance_mode As String
    Dim Medical_mode As String
    Dim Insurance_mode As String
    Dim Loan_mode As String
    Dim ID_Renewal_mode As String
    Dim Miscellaneous_mode As String

    ''' <summary>
    ''' Starts at 0 for every form instance until it is assigned.
    ''' </summary>
    Dim Hist_Count As Integer

End Class
