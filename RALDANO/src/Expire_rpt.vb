Imports System.Globalization
Public Class Expire_rpt
    Dim ar_cultur As New CultureInfo("ar-sa")
    Dim en_cultur As New CultureInfo("en-gb")

#Region "Data Sharing Properties"
    Private UserId As String
    Private UserName As String
    Private language As String
    Private MainFormShared As Form
    Private CompanyId As String
    Private BranchId As String

    ' Property to get DataSharing from Class_db_selection
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ' Function to get company_id branch_id filter condition
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Initialize shared data if not already done
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If

        ' Use the function from Class_db_selection
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
#End Region

#Region "Data Sharing"
    Private Sub InitializeSharedData()
        ' Load shared data from Class_sharedData
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub
#End Region

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        InitializeSharedData()
    End Sub

    ''' <summary>
    ''' Shared data is read again on load so it matches Class_sharedData when the form is shown.
    ''' </summary>
    Private Sub Expire_rpt_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Initialize shared data when form loads
        InitializeSharedData()
    End Sub

    Sub reportshow()
        Try
            ' Initialize shared data if not already done
            If String.IsNullOrEmpty(CompanyId) Then
                InitializeSharedData()
            End If

            Dim cryRpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument


            If language = "AR" Or inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                cryRpt.Load(Application.StartupPath & "\reports\Expire_rpt.rpt")
            Else
                cryRpt.Load(Application.StartupPath & "\reports\Expire_rpt.rpt")
            End If

            ' Apply report login credentials
            ClassCrystalReport.ApplyReportLogon(cryRpt)
            ' Clearing the source first makes the viewer drop any report from an earlier preview
            ' before the new one is attached.
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1, cryRpt)
            report.CrystalReportViewer1.ReportSource = cryRpt
            report.CrystalReportViewer1.Visible = True
            report.CrystalReportViewer1.RefreshReport()
            report.Show()
        Catch ex As Exception
            ' Any failure here, such as a missing .rpt file or a logon error, ends up in this one
            ' message box.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub Priviewbtn_Click(sender As Object, e As EventArgs) Handles Priviewbtn.Click
        ' Initialize shared data if not already done
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If

        Dim sqlfromdate As String
        Dim sqltodate As String
        sqlfromdate = ClassFormControls.FormatDisplayDate(fromdate.Value)
        sqltodate = ClassFormControls.FormatDisplayDate(todate.Value)

        ' Formula filtering by expiry date range
        Dim formula As String
        ' Both ends are inclusive. If the from date is later than the to date, no rows match. The
        ' date strings must be in a form Crystal's DateValue can parse.
        formula = " {purchase_transaction.exp_date} >= DateValue('" & sqlfromdate & "') and " &
                 "{purchase_transaction.exp_date} <= DateValue('" & sqltodate & "')"


        ' The filter lives on the shared viewer, not on the report document, so it must be set
        ' before reportshow attaches and refreshes the report.
        report.CrystalReportViewer1.SelectionFormula = formula
        reportshow()
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
