' Declares a Windows Forms window for entering fuel sales. Its fields hold the on-screen controls
' (combo boxes, text boxes, labels, buttons, a Guna grid and fuel-type panels) and the form's
' working state: session identity, tax percentages, computed amounts, the chosen fuel type and
' voucher numbering. The constructor builds the controls through InitializeComponent. Dispose
' releases the component container before the base form is disposed.
Imports Guna.UI2.WinForms
Imports System.ComponentModel
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PetrolStation_FuelSaleForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure MyBase.Dispose still runs if disposing the component container
        ' throws, so the form's window handle is still released.
        Try
            ' When disposing is False the call comes from finalization, and other managed objects
            ' must not be touched. components is Nothing when no designer component was ever added
            ' to it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Headerlabel As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblVoucherNo As Label
    Friend WithEvents voucherNotxt As TextBox
    Friend WithEvents lblDate As Label
    Friend WithEvents saleDatePicker As DateTimePicker
    Friend WithEvents lblNozzle As Label
    Friend WithEvents nozzleCombo As ComboBox
    Friend WithEvents lblClient As Label
    Friend WithEvents clientCombo As ComboBox
    Friend WithEvents lblPump As Label
    Friend WithEvents pumpCombo As ComboBox
    Friend WithEvents lblQty As Label
    Friend WithEvents qtytxt As TextBox
    Friend WithEvents lblNetAmt As Label
    Friend WithEvents netAmttxt As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents savebtn As Button
    Friend WithEvents clearbtn As Button
    Friend WithEvents exitbtn As Button
    Friend WithEvents records_Gridview As Guna.UI.WinForms.GunaDataGridView
    Friend WithEvents edit As Button
    Friend WithEvents backbtn As Button
    Friend WithEvents forwardbtn As Button
    Friend WithEvents VoucherSerachPanel As Panel
    Friend WithEvents invalid_number_labl As Label
    Friend WithEvents Okbtnpanel As Button
    Friend WithEvents Exitpanel As Button
    Friend WithEvents Label18 As Label
    Friend WithEvents Edittxt As TextBox
    Friend WithEvents total_lbl As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents ltr_lbl As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents vat_lbl As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents amt_lbl As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents oil_type_lbl As Label
    Friend WithEvents unitPricetxt As Label
    Friend WithEvents FuelTypePanel As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents VehicleNo_txt As TextBox
    Friend WithEvents clientSearchbtn As Button
    Friend WithEvents new_customer_btn As Button
    Friend WithEvents Printcheck As CheckBox

    ' ===== Connection instances =====
    Dim obj As Object
    ''' <summary>
    ''' Created as a field initializer, so this runs when the form is constructed, before
    ''' InitializeComponent in the constructor.
    ''' </summary>
    Dim obj_sqlExpress As New Class1
    Dim obj_postgres As New Class_postgresqlConnection

    ' ===== Session =====
    Private UserId As String
    Private UserName As String  'user name 
    Private language As String

    ' ===== Related for menu =====
    Private MainFormShared As Form   'Mainmenu form
    Private CompanyId As String
    Private BranchId As String


    '  ' creating instance for buttons  class
    Dim buttonsClass As New Class_buttons
    Private journalentry As New ClassPetrolStationJournalEntries

    ''' <summary>
    ''' WithEvents lets Handles clauses in the class receive this document's printing events. The
    ''' document is created together with the form.
    ''' </summary>
    Private WithEvents FuelReceiptPrintDoc As New System.Drawing.Printing.PrintDocument

    Private printVoucherNo As String = ""
    ''' <summary>
    ''' Starts at 0 until it is assigned.
    ''' </summary>
    Dim currentId As Integer = 0

    Dim userPermission As String = "" ' usercontrol 

    ''' <summary>
    ''' These Boolean flags start False and are form-level, so a value set in one event handler is
    ''' still seen by later handler calls on the same form.
    ''' </summary>
    Private isLoadingCombos As Boolean = False

    '  tax status variables
    Private vatPct As Decimal = 0
    Private sgstPct As Decimal = 0
    Private igstPct As Decimal = 0
    Private cessPct As Decimal = 0
    Private currentSubTotal As Decimal = 0      'unit price with tax many number like 293.8
    Private currentGrossAmt As Decimal = 0      ' total qty * subtot
    Private currentUnitPriceWithoutTax As Decimal = 0  ' exclude tax per unt in database

    Private isUpdatingAmounts As Boolean = False

    ' for Maintain fuel type selection
    Private selectedFuelTypeId As Integer = 0
    Private dtFuelTypes As DataTable
    Private fuelTypeFlowPanel As FlowLayoutPanel
    ''' <summary>
    ''' Long, starting at 1.
    ''' </summary>
    Private nextVoucherNumber As Long = 1
    Private INV_ABR As String = ""

    Private voucherTypeId As String = ""

    Private isSaving As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run first, because it creates every control that the WithEvents
    ''' fields refer to.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
