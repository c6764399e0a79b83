' Handles loading and closing for the inventory management form. On load, it copies session values
' from Class_sharedData into form fields, runs main_data, then shows the dashboard inside this
' form. Company and branch filter text comes from Class_db_selection, and the session fields are
' filled first if they are still empty. Closing asks for confirmation, and a confirmed close ends
' the whole program.
Imports MessagingToolkit.QRCode.Codec.Data.QRCodeData
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Management
Imports CrystalDecisions.ReportSource
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports MessagingToolkit.Barcode
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Web
Imports System.IO.Compression

Partial Public Class inventory_management
    Inherits System.Windows.Forms.Form

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property
    ''' <summary>
    ''' If CompanyId is still empty, for example when this is called before Load runs, the session
    ''' fields are filled before the filter is built.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    ''' <summary>
    ''' The ids are converted with CStr, so GetCompanyBranchFilter can use an empty CompanyId to
    ''' tell that this has not run yet.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = CStr(Class_sharedData.UserId)
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = CStr(Class_sharedData.company_id)
        BranchId = CStr(Class_sharedData.branch_id)
    End Sub
    ''' <summary>
    ''' End stops the entire application, not just this form.
    ''' </summary>
    Private Sub inventory_management_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub

    Private Sub inventory_management_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim closemsg As String
            ' A status label text of "AR" selects the Arabic prompt; any other value gives
            ' English.
            If ToolStripStatusLabel5.Text = "AR" Then
                closemsg = "هل أنت متأكد من أنك تريد الإغلاق؟"
            Else
                closemsg = "Are you sure you want to close?"
            End If

            If MessageBox.Show(closemsg, "Confirm Close", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                e.Cancel = False ' Proceed with form closing
            Else
                e.Cancel = True ' Stop form closing
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try

    End Sub
    Public Sub alert_panel_func()

    End Sub
    Private Sub themes()
        ClassThemeManager.StyleButton(product_m_btn, "primary")
        ClassThemeManager.StyleButton(category_m_btn, "warning")
        ClassThemeManager.StyleButton(supplier_m_btn, "info")
        ClassThemeManager.StyleButton(customerMasterBtn, "exit")
    End Sub
    Private Sub inventory_management_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The session fields are set before main_data and the dashboard run, and any exception
            ' from these steps is shown in a message box.
            InitializeSharedData()
            Call main_data()
            ShowDashboard()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Places the dashboard inside this form through DashBoard.ShowInParent.
    ''' </summary>
    Public Sub ShowDashboard()
        DashBoard.ShowInParent(Me)
    End Sub
End Class
