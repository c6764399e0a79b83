''' <summary>
''' Lets a user merge several account ledgers of the current company into one surviving ledger. On
''' load it copies session values from Class_sharedData, fills records_Gridview through datafetch
''' and styles the controls. The user picks the surviving ledger into originLedgerIdTxt with
''' orginSelectBtn and adds ledgers to be absorbed to selectedRecordGrid with selectbtn. Both of
''' these paths refuse to put the same ID on both sides. merge_btn then repoints the listed table
''' columns from each absorbed ID to the surviving ID and deletes the absorbed ledger row. The
''' shared obj holds one command, so each query step clears and refills its parameters before
''' running.
''' </summary>
Public Class ClientMergeForm
    ''' <summary>
    ''' Shared database helper. datafetch and merge_btn_Click both bind their parameters on obj.cmd
    ''' and run SQL through it, and fetched rows are read from obj.dt after gettable runs.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' Filled from Class_sharedData on Load. When language equals "AR", the queries, sort order,
    ''' headers and labels use the Arabic columns and text; any other value uses English.
    ''' </summary>
    Dim UserId, username, language As String
    Dim MainFormShared As Form
    Dim CompanyId As Integer
    Dim BranchId As String


    ''' <summary>
    ''' Returns Class_db_selection.DataSharing unchanged.
    ''' </summary>
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Passes the alias straight to Class_db_selection.GetCompanyBranchFilter and returns its text.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    ''' <summary>
    ''' Session values must be copied before datafetch runs, because the query reads CompanyId and
    ''' language.
    ''' </summary>
    Private Sub ClientMergeForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id

        datafetch()
        themes()
    End Sub

    Private Sub themes()
        ' Each button gets a named style role from ClassThemeManager, and both grids share the
        ' same grid style.
        ClassThemeManager.StyleGunaButton(merge_btn, "primary")
        ClassThemeManager.StyleGunaButton(clearBtn, "info")
        ClassThemeManager.StyleGunaButton(exit_btn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleGrid(selectedRecordGrid)
    End Sub

    ''' <summary>
    ''' Rebuilds the ledger list from scratch. It clears the grid, builds a company-scoped query and
    ''' adds optional filters from the radio buttons and the two search boxes. It then sorts by the
    ''' name column for the current language and copies each result row into the grid.
    ''' </summary>
    Public Sub datafetch()
        If records_Gridview.Rows.Count > 0 Then
            records_Gridview.Rows.Clear()
        End If

        ' Parameters left by an earlier fetch or merge would still sit on the shared command, so
        ' they are cleared before @company is bound.
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@company", CompanyId)
        Dim query As String
        ' Both query texts end with a space after @company, so the appended AND text stays
        ' separated from it.
        If language = "AR" Then
            query = "
            SELECT a.[Id], [ledger_name_ar] 
            FROM [account_ledger] A
            INNER JOIN account_group B ON A.parent_group = B.Id
            WHERE a.company=@company "
        Else
            query = "
            SELECT a.[Id], [ledger_name]
            FROM [account_ledger] A
            INNER JOIN account_group B ON A.parent_group = B.Id
            WHERE a.company=@company "
        End If

        ' Collected conditions are joined with AND and appended after the company condition. When
        ' no radio button is checked and both boxes are empty, every ledger of the company is
        ' listed.
        Dim whereClauses As New List(Of String)

        ' Each checked radio button adds its group-name condition and renames the name column
        ' header; if several were checked, their conditions would all be ANDed together.
        If customer_rad.Checked = True Then
            whereClauses.Add("account_group_name  = 'Sundry Debtors' ")
            If language = "AR" Then
                records_Gridview.Columns(1).HeaderText = "اسم العميل"
            Else
                records_Gridview.Columns(1).HeaderText = "Customer Name"
            End If
        End If

        If supplierRad.Checked = True Then
            whereClauses.Add("account_group_name  = 'Sundry Creditors' ")
            If language = "AR" Then
                records_Gridview.Columns(1).HeaderText = "اسم المورد"
            Else
                records_Gridview.Columns(1).HeaderText = "Supplier Name"
            End If
        End If

        If expensesRad.Checked = True Then
            ' The two expense groups are wrapped in parentheses so the OR stays inside one
            ' condition of the AND chain.
            whereClauses.Add("(account_group_name  = 'Indirect Expenses'  OR [account_group_name] = 'Direct Expenses') ")
            If language = "AR" Then
                records_Gridview.Columns(1).HeaderText = "اسم المصاريف"
            Else
                records_Gridview.Columns(1).HeaderText = "Expenses Name"
            End If
        End If

        If Not String.IsNullOrEmpty(fetchLedgerId.Text) Then
            ' No wildcards are added, so the typed text is the LIKE pattern itself: typing 12
            ' matches ID 12 but not 120.
            obj.cmd.Parameters.AddWithValue("@ledgerId", fetchLedgerId.Text)
            whereClauses.Add("a.id LIKE @ledgerId ")
        End If

        If Not String.IsNullOrEmpty(ledgerNameFetchTxt.Text) Then
            ' The name is wrapped in % on both sides, so typing ali matches any name containing
            ' ali. The column searched follows language.
            obj.cmd.Parameters.AddWithValue("@ledgerName", "%" & ledgerNameFetchTxt.Text & "%")
            If language = "AR" Then
                whereClauses.Add("a.ledger_name_ar LIKE @ledgerName ")
            Else
                whereClauses.Add("a.ledger_name LIKE @ledgerName ")
            End If
        End If


        If whereClauses.Count > 0 Then
            ' Example: with customers checked and ali typed in English, this appends " AND
            ' account_group_name  = 'Sundry Debtors'  AND a.ledger_name LIKE @ledgerName " before
            ' the ORDER BY.
            query &= " AND " & String.Join(" AND ", whereClauses)
        End If


        If language = "AR" Then
            query &= "ORDER BY ledger_name_ar ASC"
        Else
            query &= "ORDER BY ledger_name ASC"
        End If

        obj.gettable(query)

        If obj.dt.Rows.Count > 0 Then

            For i As Integer = 0 To obj.dt.Rows.Count - 1

                ' Only the first two result columns are copied, Id then the name for the current
                ' language.
                records_Gridview.Rows.Add(
                    obj.dt.Rows(i)(0).ToString,
                    obj.dt.Rows(i)(1).ToString
                    )
            Next
        Else

        End If

    End Sub


    ''' <summary>
    ''' Adds the highlighted ledger to the absorb list unless it is the ID already chosen as the
    ''' surviving ledger. Only the first selected row is used.
    ''' </summary>
    Private Sub selectbtn_Click(sender As Object, e As EventArgs) Handles selectbtn.Click
        If records_Gridview.SelectedRows.Count > 0 Then

            Dim selectedRow As DataGridViewRow = records_Gridview.SelectedRows(0)
            Dim recordIdValues As Object = selectedRow.Cells("recordId").Value
            Dim ledgerNameValues As Object = selectedRow.Cells("recordLedgerName").Value

            ' Both sides are trimmed before comparing, so an ID with stray spaces is still caught.
            If originLedgerIdTxt.Text.Trim = recordIdValues.ToString.Trim Then
                MsgBox("You cannot merge the ledger with itself.", vbExclamation)
            Else

                selectedRecordGrid.Rows.Add(recordIdValues, ledgerNameValues)
            End If
        Else
            MessageBox.Show("Please select a row first.")
        End If
    End Sub

    ''' <summary>
    ''' Removes only the first selected row from the absorb list.
    ''' </summary>
    Private Sub deselectbtn_Click(sender As Object, e As EventArgs) Handles deselectbtn.Click
        If selectedRecordGrid.SelectedRows.Count > 0 Then
            selectedRecordGrid.Rows.Remove(selectedRecordGrid.SelectedRows(0))

        Else
            MessageBox.Show("Please select a row first.")
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the button losing its check as well as for the one gaining it, so
    ''' switching type runs a reset handler twice. Each run empties both sides of the merge and
    ''' reloads the list with the filter of whichever button is now checked.
    ''' </summary>
    Private Sub customer_rad_CheckedChanged(sender As Object, e As EventArgs) Handles customer_rad.CheckedChanged
        If language = "AR" Then
            ledgerListLabel.Text = "قائمة العملاء"
            OriginalLedgerLabel.Text = "اسم العميل الجديد"
            selectedLedgerLabel.Text = "اسم العميل المحدد"

        Else
            ledgerListLabel.Text = "Customer List"
            OriginalLedgerLabel.Text = "New Customer Name"
            selectedLedgerLabel.Text = "Selected Customer Name"

        End If
        originLedgerIdTxt.Text = ""
        originLedgerNameTxt.Text = ""
        If selectedRecordGrid.Rows.Count > 0 Then
            selectedRecordGrid.Rows.Clear()
        End If
        datafetch()
    End Sub

    ''' <summary>
    ''' Same reset and reload as customer_rad_CheckedChanged, with supplier wording.
    ''' </summary>
    Private Sub supplierRad_CheckedChanged(sender As Object, e As EventArgs) Handles supplierRad.CheckedChanged
        If language = "AR" Then
            ledgerListLabel.Text = "قائمة الموردين"
            OriginalLedgerLabel.Text = "اسم المورد الجديد"
            selectedLedgerLabel.Text = "اسم المورد المحدد"

        Else
            ledgerListLabel.Text = "Supplier List"
            OriginalLedgerLabel.Text = "New Supplier Name"
            selectedLedgerLabel.Text = "Selected Supplier Name"

        End If
        originLedgerIdTxt.Text = ""
        originLedgerNameTxt.Text = ""
        If selectedRecordGrid.Rows.Count > 0 Then
            selectedRecordGrid.Rows.Clear()
        End If
        datafetch()
    End Sub

    ''' <summary>
    ''' Same reset and reload as customer_rad_CheckedChanged, with expense wording.
    ''' </summary>
    Private Sub expensesRad_CheckedChanged(sender As Object, e As EventArgs) Handles expensesRad.CheckedChanged
        If language = "AR" Then
            ledgerListLabel.Text = "قائمة النفقات"
            OriginalLedgerLabel.Text = "اسم المصاريف الجديدة"
            selectedLedgerLabel.Text = "اسم النفقات المحددة"

        Else
            ledgerListLabel.Text = "Expenses List"
            OriginalLedgerLabel.Text = "New Expenses Name"
            selectedLedgerLabel.Text = "Selected Expenses Name"

        End If
        originLedgerIdTxt.Text = ""
        originLedgerNameTxt.Text = ""
        If selectedRecordGrid.Rows.Count > 0 Then
            selectedRecordGrid.Rows.Clear()
        End If
        datafetch()
    End Sub

    ''' <summary>
    ''' Sets the highlighted ledger as the surviving ledger after checking it against every ID
    ''' already in the absorb list. The placeholder new row is skipped.
    ''' </summary>
    Private Sub orginSelectBtn_Click(sender As Object, e As EventArgs) Handles orginSelectBtn.Click
        If records_Gridview.SelectedRows.Count > 0 Then
            Dim selectedRow As DataGridViewRow = records_Gridview.SelectedRows(0)
            Dim recordIdValues As Object = selectedRow.Cells("recordId").Value
            Dim ledgerNameValues As Object = selectedRow.Cells("recordLedgerName").Value

            For Each row As DataGridViewRow In selectedRecordGrid.Rows
                If Not row.IsNewRow Then
                    ' The stored cell text is trimmed before it is compared with the highlighted
                    ' ID, matching the trimmed check in selectbtn_Click.
                    If row.Cells(0).Value IsNot Nothing AndAlso row.Cells(0).Value.ToString().Trim() = recordIdValues Then
                        MsgBox("You cannot merge the ledger with itself.", vbExclamation)
                        Exit Sub
                    End If
                End If
            Next
            originLedgerIdTxt.Text = recordIdValues
            originLedgerNameTxt.Text = ledgerNameValues
        Else
            MessageBox.Show("Please select a row first.")
        End If
    End Sub

    Private Sub orginDeselectBtn_Click(sender As Object, e As EventArgs) Handles orginDeselectBtn.Click
        originLedgerIdTxt.Text = ""
        originLedgerNameTxt.Text = ""
    End Sub

    Private Sub exit_btn_Click(sender As Object, e As EventArgs) Handles exit_btn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Empties both sides of the merge but leaves the ledger list and the search boxes as they are.
    ''' </summary>
    Private Sub clearBtn_Click(sender As Object, e As EventArgs) Handles clearBtn.Click
        originLedgerIdTxt.Text = ""
        originLedgerNameTxt.Text = ""
        If selectedRecordGrid.Rows.Count > 0 Then
            selectedRecordGrid.Rows.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Runs only when a surviving ID is set and the absorb list holds at least one real row. It
    ''' then asks for confirmation before changing any data.
    ''' </summary>
    Private Sub merge_btn_Click(sender As Object, e As EventArgs) Handles merge_btn.Click
        If String.IsNullOrWhiteSpace(originLedgerIdTxt.Text) Then
            MsgBox("Pls enter a valid Ledger ID")
        ElseIf selectedRecordGrid.Rows.Count - If(selectedRecordGrid.AllowUserToAddRows, 1, 0) < 1 Then
            MsgBox("Select Ledger name to Merge")
        Else
            Try
                If MsgBox(Class_MessageHelper.mergeMessage, vbOKCancel) = vbOK Then

                    ' RowCount includes the placeholder row. Its empty cell compares equal to ""
                    ' in Visual Basic string comparison, so that row is skipped.
                    For i As Integer = 0 To selectedRecordGrid.RowCount - 1
                        If selectedRecordGrid(0, i).Value <> "" Then
                            ' Parameters are rebuilt for each absorbed ledger, so @oldclientID
                            ' carries that row's ID for every statement below.
                            obj.cmd.Parameters.Clear()
                            obj.cmd.Parameters.AddWithValue("@ledger_company", CompanyId)
                            obj.cmd.Parameters.AddWithValue("@newLedgerID", originLedgerIdTxt.Text)
                            obj.cmd.Parameters.AddWithValue("@oldclientID", selectedRecordGrid(0, i).Value)

                            ' Document tables store the ledger in a client column. Each statement
                            ' repoints the absorbed ledger's rows within the company to the
                            ' surviving ID.
                            obj.execon("UPDATE [Sales_invoice] SET client = @newLedgerID WHERE client = @oldclientID and company=@ledger_company ")
                            obj.execon("UPDATE [Sales_Return] SET client = @newLedgerID WHERE client = @oldclientID and company=@ledger_company ")
                            obj.execon("UPDATE [Contract_invoice] SET client = @newLedgerID WHERE client = @oldclientID and company=@ledger_company ")
                            obj.execon("UPDATE [Delivery_Challan_invoice] SET client = @newLedgerID WHERE client = @oldclientID and company=@ledger_company ")
                            obj.execon("UPDATE [Quotation_invoice] SET client = @newLedgerID WHERE client = @oldclientID and company=@ledger_company ")
                            obj.execon("UPDATE [Sales_order_invoice] SET client = @newLedgerID WHERE client = @oldclientID and company=@ledger_company ")

                            obj.execon("UPDATE [Sales_invoice_pos] SET client = @newLedgerID WHERE client = @oldclientID and company=@ledger_company ")
                            obj.execon("UPDATE [Sales_return_pos] SET client = @newLedgerID WHERE client = @oldclientID and company=@ledger_company ")
                            obj.execon("UPDATE [order_Sales_invoice_pos] SET client = @newLedgerID WHERE client = @oldclientID and company=@ledger_company ")


                            obj.execon("UPDATE [Sales_invoice_temp] SET client = @newLedgerID WHERE client = @oldclientID and company=@ledger_company ")
                            obj.execon("UPDATE [holded_invoice] SET client = @newLedgerID WHERE client = @oldclientID and company=@ledger_company ")
                            obj.execon("UPDATE [Edited_Sales_invoice] SET client = @newLedgerID WHERE client = @oldclientID and company=@ledger_company ")
                            obj.execon("UPDATE [deleted_invoice] SET client = @newLedgerID WHERE client = @oldclientID and company=@ledger_company ")
                            obj.execon("UPDATE [damage_invoice] SET client = @newLedgerID WHERE client = @oldclientID and company=@ledger_company ")
                            obj.execon("UPDATE [opening_stock] SET client = @newLedgerID WHERE client = @oldclientID and company=@ledger_company ")

                            obj.execon("UPDATE [purchase_invoice] SET client = @newLedgerID WHERE client = @oldclientID and company=@ledger_company ")
                            obj.execon("UPDATE [purchase_order_invoice] SET client = @newLedgerID WHERE client = @oldclientID and company=@ledger_company ")
                            obj.execon("UPDATE [purchase_return] SET client = @newLedgerID WHERE client = @oldclientID and company=@ledger_company ")
                            ' This table's company column is company_id rather than company.
                            obj.execon("UPDATE [pihTable] SET client = @newLedgerID WHERE client = @oldclientID and company_id=@ledger_company ")


                            ' Voucher and journal tables can reference a ledger on either side, so
                            ' ledger_name and opposit_ledger_name are each repointed.
                            obj.execon("UPDATE [contra_voucher] SET ledger_name = @newLedgerID WHERE ledger_name = @oldclientID and company=@ledger_company ")
                            obj.execon("UPDATE [contra_voucher] SET opposit_ledger_name = @newLedgerID WHERE opposit_ledger_name = @oldclientID and company=@ledger_company ")
                            obj.execon("UPDATE [journal_voucher] SET ledger_name = @newLedgerID WHERE ledger_name = @oldclientID and company=@ledger_company ")
                            obj.execon("UPDATE [journal_voucher] SET opposit_ledger_name = @newLedgerID WHERE opposit_ledger_name = @oldclientID and company=@ledger_company ")
                            obj.execon("UPDATE [payments_voucher] SET ledger_name = @newLedgerID WHERE ledger_name = @oldclientID and company=@ledger_company ")
                            obj.execon("UPDATE [payments_voucher] SET opposit_ledger_name = @newLedgerID WHERE opposit_ledger_name = @oldclientID and company=@ledger_company ")
                            obj.execon("UPDATE [receipt_voucher] SET ledger_name = @newLedgerID WHERE ledger_name = @oldclientID and company=@ledger_company ")
                            obj.execon("UPDATE [receipt_voucher] SET opposit_ledger_name = @newLedgerID WHERE opposit_ledger_name = @oldclientID and company=@ledger_company ")
                            obj.execon("UPDATE [journal_entry] SET ledger_name = @newLedgerID WHERE ledger_name = @oldclientID and company=@ledger_company ")
                            obj.execon("UPDATE [journal_entry] SET opposit_ledger_name = @newLedgerID WHERE opposit_ledger_name = @oldclientID and company=@ledger_company ")


                            ' The absorbed ledger row is deleted only after every reference above
                            ' has been moved to the surviving ID.
                            obj.execon("delete [account_ledger] WHERE id = @oldclientID and company=@ledger_company ")
                        End If
                    Next


                    ' Once every absorbed ledger has been processed, the form is reset and the
                    ' list is refetched so the deleted ledgers disappear from it.
                    MessageBox.Show("Process Completed !!!")
                    originLedgerIdTxt.Clear()
                    originLedgerNameTxt.Clear()
                    selectedRecordGrid.Rows.Clear()
                    datafetch()
                End If
            Catch ex As Exception
                ' A failure in any SQL call ends the loop and shows the message. In that case the
                ' form is not reset and the list is not refetched.
                MessageBox.Show("An error occurred: " & ex.Message)
            End Try
        End If
    End Sub

    Private Sub fetchLedgerId_TextChanged(sender As Object, e As EventArgs) Handles fetchLedgerId.TextChanged

    End Sub

    ''' <summary>
    ''' Every key release reruns the full query with the current ID text.
    ''' </summary>
    Private Sub fetchLedgerId_KeyUp(sender As Object, e As KeyEventArgs) Handles fetchLedgerId.KeyUp
        datafetch()
    End Sub

    Private Sub ledgerNameFetchTxt_TextChanged(sender As Object, e As EventArgs) Handles ledgerNameFetchTxt.TextChanged

    End Sub

    ''' <summary>
    ''' Every key release reruns the full query with the current name text.
    ''' </summary>
    Private Sub ledgerNameFetchTxt_KeyUp(sender As Object, e As KeyEventArgs) Handles ledgerNameFetchTxt.KeyUp
        datafetch()
    End Sub
End Class
