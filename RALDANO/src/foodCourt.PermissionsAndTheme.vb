' Copies session values from Class_sharedData into this form's fields and gets company/branch SQL
' filters from Class_db_selection. It disables the save, KOT and order recall buttons based on the
' "Sales Invoice" permission, and colours the form by Parent_Voucher. GetCompanyBranchFilter loads
' the shared data first if CompanyId is still empty. theme_color reads Parent_Voucher once, so it
' must run after that field is set.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports MessagingToolkit.QRCode.Codec
Imports MessagingToolkit.QRCode.Codec.Data
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlTypes

Partial Public Class foodCourt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Numeric ids are stored as strings through CStr, so later comparisons against these fields
    ''' are string comparisons.
    ''' </summary>
    Public Sub InitializeSharedData()
        CompanyId = CStr(Class_sharedData.company_id)
        BranchId = CStr(Class_sharedData.branch_id)
        UserId = CStr(Class_sharedData.UserId)
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        financial_Year = Class_sharedData.financialYear
    End Sub

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' An empty CompanyId counts as "not yet loaded", so the fields are filled lazily here; only
    ''' tableAlias is passed on to Class_db_selection.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    Private Sub LoadPermission()
        Dim ClassPermission As New ClassPermission
        userPermission = ClassPermission.GetPermission("Sales Invoice")
        ' Any value not listed leaves the buttons enabled and user_permission unchanged; "modify"
        ' also leaves user_permission unchanged.
        Select Case userPermission
            Case "deny", "read"
                savebtn.Enabled = False
                kot_btn.Enabled = False
                order_recall_btn.Enabled = False
                Exit Sub
            Case "modify"
                Exit Sub
            Case "full permission"
                user_permission = "full permission"
        End Select
    End Sub
    Private Sub theme_color()
        ' Sales Invoice gets dark blue, Credit Note gets teal, and every other voucher gets the
        ' light default palette.
        If Parent_Voucher = "Sales Invoice" Then
            formbackcolor = Color.FromArgb(226, 232, 240)
            backgrount_color = Color.FromArgb(30, 58, 138)
            font_color = Color.White
            grid_headercolor = Color.FromArgb(30, 58, 138)
            Grid_header_font_color = Color.White
        ElseIf Parent_Voucher = "Credit Note" Then
            formbackcolor = Color.FromArgb(226, 232, 240)
            backgrount_color = Color.FromArgb(0, 128, 128)
            font_color = Color.White
            grid_headercolor = Color.FromArgb(0, 128, 128)
            Grid_header_font_color = Color.White
        Else
            formbackcolor = Color.AliceBlue
            backgrount_color = Color.MediumTurquoise
            font_color = Color.Black
            grid_headercolor = Color.MediumTurquoise
            Grid_header_font_color = Color.Black
        End If

        ' Editing_Label gets only a back colour, not a fore colour.
        Me.BackColor = formbackcolor
        VoucherCaptionLabel.BackColor = grid_headercolor
        VoucherCaptionLabel.ForeColor = Grid_header_font_color
        Editing_Label.BackColor = grid_headercolor
        holdbtn.BackColor = backgrount_color
        recallbtn.BackColor = backgrount_color
        savebtn.BackColor = backgrount_color
        holdbtn.ForeColor = font_color
        recallbtn.ForeColor = font_color
        savebtn.ForeColor = font_color
    End Sub
End Class
