' Handles barcode-driven item entry on the voucher form. Key events on the barcode box look up an
' item id in product_master_quick_search and load its details, and Enter on the batch grid
' (DataGridView3) merges the chosen batch into the main item grid (DataGridView1). Text starting
' with "." is read as a quantity for the selected row, with a stock check on some voucher types.
' barcode_number must be set before get_Item_Id runs, and getProductDetails follows it, reading
' the shared product_itemId.
Partial Public Class voucherForm
    Inherits System.Windows.Forms.Form

    ' Declare objects for the class that needs to be accessible throughout the class

#Region "Main Data grid Enter Key navigation for enabling barcode scan entered item Highlight or update  "
    ''' <summary>
    ''' On Enter, the selected batch row (cell 0 barcode, cell 1 batch number, cell 2 expiry) is
    ''' compared with every row of the main grid.
    ''' </summary>
    Private Sub DataGridView3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView3.KeyDown
        If e.KeyCode = Keys.Enter Then

            Dim rowExists As Boolean = False
            For Each row As DataGridViewRow In DataGridView1.Rows
                ' A row with the same barcode and batch gains one unit, and its amount and VAT are
                ' recomputed. Example: qty 2 becomes 3, price 10 and discount 1 give amount
                ' 29.000, and vat_cgst_rate 5 gives VAT 1.450.
                If row.Cells("barcode").Value = DataGridView3.CurrentRow.Cells(0).Value And row.Cells("Batch_No").Value = DataGridView3.CurrentRow.Cells(1).Value Then
                    rowExists = True
                    row.Cells("qty").Value = Val(row.Cells("qty").Value) + 1
                    calc = row.Cells("qty").Value * row.Cells("price").Value
                    calc = calc - row.Cells("discount").Value
                    row.Cells("amount").Value = Format(Val(calc), "0.000")
                    vat = Val(row.Cells("amount").Value) * Val(row.Cells("vat_cgst_rate").Value) / 100
                    row.Cells("vat_cgst_amount").Value = Format(Val(vat), "0.000")
                    Panel4.Visible = False
                    DataGridView1.Focus()
                    ' After the increment, the main grid's current row is removed and focus is
                    ' pushed down one row.
                    DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
                    SendKeys.Send("{down}")

                ElseIf row.Cells("barcode").Value = DataGridView3.CurrentRow.Cells(0).Value And row.Cells("Batch_No").Value = "" Then

                    ' A row with the barcode but an empty Batch_No keeps its quantity and takes
                    ' the batch number and expiry from the selected batch row.
                    rowExists = True
                    row.Cells("Expiry_Date").Value = DataGridView3.CurrentRow.Cells(2).Value
                    row.Cells("Batch_No").Value = DataGridView3.CurrentRow.Cells(1).Value
                    Panel4.Visible = False
                    DataGridView1.Focus()
                    SendKeys.Send("{down}")
                End If
            Next

            If DataGridView1.Rows.Count > 0 AndAlso rowExists Then
            Else
            End If
        End If
    End Sub
#End Region

#Region "History Button clicking to open transaction history startup"
    Private Sub history_btn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles history_btn.Click
        Try
            ' The history window is closed first, then given the current voucher type and
            ' MainFormShared as MDI parent before it is shown again.
            Transaction_history.Close()
            Transaction_history.Parent_Voucher = Parent_Voucher
            Transaction_history.MdiParent = MainFormShared
            Transaction_history.Show()
        Catch ex As Exception
            ' Any failure here is reported in a message box titled as a connection error.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
#End Region

#Region "Barcode Text box keyDown for returing input to Data grid when we press up ro down arrow key"
    Private Sub barcode_txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles barcode_txt.KeyDown

        ' Either arrow key hands focus back to the main grid.
        If e.KeyCode = Keys.Down Then
            DataGridView1.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            DataGridView1.Focus()
        End If

    End Sub
#End Region

#Region "Barcode Text box keyPress for Get item Details such as Rate,vat,QTY etc based on barcode key press event"
    Private Sub barcode_txt_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles barcode_txt.KeyPress

        Try
            ' The shared command's parameters are cleared on every key press, before any lookup
            ' runs.
            obj.cmd.Parameters.Clear()

            If Asc(e.KeyChar) = 13 Then

                ' When EnterKeySound is "Yes" the Enter key is left unhandled, otherwise it is
                ' marked handled.
                If Class_column_visibility.EnterKeySound = "Yes" Then
                    ' Do nothing
                Else
                    e.Handled = True
                End If

                ' In "FullTextBox" mode an empty box jumps to the description field. Otherwise the
                ' item is looked up, and focus goes to quantity if an item id was found, else to
                ' description.
                If productSearchBy = "FullTextBox" Then
                    If barcode_txt.Text = "" Then
                        descrtxt.Text = ""
                        descrtxt.Focus()
                        Exit Sub
                    Else
                        barcode_number = barcode_txt.Text
                        get_Item_Id()
                        getProductDetails()
                        If product_itemId <> "" Then
                            qtytxt.Focus()
                        Else
                            descrtxt.Focus()
                            Exit Sub
                        End If
                    End If
                Else
                    If barcode_txt.Text = "" Then
                        Exit Sub
                    Else

                        Dim result As String
                        Dim number As Integer
                        Dim first As Char

                        result = barcode_txt.Text
                        ' A leading "." marks a quantity entry. For example ".5" sets targetQty to
                        ' 5 for the row selected in the main grid, and non-numeric text after the
                        ' dot makes CInt throw into the catch below.
                        first = result.Substring(0, 1)

                        If first = "." Then
                            number = CInt(result.Remove(0, 1))
                            targetQty = number
                            ' With stock keeping on, Sales Invoice, Debit Note and Damage vouchers
                            ' add the line only if Balancestock_func accepts the selected row's
                            ' barcode, quantity and itemId. Other vouchers add it directly.
                            If stock_keeping = "Yes" AndAlso ((Parent_Voucher = "Sales Invoice" OrElse Parent_Voucher = "Debit Note") OrElse Parent_Voucher = "Damage") Then
                                Dim proceed As Boolean = False
                                ' Empty cells become empty strings, and SelectedRows(0) needs a
                                ' selected row; without one the exception is caught below.
                                Dim rowBarcode As String = If(DataGridView1.SelectedRows(0).Cells("Barcode").Value IsNot Nothing, DataGridView1.SelectedRows(0).Cells("Barcode").Value.ToString, "")
                                Dim rowItemid As String = If(DataGridView1.SelectedRows(0).Cells("itemId").Value IsNot Nothing, DataGridView1.SelectedRows(0).Cells("itemId").Value.ToString, "")
                                stockBarcode = rowBarcode
                                proceed = Balancestock_func(stockBarcode, Val(number), rowItemid)
                                If proceed = True Then
                                    add_btn_func()
                                    netamount()
                                End If
                            Else
                                add_btn_func()
                                netamount()
                            End If

                            ' The box is cleared after a quantity entry whether or not the line
                            ' was added.
                            barcode_txt.Text = ""

                        Else
                            ' Any other text is treated as a barcode and looked up.
                            barcode_number = barcode_txt.Text
                            get_Item_Id()
                            getProductDetails()

                        End If

                    End If
                End If

            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
#End Region

#Region "'Retrieve Itemid Based on Barcode Input"
    ''' <summary>
    ''' Queries by barcode and company/branch filter, narrowed by an existing product_itemId or else
    ''' by the unit in umcombo. If that finds nothing, it retries with barcode and filter only.
    ''' product_itemId ends as the first match's id, or empty when nothing matches.
    ''' </summary>
    Private Sub get_Item_Id()

        Dim str As String

        ' Both branches build the same lookups; this one brackets names and sends the unit as an
        ' N'' Unicode literal.
        If default_Db_server = selected_Db_server Then

            str = "SELECT  [itemId]    FROM [product_master_quick_search]  where barcode =  '" & Replace(barcode_number, "'", "''") & "' and  " & GetCompanyBranchFilter("") & " "

            ' A previously found item id takes precedence over the unit filter, and single quotes
            ' are doubled in every value.
            If product_itemId IsNot Nothing AndAlso product_itemId <> "" Then
                str += " and itemId = '" & Replace(product_itemId, "'", "''") & "' "
            ElseIf umcombo.Text <> "" Then
                str += " and unit = N'" & Replace(umcombo.Text, "'", "''") & "' "
            End If

            obj.gettable(str)

            If obj.dt.Rows.Count > 0 Then
                ' When several rows match, the first one returned is used.
                product_itemId = obj.dt.Rows(0)("itemId").ToString()
            Else
                obj.gettable("SELECT [itemId] FROM [product_master_quick_search] where barcode = '" & Replace(barcode_number, "'", "''") & "' and " & GetCompanyBranchFilter(""))
                If obj.dt.Rows.Count > 0 Then
                    product_itemId = obj.dt.Rows(0)("itemId").ToString()
                Else
                    product_itemId = ""
                End If
            End If

        Else
            ' The other server gets the same query written without brackets or the Unicode prefix
            ' on the unit.
            str = "SELECT itemId FROM product_master_quick_search WHERE barcode = '" & barcode_number.Replace("'", "''") & "' and " & GetCompanyBranchFilter("") & " "

            If product_itemId IsNot Nothing AndAlso product_itemId <> "" Then
                str += " and itemId = '" & Replace(product_itemId, "'", "''") & "' "
            ElseIf umcombo.Text <> "" Then
                str += " and unit = '" & umcombo.Text.Replace("'", "''") & "' "
            End If

            obj.gettable(str)

            If obj.dt.Rows.Count > 0 Then
                product_itemId = obj.dt.Rows(0)("itemId").ToString()
            Else
                obj.gettable("SELECT itemId FROM product_master_quick_search WHERE barcode = '" & barcode_number.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                If obj.dt.Rows.Count > 0 Then
                    product_itemId = obj.dt.Rows(0)("itemId").ToString()
                Else
                    product_itemId = ""
                End If
            End If
        End If

    End Sub

#End Region

End Class
