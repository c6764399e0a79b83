' Lists the account ledgers for the current company and branch in a grid, with each ledger's
' parent group name, and opens accountLedgerForm to add or edit them. On load it copies session
' values from Class_sharedData, reads the "Ledger Account" permission, styles the controls and
' fetches the rows. Grid edit and delete buttons are gated by the stored permission string. A
' delete removes the account_ledger row and refetches the grid. Closing the form shows the main
' button panel again.
Imports Guna
Imports System.Text.RegularExpressions

Public Class accountLedgerreportForm
    ''' <summary>
    ''' Runs the queries; datafetch reads each result from obj.dt after calling gettable.
    ''' </summary>
    Dim obj As New Class1
    Dim buttonsClass As New Class_buttons
    Dim ClassDelete As New ClassDeleteRecords

    ''' <summary>
    ''' Holds the id of the row being deleted and is set only in the delete branch.
    ''' </summary>
    Dim self_id_number As String = ""
    ''' <summary>
    ''' Set once by LoadPermission and checked again on every grid click, so edit and delete rules
    ''' follow the value read at load time.
    ''' </summary>
    Dim userPermission As String = ""
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' The alias qualifies the filter's columns against the ledger table, for example "a" in
    ''' datafetch's joined queries.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias) ' Call the shared method
    End Function


    Private Sub new_btn_Click(sender As Object, e As EventArgs) Handles new_btn.Click
        formopen()
    End Sub


    ''' <summary>
    ''' An editor that is already open is closed and shown again rather than reused. MainFormShared
    ''' is set only in the Load handler, so this must not run before Load.
    ''' </summary>
    Private Sub formopen()
        If accountLedgerForm.Visible Then
            accountLedgerForm.Close()
        End If

        accountLedgerForm.Size = New Size(1000, 303)
        accountLedgerForm.MdiParent = MainFormShared
        accountLedgerForm.Show()
    End Sub

    Private Sub themes()
        ClassThemeManager.StyleGunaButton(new_btn, "primary")
        ClassThemeManager.StyleGunaButton(exit_btn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

    ''' <summary>
    ''' Deny and read disable the New button, while modify and full permission enable it. Any other
    ''' value leaves the button in its designer state.
    ''' </summary>
    Private Sub LoadPermission()
        Dim permissionClass As New ClassPermission()
        ' Apply permission restrictions
        userPermission = permissionClass.GetPermission("Ledger Account")
        Select Case userPermission
            Case "deny"
                new_btn.Enabled = False
   
            Case "read"
                new_btn.Enabled = False
  
            Case "modify"
                new_btn.Enabled = True
  
            Case "full permission"
                new_btn.Enabled = True
   
            Case Else
                ' Default behavior for unexpected values
                Exit Sub
        End Select
    End Sub

    Dim UserId As String
    Dim username As String
    Dim language As String
    Dim MainFormShared As Form
    Dim CompanyId As String
    Dim BranchId As String
    ''' <summary>
    ''' Session values are copied first because formopen depends on MainFormShared and the filter
    ''' depends on the shared company and branch.
    ''' </summary>
    Private Sub accountLedgerreportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id

        LoadPermission()
        themes()
        datafetch()
    End Sub


    ''' <summary>
    ''' Both branches select the same columns and differ only in labels; AR shows the Arabic group
    ''' name. The inner join drops any ledger whose parent_group matches no account_group row.
    ''' </summary>
    Public Sub datafetch()
        If Class_sharedData.Language = "AR" Then
            obj.gettable("
           SELECT a.[Id]
              ,a.[company]
              ,a.[branch]
              ,a.[ledger_name][اسم الدفتر (الإنجليزية)]
              ,a.[ledger_name_ar][اسم الدفتر (عربي)]
    
             
            ,[account_group_name_ar][اسم المجموعة]
      
      
              ,a.[recordType]
   
              ,a.[status]
          FROM [account_ledger] A
           INNER JOIN 
             [account_group] B 
             ON A.parent_group = B.ID 
            where " & GetCompanyBranchFilter("a"))
        Else
            obj.gettable("
                    SELECT a.[Id]
                  ,a.[company]
                  ,a.[branch]
                  ,a.[ledger_name][Ledger Name]
                  ,a.[ledger_name_ar][Ledger Name (Ar)]
                 ,[account_group_name][Group Name]
                  ,a.[recordType]
                   ,a.[status]
                  FROM [account_ledger] A
                   INNER JOIN 
                     [account_group] B 
                     ON A.parent_group = B.ID  

           where " & GetCompanyBranchFilter("a"))
        End If


        ' With rows, the grid is unbound and then rebound before the edit and delete button
        ' columns and hidden columns are applied. With zero rows the grid is just emptied.
        If obj.dt.Rows.Count > 0 Then
            records_Gridview.DataSource = Nothing
            records_Gridview.Refresh()
            records_Gridview.DataSource = obj.dt
            buttonsClass.add_buttons(records_Gridview)
            buttonsClass.HideColumns(records_Gridview)
        Else
            records_Gridview.DataSource = Nothing
        End If


    End Sub

    Private Sub findbtn_Click(sender As Object, e As EventArgs)
        datafetch()
    End Sub


    Private Sub exit_btn_Click(sender As Object, e As EventArgs) Handles exit_btn.Click
        Me.Close()
    End Sub

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick

        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            ' Check if the "Edit" button is clicked
            If records_Gridview.Columns(e.ColumnIndex).Name = "btn" Then
                ' Only modify and full permission may edit; deny, read or an unknown value gets
                ' the not-allowed message.
                If userPermission = "modify" Or userPermission = "full permission" Then
                    Try
                        ' Show the form
                        formopen()

                        ' Set the ID and fetch data
                        accountLedgerForm.id_number = CInt(records_Gridview.Rows(e.RowIndex).Cells("Id").Value)
                        ' Runs after id_number is set, so it loads the clicked ledger. A
                        ' non-numeric Id makes CInt throw, which the Catch reports.
                        accountLedgerForm.getData()
                    Catch ex As Exception
                        ' Display an error message if something goes wrong
                        MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                Else
                    MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage)
                End If
            ElseIf records_Gridview.Columns(e.ColumnIndex).Name = "delBtn" Then
                ' Delete needs exactly full permission, so modify users can edit but not delete.
                If userPermission <> "full permission" Then
                    MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage)
                    Exit Sub
                End If
                Try
                    ' If the Id conversion fails, control goes to the Catch and nothing is
                    ' deleted.
                    self_id_number = CInt(records_Gridview.Rows(e.RowIndex).Cells("Id").Value)

                    ' Call the delete method directly without confirmation
                    Dim tableName As String = "account_ledger"
                    ClassDelete.DelData(tableName, self_id_number)

                    ' Refresh the datagrid after deletion
                    datafetch()

                Catch ex As Exception
                    ' Display an error message if something goes wrong
                    MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub

    Private Sub accountLedgerreportForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Brings back the main button panel on ParentForm1_POS whenever this report closes.
        ParentForm1_POS.mainBtn_panel.Visible = True
    End Sub


End Class
