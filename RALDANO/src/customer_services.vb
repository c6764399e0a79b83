' Declares part of a Windows Forms form class that the designer partly generates. The WithEvents
' fields hold grid columns, a button, labels and text boxes, so event handlers can attach to them
' with Handles clauses. The plain fields below them hold state at form level, shared by every
' member of the class. Apart from obj, none of them gets a starting value here.
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Data.OleDb.OleDbConnection
Imports System.Security.AccessControl
Imports System.Drawing.Text
Imports System.Globalization
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO.StringReader
Imports System.Web
Imports System.Net.WebRequestMethods
Imports Newtonsoft.Json
Imports System.Globalization.CultureInfo
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports Guna.UI.WinForms
Imports System.Runtime
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class customer_services
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend lets any code in the same assembly reach these grid columns, not just this form.
    ''' </summary>
    Friend WithEvents entry_date5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn32 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn34 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents item_no2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn35 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn36 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn37 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn38 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn39 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents complaints3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn40 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents status3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bill_status As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn44 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mobile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents new_customer_btn As Button
    Friend WithEvents Label26 As Label
    Friend WithEvents place_txt As TextBox
    Friend WithEvents Label25 As Label
    Friend WithEvents email_txt As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents Mobile_notxt As TextBox

    ''' <summary>
    ''' Field initializers run when the form is constructed, so each form instance gets its own
    ''' Class1 object before any handler runs.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' At class level, Dim is the same as Private, so these fields are visible only inside
    ''' customer_services.
    ''' </summary>
    Dim A As String
    Dim customer_name As String
    ''' <summary>
    ''' window_permit is the only Public field here, so code outside the class can set it before the
    ''' form is shown.
    ''' </summary>
    Public window_permit As String
    Dim reciept_ptrtxt As String
    ''' <summary>
    ''' Until these strings are assigned they are Nothing rather than empty, and code that reads
    ''' them must allow for that.
    ''' </summary>
    Private apikey As String
    Private message As String
    Private numbers As String
    Private strGet As String
    Private sendername As String
    Private url As String
    Dim msg1 As String
    Dim msg2 As String
    ''' <summary>
    ''' ITEM_No1 is an Integer and starts at 0, while the item and ticket numbers below are kept as
    ''' separate strings.
    ''' </summary>
    Private ITEM_No1 As Integer
    Private item_no_str As String
    Private access_item_no_str As String
    Private ticket_no_str As String
    Private DATE_number As String
    Private item_no_str1 As String
    Private customer_str As String
    Private advance_amt_str As String
    Private received_str As String
    Private pending_str As String
    ''' <summary>
    ''' Each status string is its own field and starts as Nothing.
    ''' </summary>
    Private progress_in_str As String
    Private cancelled_str As String
    Private failed_str As String
    Private completed_str As String
    Private delivered_str As String
    Private handover_str As String
    Private msg_str As String
    ''' <summary>
    ''' The user, company and branch identifiers are stored as strings, not numbers.
    ''' </summary>
    Private UserId As String
    Private UserName As String
    Private CompanyId As String
    Private BranchId As String
    Private language As String
End Class
