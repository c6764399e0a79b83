' Lists client ledger accounts whose account group name contains ParentGroup_String and that fall
' in the current company and branch filter, and lets the user narrow the list with the search
' boxes and the status combo. Every search runs datafetch, which builds a SQL string in Arabic or
' English form and runs it through obj. It then copies the result into clientDataGrid by column
' position. The edit and delete button columns are gated by the permission that LoadPermission
' stores. Double-click or Enter passes the chosen row to the form named by to_form. The caller
' sets ParentGroup_String, clientMode_String and to_form before the form loads.
Imports System.Web

Public Class ClientDetailForm

    ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property
    ''' <summary>
    ''' Fills the shared fields on first use when CompanyId is still empty, so the filter can be
    ''' built even before the Load handler has run. The optional alias is passed through unchanged,
    ''' for example "a" for the ledger table in datafetch, or nothing for the journal check.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function


    Dim obj As New Class1
    Private UserId As String
    Private username As String
    Private language As String
    Private MainFormShared As Form
    Private CompanyId As String
    Private BranchId As String
    ''' <summary>
    ''' Copies session values into fields. The language field is read here, so datafetch falls into
    ''' the English branch until this runs, because Nothing never equals "AR".
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub
    ''' <summary>
    ''' Builds the query in four stages: a base SELECT for the language, optional LIKE filters, an
    ''' ORDER BY, then the grid fill. Both SELECT forms return 15 columns in the same order, so the
    ''' positional copy below works for either language.
    ''' </summary>
    Sub datafetch()
        Dim query As String
        ' The Arabic form lists only rows with a non-empty ledger_name_ar and sorts by that
        ' column. The left joins keep clients with no state, city or vehicle, but a client with
        ' several vehicle_master rows appears once per vehicle. Single quotes in the group text
        ' are doubled so the value stays inside its N'...' literal.
        If language = "AR" Then
            query = "
            SELECT a.[Id] as [رقم], a.[company], a.[branch], 
               a.[ledger_name_ar] AS [اسم العميل], 
               a.[tax_no] AS [الرقم الضريبي], 
               a.[cr_no] AS [رقم السجل التجاري], 
               a.[license_no] AS [رقم الرخصة], 
               a.[Mob_no] AS [رقم الهاتف المحمول], 
	        
		        [stateName_ar] as [مقاطعة],
            
		        d.[cityName_ar] as [اسم المدينة],
               b.[account_group_name] AS [Group Name], 
               a.[recordType], a.[status] ,[vehicleNumber],[Istimara]  
        FROM [account_ledger] A
        INNER JOIN [account_group] B 
            ON A.parent_group = B.ID
	        left outer join [stateMaster]C on a.[state]=c.ID 
		        left outer join [cityMaster]D on a.[cityName]=D.ID 
		 left outer join [vehicle_master]E on a.id=e.client_id
            WHERE [ledger_name_ar] <> '' and  b.[account_group_name] LIKE N'%" & Replace(ParentGroup_String, "'", "''") & "%' and " & GetCompanyBranchFilter("a")
        Else
            query = "
                SELECT a.[Id], a.[company], a.[branch], 
       a.[ledger_name] AS [Client Name], 
       a.[tax_no] AS [Tax Number], 
       a.[cr_no] AS [CR Number], 
       a.[license_no] AS [License Number], 
       a.[Mob_no] AS [Mobile Number], 
        [stateName] AS [Province], 
      
          d.[cityName] as [City Name],
      
       b.[account_group_name] AS [Group Name], 
       a.[recordType], a.[status]  ,[vehicleNumber],[Istimara]  
FROM [account_ledger] A
INNER JOIN [account_group] B 
    ON A.parent_group = B.ID
    left outer join [stateMaster]C on a.[state]=c.ID 
        left outer join [cityMaster]D on a.[cityName]=D.ID 
		 left outer join [vehicle_master]E on a.id=e.client_id
            WHERE [ledger_name] <> '' and b.[account_group_name] LIKE N'%" & Replace(ParentGroup_String, "'", "''") & "%' and " & GetCompanyBranchFilter("a")
        End If
        ' The base WHERE already ends with the company and branch filter, so each extra condition
        ' is joined with AND. For example, the name "Al" with status "Active" appends " AND
        ' a.ledger_name LIKE N'%Al%' AND a.status =1".
        Dim conditions As New List(Of String)

        ' Build conditions
        If Not String.IsNullOrEmpty(idnumbertxt.Text) Then
            ' Id is matched as text with LIKE, so typing 1 also matches ids 10, 21 and 100.
            conditions.Add("a.id LIKE N'%" & Replace(idnumbertxt.Text, "'", "''") & "%'")
        End If
        If Not String.IsNullOrEmpty(clientnameTxt.Text) Then
            ' The name filter targets the same language column that the base query lists and sorts
            ' by.
            If language = "AR" Then
                conditions.Add("a.ledger_name_ar LIKE N'%" & Replace(clientnameTxt.Text, "'", "''") & "%'")
            Else
                conditions.Add("a.ledger_name LIKE N'%" & Replace(clientnameTxt.Text, "'", "''") & "%'")
            End If
        End If

        If Not String.IsNullOrEmpty(tax_no_txt.Text) Then
            conditions.Add("a.tax_no LIKE N'%" & Replace(tax_no_txt.Text, "'", "''") & "%'")
        End If

        If Not String.IsNullOrEmpty(cr_no_txt.Text) Then
            conditions.Add("a.cr_no LIKE N'%" & Replace(cr_no_txt.Text, "'", "''") & "%'")
        End If

        If Not String.IsNullOrEmpty(license_no_txt.Text) Then
            conditions.Add("a.license_no LIKE N'%" & Replace(license_no_txt.Text, "'", "''") & "%'")
        End If

        If Not String.IsNullOrEmpty(mobile_no_txt.Text) Then
            conditions.Add("a.Mob_no LIKE N'%" & Replace(mobile_no_txt.Text, "'", "''") & "%'")
        End If
        If Not String.IsNullOrEmpty(vehicleNumber_txt.Text) Then
            conditions.Add("vehicleNumber LIKE N'%" & Replace(vehicleNumber_txt.Text, "'", "''") & "%'")
        End If
        If Not String.IsNullOrEmpty(istimara_txt.Text) Then
            conditions.Add("Istimara LIKE N'%" & Replace(istimara_txt.Text, "'", "''") & "%'")
        End If
        ' Only the exact texts "Active" and "Inactive" add a status filter; any other text,
        ' including empty, lists both statuses.
        If statusCombo.Text = "Active" Then
            conditions.Add("a.status =1")
        ElseIf statusCombo.Text = "Inactive" Then
            conditions.Add("a.status =0")
        End If

        ' Combine query conditions if any
        If conditions.Count > 0 Then
            query += " AND " & String.Join(" AND ", conditions)
        End If

        ' Add ORDER BY clause
        If language = "AR" Then
            query += " ORDER BY a.[ledger_name_ar] ASC"
        Else
            query += " ORDER BY a.[ledger_name] ASC"
        End If

        ' Execute query and update DataGridView
        obj.gettable(query)
        ' Old rows are cleared before the fill, so an empty result leaves an empty grid even
        ' though the else branch only resets DataSource.
        clientDataGrid.Rows.Clear()
        clientDataGrid.Visible = True

        If obj.dt.Rows.Count > 0 Then
            ' Values are added by position, so the grid's first 15 columns must follow the SELECT
            ' order: index 3 is the client name and index 13 is the vehicle number, which
            ' fetchclientdatatovoucherForm reads.
            For i As Integer = 0 To obj.dt.Rows.Count - 1
                clientDataGrid.Rows.Add(
                obj.dt.Rows(i)(0).ToString(),
                obj.dt.Rows(i)(1).ToString(),
                obj.dt.Rows(i)(2).ToString(),
                obj.dt.Rows(i)(3).ToString(),
                obj.dt.Rows(i)(4).ToString(),
                obj.dt.Rows(i)(5).ToString(),
                obj.dt.Rows(i)(6).ToString(),
                obj.dt.Rows(i)(7).ToString(),
                obj.dt.Rows(i)(8).ToString(),
                obj.dt.Rows(i)(9).ToString(),
                obj.dt.Rows(i)(10).ToString(),
                obj.dt.Rows(i)(11).ToString(),
                obj.dt.Rows(i)(12).ToString(),
                obj.dt.Rows(i)(13).ToString(),
                obj.dt.Rows(i)(14).ToString()
            )
            Next
            ' Additional setting for specific shop type
            If Class_sharedData.Shoptype = "Workshop" Or Class_sharedData.Shoptype = "Spare Parts" Then
                ' The vehicle columns are only ever switched on here, never off, so in other shop
                ' types they keep whatever visibility the designer set.
                clientDataGrid.Columns("vehicleNumber").Visible = True
                clientDataGrid.Columns("Istimara").Visible = True
            End If

        Else
            ' Clear the DataGridView if no results are found
            clientDataGrid.DataSource = Nothing
        End If

    End Sub

    Private Sub searchbtn_Click(sender As Object, e As EventArgs) Handles searchbtn.Click
        datafetch()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    Private Sub newbtn_Click(sender As Object, e As EventArgs) Handles newbtn.Click
        ' Clears the ledger form's id before opening it; the edit path instead sets it to the
        ' row's Id before calling formopen.
        accountLedgerForm.id_number = ""

        formopen()
    End Sub
    Private Sub themes()


        ClassThemeManager.StyleGunaButton(newbtn, "primary")

        ClassThemeManager.StyleGunaButton(searchbtn, "info")
        ClassThemeManager.StyleGunaButton(exitbtn, "exit")
        ClassThemeManager.StyleGrid(clientDataGrid)
        ClassThemeManager.StyleForm(Me, Headerlabel)

    End Sub
    Private userPermission As String = ""

    ''' <summary>
    ''' Reads the permission for "Ledger Account" into userPermission, which the grid click handler
    ''' also checks. "deny" and "read" disable New, "modify" and "full permission" enable it, and
    ''' any other value leaves the button as it was.
    ''' </summary>
    Private Sub LoadPermission()
        Dim permissionManager As New ClassPermission()
        userPermission = permissionManager.GetPermission("Ledger Account")

        Select Case userPermission
            Case "deny", "read"
                newbtn.Enabled = False

            Case "modify"


                newbtn.Enabled = True

            Case "full permission"

                newbtn.Enabled = True

            Case Else
        End Select
    End Sub
    ''' <summary>
    ''' The order matters: shared data must be loaded before datafetch so language and the company
    ''' filter are set. Permission is loaded after the first fetch, so userPermission stays "" until
    ''' then.
    ''' </summary>
    Private Sub ClientDetailForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        themes()

        If Class_sharedData.Shoptype = "Workshop" Or Class_sharedData.Shoptype = "Spare Parts" Then

            vehicle_panel.Visible = True
        End If
        InitializeSharedData()
        Parent_Voucher = Class_sharedData.ParentVoucher
        Headerlabel.Text = clientMode_String
        ' statusCombo is set to "Active" before the first fetch, so the first list shows active
        ' clients only. Only the texts "Active" and "Inactive" add a status filter.
        statusCombo.Text = "Active"
        datafetch()
        LoadPermission()
        Me.ActiveControl = clientnameTxt
    End Sub
    ''' <summary>
    ''' Holds the id of the row being deleted, used in the journal check and in the delete call.
    ''' </summary>
    Private self_id_number As String = ""
    ''' <summary>
    ''' Caller-set group text, matched with LIKE against account_group_name and also handed to the
    ''' ledger form as its group.
    ''' </summary>
    Public ParentGroup_String As String
    Public clientMode_String As String
    Private Parent_Voucher As String
    Dim buttonsClass As New Class_buttons
    Dim ClassDelete As New ClassDeleteRecords()
    ''' <summary>
    ''' Passes the group to the ledger form and locks its group combo, so records created or edited
    ''' from here keep this group. The form is shown modally with this form as Owner.
    ''' </summary>
    Private Sub formopen()


        accountLedgerForm.ledgerGroup_String = ParentGroup_String

        accountLedgerForm.parentGroupCombo.Enabled = False
        accountLedgerForm.Owner = Me
        accountLedgerForm.ShowDialog()
    End Sub

    Public to_form As String
    ''' <summary>
    ''' Picks the target by to_form: "Foodcourt", "fromPOS", "PetrolFuelSale", "PetrolFuelPurchase",
    ''' or the voucher form for any other value. Each branch reloads the target's client list first,
    ''' so a client added here can be found, then sets its combo text to the name in cell 3.
    ''' </summary>
    Private Sub fetchclientdatatovoucherForm()


        If to_form = "Foodcourt" Then
            foodCourt.clientData()
            foodCourt.client_combobox.Text = clientDataGrid.CurrentRow.Cells(3).Value.ToString
            Me.Close()
        ElseIf to_form = "fromPOS" Then
            sales_invoice_POS.clientData()
            sales_invoice_POS.client_combobox.Text = clientDataGrid.CurrentRow.Cells(3).Value.ToString
            ' Copies cell 13 with ToString, which requires a non-null value there, unlike the
            ' guarded read in the PetrolFuelSale branch.
            sales_invoice_POS.VehicleNumber_txt.Text = clientDataGrid.CurrentRow.Cells(13).Value.ToString
            Me.Close()
        ElseIf to_form = "PetrolFuelSale" Then
            ' The petrol targets are reached through Owner rather than a form name; if Owner is
            ' not of the expected type, nothing is copied but this form still closes.
            Dim fuelSaleForm = TryCast(Me.Owner, PetrolStation_FuelSaleForm)
            If fuelSaleForm IsNot Nothing Then
                ' Reload clients combo first
                fuelSaleForm.LoadClientsCombo()
                ' Then set the selected text
                fuelSaleForm.clientCombo.Text = clientDataGrid.CurrentRow.Cells(3).Value.ToString

                ' Set vehicle number if available
                ' Vehicle number column is at index 13 like in fromPOS
                If clientDataGrid.CurrentRow.Cells.Count > 13 AndAlso clientDataGrid.CurrentRow.Cells(13).Value IsNot Nothing Then
                    fuelSaleForm.VehicleNo_txt.Text = clientDataGrid.CurrentRow.Cells(13).Value.ToString
                End If

            End If
            Me.Close()
        ElseIf to_form = "PetrolFuelPurchase" Then
            Dim fuelPurchaseForm = TryCast(Me.Owner, PetrolStation_FuelPurchaseForm)
            If fuelPurchaseForm IsNot Nothing Then
                ' Reload suppliers combo first
                fuelPurchaseForm.LoadSuppliersCombo()
                ' Then set the selected text
                fuelPurchaseForm.supplierCombo.Text = clientDataGrid.CurrentRow.Cells(3).Value.ToString

            End If
            Me.Close()
        Else
            voucherForm.clientData()
            voucherForm.client_combobox.Text = clientDataGrid.CurrentRow.Cells(3).Value.ToString
            voucherForm.VehicleNumber_txt.Text = clientDataGrid.CurrentRow.Cells(13).Value.ToString
            Me.Close()
            ' Runs after Close, on the voucher form, once this dialog is dismissed.
            voucherForm.grid_focus_from_client_details_form()
        End If

    End Sub

    Private Sub clientnameTxt_TextChanged(sender As Object, e As EventArgs) Handles clientnameTxt.TextChanged

    End Sub

    ''' <summary>
    ''' Every key release reruns the full query, including keys that do not change the text.
    ''' </summary>
    Private Sub clientnameTxt_KeyUp(sender As Object, e As KeyEventArgs) Handles clientnameTxt.KeyUp
        datafetch()
    End Sub

    Private Sub tax_no_txt_TextChanged(sender As Object, e As EventArgs) Handles tax_no_txt.TextChanged

    End Sub

    Private Sub tax_no_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles tax_no_txt.KeyUp
        datafetch()
    End Sub

    Private Sub cr_no_txt_TextChanged(sender As Object, e As EventArgs) Handles cr_no_txt.TextChanged

    End Sub

    Private Sub cr_no_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles cr_no_txt.KeyUp
        datafetch()
    End Sub

    Private Sub license_no_txt_TextChanged(sender As Object, e As EventArgs) Handles license_no_txt.TextChanged

    End Sub

    Private Sub license_no_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles license_no_txt.KeyUp
        datafetch()

    End Sub

    Private Sub mobile_no_txt_TextChanged(sender As Object, e As EventArgs) Handles mobile_no_txt.TextChanged

    End Sub

    Private Sub mobile_no_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles mobile_no_txt.KeyUp
        datafetch()
    End Sub

    Private Sub clientnameTxt_KeyDown(sender As Object, e As KeyEventArgs) Handles clientnameTxt.KeyDown
        ' Down moves focus from a search box to the grid, so the user can pick a row with the
        ' keyboard and press Enter.
        If e.KeyCode = Keys.Down Then
            clientDataGrid.Focus()
        End If
    End Sub

    Private Sub tax_no_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles tax_no_txt.KeyDown
        If e.KeyCode = Keys.Down Then
            clientDataGrid.Focus()
        End If
    End Sub

    Private Sub cr_no_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles cr_no_txt.KeyDown
        If e.KeyCode = Keys.Down Then
            clientDataGrid.Focus()
        End If
    End Sub

    Private Sub license_no_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles license_no_txt.KeyDown
        If e.KeyCode = Keys.Down Then
            clientDataGrid.Focus()
        End If
    End Sub

    Private Sub mobile_no_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles mobile_no_txt.KeyDown
        If e.KeyCode = Keys.Down Then
            clientDataGrid.Focus()
        End If
    End Sub

    Private Sub idnumbertxt_TextChanged(sender As Object, e As EventArgs) Handles idnumbertxt.TextChanged

    End Sub

    Private Sub idnumbertxt_KeyUp(sender As Object, e As KeyEventArgs) Handles idnumbertxt.KeyUp
        datafetch()
    End Sub

    Private Sub clientDataGrid_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs)

    End Sub

    Private Sub vehicleNumber_txt_TextChanged(sender As Object, e As EventArgs) Handles vehicleNumber_txt.TextChanged

    End Sub

    Private Sub vehicleNumber_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles vehicleNumber_txt.KeyUp
        datafetch()
    End Sub

    ''' <summary>
    ''' Handles clicks on the edit ("btn") and delete ("delBtn") button columns; header clicks give
    ''' a negative index and are ignored.
    ''' </summary>
    Private Sub clientDataGrid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles clientDataGrid.CellContentClick
        ' Ensure the click was on a valid row and column
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            ' Edit button column
            If clientDataGrid.Columns(e.ColumnIndex).Name = "btn" Then

                ' Edit needs "modify" or "full permission". The Id is converted with CInt and then
                ' back to text, so a non-numeric Id throws and is reported by the catch.
                If userPermission = "modify" Or userPermission = "full permission" Then
                    Try
                        ' Get the selected client id
                        accountLedgerForm.id_number = CStr(CInt(clientDataGrid.Rows(e.RowIndex).Cells("Id").Value))
                        ' Load the ledger form data and open it
                        accountLedgerForm.country_state_list()
                        ' country_state_list runs before getData, so the ledger form's location
                        ' lists are filled before the record is loaded into it.
                        accountLedgerForm.getData()
                        formopen()
                    Catch ex As Exception
                        ' Handle any unexpected error during type conversion or data fetching
                        MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                Else
                    MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage)
                End If


                ' Delete button column
            ElseIf clientDataGrid.Columns(e.ColumnIndex).Name = "delBtn" Then
                ' Delete needs "full permission". The record is kept if any journal_entry row in
                ' the current company and branch has its ledger_name equal to this id.
                If userPermission = "full permission" Then
                    Try
                        ' Get the selected client id
                        self_id_number = CStr(CInt(clientDataGrid.Rows(e.RowIndex).Cells("Id").Value))
                        ' Check if the client is used in journal_entry
                        Dim checkProductQuery As String = "SELECT [ledger_name] FROM [journal_entry] WHERE ledger_name='" & self_id_number & "' and " & GetCompanyBranchFilter()
                        ' This call replaces obj.dt, the table datafetch used; the grid is not
                        ' affected because its rows were copied out.
                        obj.gettable(checkProductQuery)
                        If obj.dt.Rows.Count > 0 Then
                            If language = "AR" Then
                                MessageBox.Show("لا يمكن حذف هذا العميل", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show("Cannot Delete this Client.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If

                            Exit Sub

                        End If
                        ' Now delete the record
                        Dim tableName As String = "account_ledger"
                        ' Refetches after deleting, so the removed row leaves the grid and the
                        ' current filters still apply.
                        ClassDelete.DelData(tableName, self_id_number)

                        ' Refresh the data grid view
                        datafetch()
                    Catch ex As Exception
                        ' Handle any unexpected error during type conversion or data fetching
                        MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    End Try
                Else
                    MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage)
                    Exit Sub
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Selects the row unless the click is on a header or on the last two columns, which are taken
    ''' to be the edit and delete buttons.
    ''' </summary>
    Private Sub clientDataGrid_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles clientDataGrid.CellDoubleClick
        Try
            ' Ensure the click was on a valid row and column
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return

            ' Ignore the edit and delete button columns
            If e.ColumnIndex >= clientDataGrid.Columns.Count - 2 Then Return

            ' Check if CurrentRow is not nothing before accessing cell values
            If clientDataGrid.CurrentRow Is Nothing Then Return

            fetchclientdatatovoucherForm()


        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub clientDataGrid_KeyDown(sender As Object, e As KeyEventArgs) Handles clientDataGrid.KeyDown
        Try
            ' Ensure a row is selected
            If clientDataGrid.CurrentRow Is Nothing Then Return


            ' Enter picks the current row as double-click does. Escape hides the grid, and the
            ' next datafetch makes it visible again.
            Select Case e.KeyCode
                Case Keys.Enter
                    fetchclientdatatovoucherForm()

                    e.SuppressKeyPress = True ' Prevent key sound
                Case Keys.Escape
                    ' The next search makes the grid visible again.
                    clientDataGrid.Visible = False
                    e.SuppressKeyPress = True ' Prevent key sound
                    e.Handled = True
            End Select

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub
End Class
