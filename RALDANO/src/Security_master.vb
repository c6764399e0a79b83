' A form for viewing and changing the permission level that each screen has for a chosen group,
' stored in the security_master table. On load it copies user, company and branch values from
' Class_sharedData and picks the SQL Server helper when the selected server equals the default,
' otherwise the PostgreSQL helper. It then applies theme styling and enables controls from the
' current user's own permission for this screen. Choosing a group fills the grid with one row per
' screen and four level checkboxes, and ticking a level clears the other three. Saving writes each
' row's ticked level back with parameterised UPDATEs limited by the company/branch filter, using
' the same obj that the reads use.
Imports System.Data.SqlClient
Public Class Security_master
    Public ReadOnly Property DataSharing() As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    'Helper function to get Company/Branch filter for queries
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

#Region "Variables"
    ''' <summary>
    ''' Late-bound holder for whichever database helper is chosen. Both helpers are used through
    ''' cmd, gettable, dt and execon.
    ''' </summary>
    Dim obj
    Dim obj_sqlExpress As New Class1
    Dim obj_postgres As New Class_postgresqlConnection
    ''' <summary>
    ''' Filled by LoadPermission and compared against lower-case level names.
    ''' </summary>
    Dim userPermission As String = ""

    ' Shared variables from Class_sharedData
    Private UserId As String
    Private UserName As String
    Private language As String
    Private MainFormShared As Form
    Private CompanyId As String
    Private BranchId As String
#End Region


    Public Sub New()
        InitializeComponent()
        InitializeSharedData()
    End Sub

    ''' <summary>
    ''' Called from the constructor, from Load, and from GetCompanyBranchFilter when CompanyId is
    ''' empty, so the cached values can be refreshed after construction.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    Private Sub GROUP_NAME_SelectedValueChanged(sender As Object, e As EventArgs) Handles GROUP_NAME.SelectedValueChanged
        ' Load normally sets obj already. This check only covers a selection change that fires
        ' before Load.
        If obj Is Nothing Then
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj = obj_sqlExpress
            Else
                obj = obj_postgres
            End If
        End If

        ' Clears parameters that a previous save left on obj.cmd. The select below passes its
        ' group name by concatenation, not as a parameter.
        obj.cmd.Parameters.Clear()
        Me.records_Gridview.Rows.Clear()

        'getting the data to gridview
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            ' Single quotes in the group name are doubled, so a name like O'Neil becomes O''Neil
            ' inside the literal. The N prefix makes the literal Unicode on SQL Server.
            obj.gettable("SELECT [screen_name], [permision] FROM [security_master] WHERE group_name = N'" & Me.GROUP_NAME.Text.Replace("'", "''") & "' AND " & GetCompanyBranchFilter() & " ORDER BY screen_name ASC")
        Else
            obj.gettable("SELECT screen_name, permision FROM public.security_master WHERE group_name = '" & Me.GROUP_NAME.Text.Replace("'", "''") & "' AND " & GetCompanyBranchFilter() & " ORDER BY screen_name ASC")
        End If


        If obj.dt.Rows.Count > 0 Then
            For i = 0 To obj.dt.Rows.Count - 1
                ' Each level flag is an exact, case-sensitive match on the stored text. A stored
                ' "Read" gives the row {screen, False, True, False, False}, and an unrecognised
                ' value leaves all four unticked. The flags are declared as String, so the Boolean
                ' is stored as the text "True" or "False".
                Dim Deny As String
                If obj.dt.Rows(i)(1).ToString = "Deny" Then
                    Deny = True
                Else
                    Deny = False
                End If

                Dim Read As String
                If obj.dt.Rows(i)(1).ToString = "Read" Then
                    Read = True
                Else
                    Read = False
                End If

                Dim Modify As String
                If obj.dt.Rows(i)(1).ToString = "Modify" Then
                    Modify = True
                Else
                    Modify = False
                End If

                Dim Full_Permission As String
                If obj.dt.Rows(i)(1).ToString = "Full Permission" Then
                    Full_Permission = True
                Else
                    Full_Permission = False
                End If

                Me.records_Gridview.Rows.Add(New Object() {obj.dt.Rows(i)(0).ToString, Deny, Read, Modify, Full_Permission})
                ' Indexing by i matches the row just added only because the grid was cleared
                ' before this loop.
                Me.records_Gridview.Rows(i).Height = 40
            Next
            Me.records_Gridview.AllowUserToDeleteRows = False
        Else
        End If
    End Sub

    Private Sub records_Gridview_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellEndEdit

    End Sub

    ''' <summary>
    ''' Column 0 holds the screen name and columns 1 to 4 hold Deny, Read, Modify and Full
    ''' Permission. Clicking an unticked level ticks it and clears the other three. Clicking a level
    ''' that is already ticked changes nothing here.
    ''' </summary>
    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        With records_Gridview
            If e.ColumnIndex = 1 Then
                If .CurrentRow.Cells(1).Value = False Then
                    .CurrentRow.Cells(1).Value = True
                    .CurrentRow.Cells(2).Value = False
                    .CurrentRow.Cells(3).Value = False
                    .CurrentRow.Cells(4).Value = False
                End If
            ElseIf e.ColumnIndex = 2 Then

                If .CurrentRow.Cells(2).Value = False Then
                    .CurrentRow.Cells(1).Value = False
                    .CurrentRow.Cells(2).Value = True
                    .CurrentRow.Cells(3).Value = False
                    .CurrentRow.Cells(4).Value = False

                End If
            ElseIf e.ColumnIndex = 3 Then
                If .CurrentRow.Cells(3).Value = False Then
                    .CurrentRow.Cells(1).Value = False
                    .CurrentRow.Cells(2).Value = False
                    .CurrentRow.Cells(3).Value = True
                    .CurrentRow.Cells(4).Value = False
                End If

            ElseIf e.ColumnIndex = 4 Then
                If .CurrentRow.Cells(4).Value = False Then
                    .CurrentRow.Cells(1).Value = False
                    .CurrentRow.Cells(2).Value = False
                    .CurrentRow.Cells(3).Value = False
                    .CurrentRow.Cells(4).Value = True
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' Repeats the Deny clearing on a mouse click: when the current cell is in the Deny column and
    ''' is ticked, the other three levels are cleared.
    ''' </summary>
    Private Sub records_Gridview_MouseClick(sender As Object, e As MouseEventArgs) Handles records_Gridview.MouseClick
        If records_Gridview.CurrentCell IsNot Nothing AndAlso records_Gridview.CurrentCell.ColumnIndex = 1 Then
            If Me.records_Gridview.CurrentRow.Cells(1).Value = True Then
                Me.records_Gridview.CurrentRow.Cells(2).Value = False
                Me.records_Gridview.CurrentRow.Cells(3).Value = False
                Me.records_Gridview.CurrentRow.Cells(4).Value = False
            Else


            End If
        Else

        End If
    End Sub
    Private Sub save()
        If obj Is Nothing Then
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj = obj_sqlExpress
            Else
                obj = obj_postgres
            End If
        End If

        Dim i As Integer
        ' Each row's parameters are added fresh, so they are cleared at the start of every pass.
        ' The first ticked column, checked in the order Deny, Read, Modify, Full Permission,
        ' decides the status.
        For i = 0 To records_Gridview.RowCount - 1 Step +1
            obj.cmd.Parameters.Clear()
            If Me.records_Gridview.Rows(i).Cells(1).Value = True Then
                obj.cmd.Parameters.AddWithValue("@status", "Deny")
            ElseIf Me.records_Gridview.Rows(i).Cells(2).Value = True Then
                obj.cmd.Parameters.AddWithValue("@status", "Read")
            ElseIf Me.records_Gridview.Rows(i).Cells(3).Value = True Then
                obj.cmd.Parameters.AddWithValue("@status", "Modify")
            ElseIf Me.records_Gridview.Rows(i).Cells(4).Value = True Then
                obj.cmd.Parameters.AddWithValue("@status", "Full Permission")
            Else
                ' A row with no level ticked keeps its stored value.
                Continue For
            End If

            ' A row with no screen name is sent as an empty string rather than Nothing.
            Dim screenName As String = records_Gridview(0, i).Value
            obj.cmd.Parameters.AddWithValue("@screen_name", If(screenName, ""))
            obj.cmd.Parameters.AddWithValue("@group_name", Me.GROUP_NAME.Text)
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' This only updates rows that already exist for this screen, group, company and
                ' branch. A pair that has no stored row is not inserted.
                obj.execon("UPDATE [security_master] SET permision = @status WHERE screen_name = @screen_name AND group_name = @group_name AND " & GetCompanyBranchFilter())
            Else
                obj.execon("UPDATE public.security_master SET permision = @status WHERE screen_name = @screen_name AND group_name = @group_name AND " & GetCompanyBranchFilter())
            End If
        Next
    End Sub
    Private Sub EXITBTN_Click(sender As Object, e As EventArgs) Handles EXITBTN.Click
        Me.Close()
    End Sub

    Private Sub themes()
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(EXITBTN, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

    ''' <summary>
    ''' Permission names are matched in lower case. Any other value, including an empty one, leaves
    ''' savebtn and GROUP_NAME in their designer state. For example, "modify" allows saving the
    ''' current group but locks choosing another group.
    ''' </summary>
    Private Sub LoadPermission()
    
    Dim objPermission As New ClassPermission()
    userPermission = objPermission.GetPermission("Security Master")

    Select Case userPermission
        Case "deny"
            Me.savebtn.Enabled = False
            Me.GROUP_NAME.Enabled = False
        Case "read"
            Me.savebtn.Enabled = False
            Me.GROUP_NAME.Enabled = False
        Case "modify"
            Me.savebtn.Enabled = True
            Me.GROUP_NAME.Enabled = False
        Case "full permission"
            Me.savebtn.Enabled = True
            Me.GROUP_NAME.Enabled = True
    End Select

    End Sub
    
    ''' <summary>
    ''' The shared values are refreshed here too, since they may have changed after the constructor
    ''' ran. obj is set before LoadPermission, so a group change fired later always has a helper.
    ''' </summary>
    Private Sub Security_master_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Refresh shared variables on form load
        InitializeSharedData()

        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj = obj_sqlExpress
        Else
            obj = obj_postgres
        End If


        themes()
        LoadPermission()

    End Sub

    Private Sub GROUP_NAME_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GROUP_NAME.SelectedIndexChanged

    End Sub

    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            ' save runs only when the user confirms with OK. Any exception it raises is caught
            ' here and shown with its source and message.
            If MsgBox(inventory_management.save_msg, vbOKCancel) = vbOK Then

                Call save()
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try

    End Sub
End Class
