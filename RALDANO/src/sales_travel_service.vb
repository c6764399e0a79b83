' Declares the form's designer-managed controls, grid columns and radio buttons, together with
' form-level state: id strings, Arabic and English culture objects, printer settings, company and
' address details in both languages, and user session values, all held per form instance.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class sales_travel_service
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Passenger_name_txt As ComboBox
    Friend WithEvents Label49 As Label
    Friend WithEvents int_radio_btn As Guna.UI.WinForms.GunaRadioButton
    Friend WithEvents domestic_radio_btn As Guna.UI.WinForms.GunaRadioButton
    ''' <summary>
    ''' These columns define the layout of the form's grid, and WithEvents lets handlers attach to
    ''' their events with Handles clauses.
    ''' </summary>
    Friend WithEvents Airline As DataGridViewTextBoxColumn
    Friend WithEvents Passenger As DataGridViewTextBoxColumn
    Friend WithEvents Travelfrom As DataGridViewTextBoxColumn
    Friend WithEvents travelto As DataGridViewTextBoxColumn
    Friend WithEvents Ticket As DataGridViewTextBoxColumn
    Friend WithEvents Referance As DataGridViewTextBoxColumn
    Friend WithEvents Gross As DataGridViewTextBoxColumn
    Friend WithEvents Vat As DataGridViewTextBoxColumn
    Friend WithEvents Net As DataGridViewTextBoxColumn
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents service_amt_incl_tax_txt As TextBox
    Friend WithEvents incl_sale_price_check As CheckBox
    Friend WithEvents userlabel As Label
    Friend WithEvents total_net_amt As Label
    Friend WithEvents Panel1 As Panel

    ''' <summary>
    ''' A new Class1 instance is created for every instance of the form, so it is not shared between
    ''' open forms.
    ''' </summary>
    Dim obj As New Class1
    Dim customer_id As String
    Dim supplier_id As String
    Dim passenger_id As String

    ''' <summary>
    ''' Both cultures are public and built once per form instance, so other code can reach them
    ''' through a reference to the form.
    ''' </summary>
    Public ar_cultur As System.Globalization.CultureInfo = New Globalization.CultureInfo("ar-sa")
    Public en_cultur As System.Globalization.CultureInfo = New Globalization.CultureInfo("en-gb")
    Public Parent_Voucher As String

    Dim print_copy_str As String
    Dim billNo As String
    Dim pbQrCodeImg As New PictureBox

    Dim printer_type_str As String
    Dim printer_name As String
    Dim company_name_str As String, company_name_str_ar As String, company_name_str_en As String
    Dim vat_no_str As String
    Dim shop_type_EN As String: Dim shop_type_AR As String
    Dim place_EN As String: Dim place_AR As String
    Dim CR_No As String, lan_No As String, mobile_No As String
    Dim country_name_en As String: Dim country_name_ar As String
    Dim state_name_en As String: Dim state_name_ar As String: Dim cityName As String: Dim cityName_ar As String
    Dim streenName As String
    Dim licenseNo As String
    Dim logo As New PictureBox: Dim logo_type As String
    ''' <summary>
    ''' All five names are typed String, because VB applies the single As clause to every name in
    ''' the list.
    ''' </summary>
    Dim UserId, UserName, CompanyId, BranchId, language As String
    Dim MainFormShared As Form
End Class
