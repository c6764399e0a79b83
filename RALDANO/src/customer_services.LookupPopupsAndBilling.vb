' Handles the customer lookup grid, the service-product search grid and the billing of a completed
' service item from the front desk report grid. Typing in accessories_comb fills find_product_grid
' through obj.gettable and obj.dt. Enter, Escape, Backspace or a double-click on a popup grid
' writes the choice back or hides the grid, then returns focus to the input. A double-click on a
' report row checks the item's status and any existing invoice. It then loads the ticket, item,
' customer and advance amount into shared form fields before calling insert_to_sales_invoice.
Partial Public Class customer_services
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView2_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView2.KeyDown

        Try

            If e.KeyCode = Keys.Enter Then
                obj.cmd.Parameters.Clear()
                ' The grid is only taken to hold customers when its first header is "Customer
                ' Name". Otherwise Enter only clears the parameters.
                If DataGridView2.Columns(0).HeaderText = "Customer Name" Then
                    client_combobox.Text = DataGridView2.CurrentRow.Cells(0).Value
                    Mobile_notxt.Text = DataGridView2.CurrentRow.Cells(1).Value
                    ' SuppressKeyPress keeps Enter from also moving the grid to the next row after
                    ' the selection is copied.
                    e.SuppressKeyPress = True
                    DataGridView2.Visible = False
                    Me.ActiveControl = client_combobox
                End If
            End If

            If e.KeyCode = Keys.Escape Then
                DataGridView2.Visible = False
                Mobile_notxt.Focus()
            End If
        Catch ex As Exception

            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub DataGridView2_KeyUp(sender As Object, e As KeyEventArgs) Handles DataGridView2.KeyUp
        ' Backspace on the popup hides it and returns focus to the mobile number box, so the user
        ' can keep editing there.
        If e.KeyCode = Keys.Back Then
            Mobile_notxt.Focus()
            DataGridView2.Visible = False
        End If
    End Sub

    Private Sub front_desk_rpt_grig_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles front_desk_rpt_grig.CellContentClick

    End Sub

    Private Sub front_desk_rpt_grig_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles front_desk_rpt_grig.MouseDoubleClick

        Try
            ' Column 11 must equal completed_str and column 12 must not be "Billed"; otherwise the
            ' not-completed message is shown. Because And is used, both cells are always read.
            If front_desk_rpt_grig.CurrentRow.Cells(11).Value = completed_str And front_desk_rpt_grig.CurrentRow.Cells(12).Value <> "Billed" Then

                ' Ticket (column 2) and item (column 3) are matched against [Sales_invoice].
                ' Single quotes are doubled so the values stay inside the SQL literals. A match
                ' means the item already has an invoice.
                obj.gettable("SELECT  invoice_no  ,[service_item_no] FROM [Sales_invoice]  WHERE  service_ticket_no ='" + Convert.ToString(front_desk_rpt_grig.CurrentRow.Cells(2).Value).Replace("'", "''") + "' and  service_item_no ='" + Convert.ToString(front_desk_rpt_grig.CurrentRow.Cells(3).Value).Replace("'", "''") + "'")

                If obj.dt.Rows.Count > 0 Then
                    If language = "AR" Then
                        MsgBox("هذا العنصر فاتورة بالفعل ، رقم الفاتورة :  " + obj.dt.Rows(0).Item(0).ToString, MsgBoxStyle.Critical)
                    Else
                        MsgBox("This Item Already Billed, Invoice No :  " + obj.dt.Rows(0).Item(0).ToString, MsgBoxStyle.Critical)

                    End If
                Else
                    ticket_no_str = front_desk_rpt_grig.CurrentRow.Cells(2).Value
                    item_no_str1 = front_desk_rpt_grig.CurrentRow.Cells(3).Value
                    ' Columns 2, 3 and 13 are stored in form fields before insert_to_sales_invoice
                    ' is called.
                    customer_str = front_desk_rpt_grig.CurrentRow.Cells(13).Value

                    ' Reads the remaining 'Service Advance' balance for the ticket. If no row
                    ' comes back, advance_amt_str keeps its earlier value.
                    obj.gettable("SELECT [balance] FROM [customer_advance_view] WHERE  trx_no ='" + If(ticket_no_str, "").Replace("'", "''") + "' and advance_mode='Service Advance' ")
                    If obj.dt.Rows.Count > 0 Then
                        ' A positive balance is kept as text; zero or a negative balance becomes
                        ' "0.00".
                        If obj.dt.Rows(0).Item(0).ToString > 0 Then
                            advance_amt_str = obj.dt.Rows(0).Item(0).ToString
                        Else
                            advance_amt_str = "0.00"
                        End If
                    End If
                    insert_to_sales_invoice()
                End If
            Else
                If language = "AR" Then
                    MsgBox("هذا العنصر لم يكتمل بعد")
                Else
                    MsgBox("This Item Still Not Completed")
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub accessories_comb_TextUpdate(sender As Object, e As EventArgs) Handles accessories_comb.TextUpdate
        Try
            ' Clearing the text hides the popup and drops its data, so stale results are not
            ' shown.
            If accessories_comb.Text = "" Then
                find_product_grid.Visible = False
                find_product_grid.DataSource = Nothing
            Else

                ' Distinct product names in the SERVICES category that contain the typed text,
                ' sorted A to Z. The N prefix keeps Arabic text intact in the pattern.
                obj.gettable("SELECT [product_name_EN] [Product Name]  FROM [Product_master] A inner join [Category_master] B on a.Category_code=b.code  where b.category_nameEN ='SERVICES'  and product_name_en like  N'%" + accessories_comb.Text.Replace("'", "''") + "%' group by product_name_EN order by product_name_EN asc ")

                If obj.dt.Rows.Count > 0 Then
                Else
                    ' Fallback when no SERVICES product matches: the same search, but in the
                    ' category whose code is '0'.
                    obj.gettable("SELECT [product_name_EN] [Product Name]  FROM [Product_master] A inner join [Category_master] B on a.Category_code=b.code  where b.code ='0'  and product_name_en like  N'%" + accessories_comb.Text.Replace("'", "''") + "%' group by product_name_EN order by product_name_EN asc ")

                End If
                ' The popup is placed at a fixed form position (17, 316) with a fixed size,
                ' whatever the control layout.
                Dim X As Integer = 17
                Dim Y As Integer = 316
                If obj.dt.Rows.Count > 0 Then
                    find_product_grid.Location = New Point(X, Y)
                    find_product_grid.Size = New Size(523, 144)
                    find_product_grid.BringToFront()
                    find_product_grid.Visible = True
                    find_product_grid.DataSource = obj.dt
                    With find_product_grid.Columns(0)
                        .Width = 250
                    End With
                Else
                    find_product_grid.Visible = False
                    find_product_grid.DataSource = Nothing

                End If
            End If
        Catch ex As Exception

            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub find_product_grid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles find_product_grid.CellContentClick

    End Sub

    Private Sub find_product_grid_KeyDown(sender As Object, e As KeyEventArgs) Handles find_product_grid.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Enter copies the highlighted product name into the combo and hides the popup.
                ' Escape only hides it and leaves the typed text.
                obj.cmd.Parameters.Clear()

                accessories_comb.Text = find_product_grid.CurrentRow.Cells(0).Value
                e.SuppressKeyPress = True
                find_product_grid.Visible = False
                accessories_comb.Focus()
            End If
            If e.KeyCode = Keys.Escape Then
                find_product_grid.Visible = False
            End If
        Catch ex As Exception

            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub find_product_grid_KeyUp(sender As Object, e As KeyEventArgs) Handles find_product_grid.KeyUp
        If e.KeyCode = Keys.Back Then
            accessories_comb.Focus()
            find_product_grid.Visible = False
        End If
    End Sub

    Private Sub find_product_grid_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles find_product_grid.MouseDoubleClick
        ' A double-click makes the same choice as Enter, using the current row.
        accessories_comb.Text = find_product_grid.CurrentRow.Cells(0).Value

        find_product_grid.Visible = False

        accessories_comb.Focus()
    End Sub

    Private Sub shutdown_btn_Click(sender As Object, e As EventArgs) Handles shutdown_btn.Click
        Me.Close()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    Private Sub client_combobox_GotFocus(sender As Object, e As EventArgs) Handles client_combobox.GotFocus

    End Sub

    Private Sub new_customer_btn_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub new_customer_btn_Click_1(sender As Object, e As EventArgs) Handles new_customer_btn.Click
        Dim customer As String
        customer = "Sundry Debtors"
        ' The ledger form opens with its group set to "Sundry Debtors" and the parent group
        ' locked. A new customer is therefore created under that group. ShowDialog blocks until
        ' the ledger form closes.
        accountLedgerForm.ledgerGroup_String = customer
        accountLedgerForm.parentGroupCombo.Enabled = False
        accountLedgerForm.Owner = Me
        accountLedgerForm.ShowDialog()
    End Sub


End Class
