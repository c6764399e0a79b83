' Declares a Windows Forms dialog for a purchase voucher: its input controls, its database helper
' objects, its tax rates and its voucher-numbering state. The constructor only builds the controls
' through InitializeComponent. Dispose releases the designer's component container before the base
' form cleans up. All fields start at neutral defaults (zero, empty or False) until other code
' assigns them.
Imports System.Data.SqlClient
Imports Guna.UI.WinForms
Imports Npgsql
Imports NpgsqlTypes
Imports MessagingToolkit.QRCode.Codec
Imports MessagingToolkit.QRCode.Codec.Data

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PetrolStation_FuelPurchaseForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach event handlers to these controls, and Friend makes
    ''' them reachable from other code in the same assembly.
    ''' </summary>
    Friend WithEvents Headerlabel As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblVoucherNo As Label
    Friend WithEvents voucherNotxt As TextBox
    Friend WithEvents lblDate As Label
    Friend WithEvents purchaseDatePicker As DateTimePicker
    Friend WithEvents lblSupplier As Label
    Friend WithEvents supplierCombo As ComboBox
    Friend WithEvents lblTank As Label
    Friend WithEvents tankCombo As ComboBox
    Friend WithEvents lblSupplierInv As Label
    Friend WithEvents supplierInvtxt As TextBox
    Friend WithEvents lblDeliveryNote As Label
    Friend WithEvents deliveryNotetxt As TextBox
    Friend WithEvents lblVehicleNo As Label
    Friend WithEvents vehicleNotxt As TextBox
    Friend WithEvents lblDriverName As Label
    Friend WithEvents driverNametxt As TextBox
    Friend WithEvents lblQty As Label
    Friend WithEvents qtytxt As TextBox
    Friend WithEvents lblUnitCost As Label
    Friend WithEvents unitCosttxt As TextBox
    Friend WithEvents VoucherSerachPanel As Panel
    Friend WithEvents invalid_number_labl As Label
    Friend WithEvents Okbtnpanel As Button
    Friend WithEvents Exitpanel As Button
    Friend WithEvents Label18 As Label
    Friend WithEvents Edittxt As TextBox
    Friend WithEvents edit As Button
    Friend WithEvents backbtn As Button
    Friend WithEvents forwardbtn As Button
    Friend WithEvents supplierSearchbtn As Button
    Friend WithEvents new_supplier_btn As Button

    ' ── Class-level declarations ──────────────────────────────────
    Dim obj As Object
    ''' <summary>
    ''' Field initializers run after the base Form constructor and before InitializeComponent, so
    ''' both helper objects exist by the time the controls are built.
    ''' </summary>
    Dim obj_sqlExpress As Class1 = New Class1
    Dim obj_postgres As New Class_postgresqlConnection

    Dim UserId As String
    Dim UserName As String
    Dim language As String
    Dim MainFormShared As Form
    Dim CompanyId As String
    Dim BranchId As String

    Dim buttonsClass As New Class_buttons
    Private journalentry As New ClassPetrolStationJournalEntries
    Private currentId As Integer = 0
    Private userPermission As String = ""

    Private isLoadingCombos As Boolean = False
    ' ── GST / Tax rates ──
    Private vatPct As Decimal = 0D ' VAT %
    ''' <summary>
    ''' The rates start at 0D, so any amount multiplied by them stays zero until they are assigned.
    ''' </summary>
    Private sgstPct As Decimal = 0D ' SGST %
    Private igstPct As Decimal = 0D ' IGST %
    Private cessPct As Decimal = 0D ' Cess %

    ' ── Voucher / Invoice ──
    Private nextVoucherNumber As Long = 1
    Private INV_ABR As String = ""                 ' voucher prefix
    Private voucherTypeId As String = ""

    Private isSaving As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure MyBase.Dispose still runs even if disposing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose (disposing True), not from the
            ' finalizer path, where managed objects may already have been finalized.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
