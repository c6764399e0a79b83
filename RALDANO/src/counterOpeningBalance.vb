' Declares part of a Windows Form: the designer-required component container and its disposal,
' grid column fields, and string fields for the user, company and branch, a Hijri date, and
' print-header text such as names, VAT, CR and address parts. Disposal releases the container
' first, then always hands off to the base form.
Imports Guna.UI.WinForms
Imports System.Drawing.Printing
Imports System.Globalization
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Newtonsoft.Json
Imports Npgsql
Imports System.Windows.Forms.AxHost
Imports MessagingToolkit.QRCode.Codec
Imports System.Web
Imports System.Management
Imports System.Drawing.Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class counterOpeningBalance
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the container throws.
        Try
            ' The container is disposed only on an explicit Dispose (disposing True) and only if
            ' it was ever created.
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
    ''' WithEvents lets Handles clauses attach to these column objects' events.
    ''' </summary>
    Friend WithEvents totalBankSales As DataGridViewTextBoxColumn
    Friend WithEvents totalonlinesales As DataGridViewTextBoxColumn
    Friend WithEvents totalCreditSales As DataGridViewTextBoxColumn
    Friend WithEvents totalSales As DataGridViewTextBoxColumn
    Friend WithEvents totalcashSalesReturn As DataGridViewTextBoxColumn
    Friend WithEvents Total As DataGridViewTextBoxColumn
    Friend WithEvents Defference As DataGridViewTextBoxColumn
    Friend WithEvents editbtn As DataGridViewImageColumn
    Friend WithEvents Printbtn As DataGridViewImageColumn

    Dim obj As Object
    Dim reciept_ptr_str As String

    ''' <summary>
    ''' These identity fields stay as text, so any numeric use needs parsing first.
    ''' </summary>
    Dim UserId As String
    Dim UserName As String
    Dim CompanyId As String
    Dim BranchId As String
    Dim language As String

    Dim hijri_date As String

    'print variables
    ''' <summary>
    ''' Every name in this list is a String, because the single As clause applies to all of them.
    ''' </summary>
    Dim company_name_str, company_name_str_ar, company_name_str_en, vat_no_str As String
    Dim shop_type_EN, shop_type_AR As String
    Dim CR_No, lan_No, mobile_No As String
    Dim country_name_en, country_name_ar, state_name_en, state_name_ar, cityName, cityName_ar, district, district_ar As String
    Dim streenName, streenName_ar, ad_streenName, ad_streenName_ar, licenseNo As String
End Class
