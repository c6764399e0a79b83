''' <summary>
''' Records stock transfers: items are found by barcode or name, entered with quantity, price and
''' VAT into DataGridView1, and saved as one stock_transfer_invoice header plus a
''' stock_transfer_transaction line per row. Label20's visibility is the mode flag: edit, backbtn
''' and forwardbtn show it after loading a stored transfer, clear hides it, and save1 then either
''' rewrites that transfer or takes the next number from invoice_no_master. Nearly all database work
''' shares the obj field's command, so methods clear and re-add parameters before their queries.
''' Grid totals follow the VAT mode loaded into vat_status, and transfer_button copies the grid into
''' purchase and product tables.
''' </summary>
Public Class Stock_transfer
    Dim obj As New Class1
    Dim transferNo As String
    ''' <summary>
    ''' itmamt and vat hold the last line amount and its VAT, written by the quantity and price
    ''' TextChanged handlers. Only the text boxes they are formatted into are read elsewhere.
    ''' </summary>
    Dim itmamt As Double ''ITEM AMOUNT
    Dim vat As Double ''VAT AMT
    Dim save_msg As String
    Dim update_msg As String
    Dim delete_msg As String
    Dim invalid_msg As String
    ''' <summary>
    ''' purch_no, warehouse_name and CODE are set only by transfer_button_Click: the next purchase
    ''' number, the fixed warehouse value "1", and the code given to a new product master row.
    ''' </summary>
    Dim purch_no As Integer
    Dim warehouse_name As String
    Dim CODE As Integer
    'Language Connection
    Dim ArabicInput As InputLanguage
    ''' <summary>
    ''' ArabicInput and EnglishInput are filled by language() each time a layout switch runs, so
    ''' they hold a layout only after languageAR or languageEN has been called.
    ''' </summary>
    Dim EnglishInput As InputLanguage
    ''MY MSGBOX MSG IN ENGLISH/ARABIC
    Private Sub questions()
        ' Loads the save, update and delete prompts from Class_MessageHelper into the fields.
        ' invalid_msg is picked by the " AR" marker on the main form's status bar, which is the
        ' same test the whole form uses to choose Arabic or English queries and messages.
        save_msg = RALDANO.Class_MessageHelper.SaveMessage
        update_msg = RALDANO.Class_MessageHelper.updateMessage
        delete_msg = RALDANO.Class_MessageHelper.DeleteMessage
        If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
            invalid_msg = "رقم النقل "
        Else
            invalid_msg = "Invalid Transfer No.   !!"

        End If
    End Sub

    ''''''''''''''''''''LANGUAGE CONNECT
    Private Sub lang_selection()
        ' The leading space in " AR" is part of the compared value, so any other status text,
        ' including "AR" without the space, selects English.
        If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
            languageAR()
        Else
            languageEN()
        End If
    End Sub
    ''' <summary>
    ''' Switches the keyboard to the Arabic layout found by language(). If no Arabic layout is
    ''' installed, language() leaves the current one in place and this assignment changes nothing.
    ''' Errors are shown in a message box rather than thrown.
    ''' </summary>
    Sub languageAR()
        Try
            language()
            InputLanguage.CurrentInputLanguage = ArabicInput
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' English counterpart of languageAR, with the same fallback to the current layout when no
    ''' English layout is installed.
    ''' </summary>
    Sub languageEN()
        Try
            language()
            InputLanguage.CurrentInputLanguage = EnglishInput

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the last installed layout whose name contains "Arabic", and likewise
    ''' for "English". If none match, both stay the current input language.
    ''' </summary>
    Private Sub language()
        'arabic  
        ArabicInput = InputLanguage.CurrentInputLanguage
        EnglishInput = InputLanguage.CurrentInputLanguage
        Dim inputLangs = InputLanguage.InstalledInputLanguages.Count
        ' Because of the single-line If with Else If, a layout whose name contains "Arabic" is
        ' never also tested for "English". When several layouts match, the later one in the list
        ' wins.
        For i As Integer = 0 To inputLangs - 1
            If InputLanguage.InstalledInputLanguages(i).LayoutName.Contains("Arabic") Then ArabicInput = InputLanguage.InstalledInputLanguages(i) Else If InputLanguage.InstalledInputLanguages(i).LayoutName.Contains("English") Then EnglishInput = InputLanguage.InstalledInputLanguages(i)
        Next
    End Sub

    '''''''''''''''shortcut keys
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Keys are caught here before the focused control sees them. F8 saves only while savebtn
        ' is enabled, so the permission check at load also blocks the shortcut. F5 starts a fresh
        ' transfer. F6 and Escape return True with no action, which stops them reaching any
        ' control; every other key goes on to the base handling.
        Try
            Select Case keyData
                Case Keys.F8
                    If savebtn.Enabled Then save1()
                Case Keys.F5
                    clear()
                    newnumber()
                    barcodetxt.Focus()
                Case Keys.F6
                Case Keys.Escape
                Case Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select
            Return True
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Function

    ''' <summary>
    ''' Entry point for saving, used by savebtn and F8. After checking for a number and at least one
    ''' item, it branches on Label20. When the label is shown, the loaded transfer is deleted and
    ''' rewritten under its own number. When it is hidden, the new transfer takes a fresh number.
    ''' Both paths start a transaction on obj's connection before calling save(), which commits or
    ''' rolls it back.
    ''' </summary>
    Sub save1()
        Try
            If transfer_no_txt.Text = "" Then
                MessageBox.Show("Transfer No Missing..!!")
                transfer_no_txt.Focus()
                Exit Sub
            End If
            ' item_count holds the grid's RowCount as text, and comparing it with 0 converts it to
            ' a number. An empty or non-numeric text throws, and the Catch reports it.
            If item_count.Text = 0 Then
                MessageBox.Show("There is no Items..!!")
                Exit Sub
            End If
            If Label20.Visible = True Then
                'UPDATE INVOICE
                Dim update_msg As String = RALDANO.Class_MessageHelper.updateMessage
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@transfer_no", transfer_no_txt.Text)
                obj.gettable("SELECT transfer_no FROM [stock_transfer_invoice] WHERE transfer_no=@transfer_no ")
                ' In edit mode the number must still exist in stock_transfer_invoice. If that row
                ' is gone, nothing is saved, no message appears and the form keeps its contents.
                If obj.dt.Rows.Count > 0 Then
                    If MsgBox(update_msg, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@transfer_no", transfer_no_txt.Text)
                        ' The deletes and save's inserts share one transaction, which save commits
                        ' or rolls back when an insert fails, so a failed save keeps the old rows.
                        obj.cmd.Transaction = obj.getconn().BeginTransaction()
                        obj.execon("delete stock_transfer_invoice WHERE transfer_no=@transfer_no")
                        ' The header goes first and the lines second; save() then re-inserts both
                        ' under the same number. save() catches its own errors, so the form is
                        ' cleared and renumbered below even after a failed save.
                        obj.execon("delete [stock_transfer_transaction] WHERE transfer_no=@transfer_no ")

                        save()
                        clear()
                        newnumber()
                        Me.ActiveControl = barcodetxt
                    End If
                End If
            ElseIf Label20.Visible = False Then
                'add new invoice
                obj.gettable("SELECT [stock_transfer_no] FROM [invoice_no_master]")
                ' A new transfer does not trust the number in the box. The number is re-read from
                ' invoice_no_master and incremented, so if the master holds 41 the box becomes 42
                ' before the prompt, and save() later writes 42 back to the master.
                transfer_no_txt.Text = ""

                transfer_no_txt.Text = obj.dt.Rows(0).Item(0).ToString() + 1
                Dim save_msg As String = RALDANO.Class_MessageHelper.SaveMessage
                If MsgBox(save_msg, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    obj.cmd.Transaction = obj.getconn().BeginTransaction()
                    save()
                    clear()
                    newnumber()
                    Me.ActiveControl = barcodetxt
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Writes the header, then one line per grid row that has a barcode, in the transaction save1
    ''' began, which is committed after the last write or rolled back on an error. Errors are caught
    ''' here, so callers go on to clear and renumber even after a failed save.
    ''' </summary>
    Sub save()
        Try
            ' The branch name in branch_comp is turned into its id by matching the name column of
            ' the current UI language. A name with no match is stored as branch 0.
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@branch_name", branch_comp.Text)
            If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                obj.gettable("select  id from [branch_master] where branch_name_ar = @branch_name ")
                If obj.dt.Rows.Count > 0 Then
                    obj.cmd.Parameters.AddWithValue("@branch", obj.dt.Rows(0).Item(0).ToString())
                Else
                    obj.cmd.Parameters.AddWithValue("@branch", 0)
                End If
            Else
                obj.gettable("select  id from [branch_master] where branch_name_en = @branch_name ")
                If obj.dt.Rows.Count > 0 Then
                    obj.cmd.Parameters.AddWithValue("@branch", obj.dt.Rows(0).Item(0).ToString())
                Else
                    obj.cmd.Parameters.AddWithValue("@branch", 0)
                End If
            End If
            ' Values are bound in the column order of the positional insert below. @supp is always
            ' 1, and @time is the clock time at saving, so an edited transfer gets a new time
            ' while keeping the date loaded into transfer_date.
            obj.cmd.Parameters.AddWithValue("@transfer_no", transfer_no_txt.Text)
            obj.cmd.Parameters.AddWithValue("@inv_type", invoicetypecobo.Text)
            obj.cmd.Parameters.AddWithValue("@ref_no", refernotxt.Text)
            obj.cmd.Parameters.AddWithValue("@supp", 1)
            obj.cmd.Parameters.AddWithValue("@date2", transfer_date.Value)
            obj.cmd.Parameters.AddWithValue("@time", System.DateTime.Now.ToLongTimeString)
            If Discounttxt.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@dis", "0")
            Else
                obj.cmd.Parameters.AddWithValue("@dis", Discounttxt.Text)
            End If
            obj.cmd.Parameters.AddWithValue("@grand", gross_amttxt.Text)
            obj.cmd.Parameters.AddWithValue("@vatamt", vattottxt.Text)
            obj.cmd.Parameters.AddWithValue("@net", Netamttxt.Text)
            obj.cmd.Parameters.AddWithValue("@user", inventory_management.ToolStripStatusLabel3.Text)
            Dim res As String = obj.execon("insert into [stock_transfer_invoice] values (@transfer_no,@inv_type,@ref_no,@supp,@date2,@time,@dis,@grand,@vatamt,@net,@user,@branch)")
            ' execon returns the error text instead of throwing.
            If Not IsNumeric(res) Then Throw New Exception(res)

            Dim due As Date = New Date

            Dim k As Integer = New Integer
            k = 0
            ' Each grid row whose barcode cell is not empty becomes one line. A cell holding
            ' Nothing compares equal to "" in VB, so blank rows are skipped. Parameters are
            ' cleared for each row and @transfer_no is added again, because every line carries the
            ' header's number.
            For k = 0 To DataGridView1.RowCount - 1
                If DataGridView1.Item(0, k).Value <> "" Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@transfer_no", transfer_no_txt.Text)
                    obj.cmd.Parameters.AddWithValue("@year", transfer_date.Value)
                    ' The expiry cell holds text: the picker's short date for rows added here, or
                    ' the stored value for loaded rows. The current culture turns it back into a
                    ' Date. A blank or unreadable cell throws, and the Catch then rolls back the
                    ' header and earlier lines.
                    due = DataGridView1.Item(3, k).Value.ToString()
                    obj.cmd.Parameters.AddWithValue("@EXPIRY", due)
                    obj.cmd.Parameters.AddWithValue("@date2", transfer_date.Value)
                    ' Grid columns written are 0 barcode, 4 batch, 5 unit, 6 quantity, 7 cost
                    ' price, 9 amount, 10 VAT percent and 11 item total. Category, description,
                    ' selling price and the Arabic name are not stored with the line; they are
                    ' rebuilt from product tables when the transfer is loaded.
                    obj.cmd.Parameters.AddWithValue("@barcode", Convert.ToString(DataGridView1.Item(0, k).Value))
                    obj.cmd.Parameters.AddWithValue("@batch_no", Convert.ToString(DataGridView1.Item(4, k).Value))
                    obj.cmd.Parameters.AddWithValue("@oum", Convert.ToString(DataGridView1.Item(5, k).Value))
                    obj.cmd.Parameters.AddWithValue("@qty", Convert.ToString(DataGridView1.Item(6, k).Value))
                    obj.cmd.Parameters.AddWithValue("@price", Convert.ToString(DataGridView1.Item(7, k).Value))
                    obj.cmd.Parameters.AddWithValue("@amount", Convert.ToString(DataGridView1.Item(9, k).Value))
                    obj.cmd.Parameters.AddWithValue("@vat", Convert.ToString(DataGridView1.Item(10, k).Value))
                    obj.cmd.Parameters.AddWithValue("@item_total", Convert.ToString(DataGridView1.Item(11, k).Value))
                    res = obj.execon("insert into [stock_transfer_transaction]  values (@transfer_no,@barcode, @EXPIRY ,@batch_no,@oum,@qty,@price,@amount,@vat,@item_total)")
                    If Not IsNumeric(res) Then Throw New Exception(res)

                End If

            Next
            ' Only a new transfer advances invoice_no_master; an edited transfer keeps its number.
            ' The update uses the @transfer_no still on the command from the last line written, or
            ' from the header when no row had a barcode.
            If Label20.Visible = True Then
            Else
                'UPDATE NUMBER 
                obj.execon("update [invoice_no_master] set [stock_transfer_no] = @transfer_no ")
            End If
            ' Commit is reached only when the header and every line insert returned a number. The
            ' first non-numeric result jumps to the rollback instead.
            obj.CommitTransaction()
        Catch ex As Exception
            obj.RollbackTransaction()
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Returns the form to a blank new transfer. Header fields, entry fields, totals and grid are
    ''' reset, and Label20 is hidden, which puts save1 into new mode. transfer_no_txt is not
    ''' touched, so callers pair this with newnumber(), before or after it; either order gives the
    ''' same number.
    ''' </summary>
    Sub clear()
        Try
            invoicetypecobo.Text = "Cash"
            refernotxt.Text = ""
            suppliercombo.Text = ""
            transfer_date.Value = Today
            Discounttxt.Text = ""
            ' Setting Discounttxt above fires its TextChanged handler, which computes a net from
            ' the old gross and VAT. Gross and net are reset after it, so the form ends at 0
            ' rather than that stale figure.
            gross_amttxt.Text = "0"
            Netamttxt.Text = "0"
            barcodetxt.Text = ""
            descrtxt.Text = ""
            Batchnocombo.Text = ""
            qtytxt.Text = ""
            pricetxt.Text = ""
            sellpricetxt.Text = ""
            amttxt.Text = ""
            item_count.Text = 0
            vattxt.Text = ""
            itmtottxt.Text = ""
            vattottxt.Text = "0"
            stock_available_txt.Text = ""
            branch_comp.Text = ""
            Dim exp_date As Date = New Date
            ' The picker is set to now and then moved one year ahead, so new lines default to an
            ' expiry one year from today. The same two steps run at load and after each new row is
            ' added.
            expiry_datetPicker.Value = DateTime.Now.ToString
            expiry_datetPicker.Value = expiry_datetPicker.Value.AddYears(1)
            exp_date = expiry_datetPicker.Value.Date.ToString
            DataGridView1.Rows.Clear()

            Label20.Visible = False

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Enter moves on to the reference box. The Enter handlers build the entry order supplier,
    ''' reference, barcode, description, quantity.
    ''' </summary>
    Private Sub suppliercombo_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = refernotxt
        End If
    End Sub

    ''' <summary>
    ''' Letters typed into the supplier box are upper-cased before they appear; other characters
    ''' pass unchanged.
    ''' </summary>
    Private Sub suppliercombo_KeyPress(sender As Object, e As KeyPressEventArgs)
        If Char.IsLetter(e.KeyChar) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If
    End Sub
    Private Sub refernotxt_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Asc of the typed character is compared with the Keys.Enter value, 13, which is the
        ' character a Return key press produces.
        If Asc(e.KeyChar) = Keys.Enter Then
            barcodetxt.Focus()
        End If
    End Sub
    Private Sub pricetxt_KeyPress(sender As Object, e As KeyPressEventArgs)

        Try


            ' Only digits, one decimal point and control characters such as Backspace are
            ' accepted. Pasted text does not go through KeyPress, so Val later reads such text
            ' only up to its first non-number character.
            If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "." Then
                e.Handled = True
            End If

            ' only allow one decimal point
            If e.KeyChar = "." AndAlso (TryCast(sender, TextBox)).Text.IndexOf("."c) > -1 Then
                e.Handled = True
            End If
            ' Enter is a control character, so it passes the filter above and moves focus to the
            ' selling price.
            If Asc(e.KeyChar) = Keys.Enter Then
                sellpricetxt.Focus()
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Same computation as qtytxt_TextChanged, so editing either the price or the quantity
    ''' refreshes the line amount and line total. That handler has a worked example.
    ''' </summary>
    Private Sub pricetxt_TextChanged(sender As Object, e As EventArgs)
        Try
            If qtytxt.Text = "" Then
                amttxt.Text = "0"
                itmtottxt.Text = "0"
            Else
                If pricetxt.Text = "" Then
                    amttxt.Text = "0"
                    itmtottxt.Text = "0"
                Else
                    itmamt = Val(qtytxt.Text) * Val(pricetxt.Text)
                    amttxt.Text = Format(itmamt, "0.00")
                    vat = (itmamt * Val(vattxt.Text)) / 100
                    itmtottxt.Text = Format(Val(itmamt) + Val(vat), "0.00")
                End If
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    Private Sub deletebtn_Click(sender As Object, e As EventArgs) Handles deletebtn.Click
        Try

            delete()


        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    Private Sub delete()
        Try
            ' DELETE INVOICE

            If transfer_no_txt.Text = "" Then
                MessageBox.Show("Transfer No Missing..!!")
                transfer_no_txt.Focus()
                Exit Sub
            End If
            Dim delete_msg As String = RALDANO.Class_MessageHelper.DeleteMessage
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@transfer_no", transfer_no_txt.Text)
            obj.gettable("SELECT transfer_no FROM [stock_transfer_invoice] WHERE transfer_no=@transfer_no")
            If obj.dt.Rows.Count > 0 Then
                If MsgBox(delete_msg, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@transfer_no", transfer_no_txt.Text)
                    ' invoice_no_master is not changed here, so newnumber does not hand out the
                    ' deleted number again.
                    obj.execon("delete stock_transfer_invoice WHERE transfer_no=@transfer_no")
                    obj.execon("delete [stock_transfer_transaction] WHERE transfer_no=@transfer_no ")

                    clear()
                    ' The box is blanked and then refilled by newnumber with the next number,
                    ' while clear has already put the form back into new mode.
                    transfer_no_txt.Text = ""
                    Me.ActiveControl = barcodetxt
                    newnumber()
                End If
            Else
                ' A number with no header row gets the invalid-number message in the UI language,
                ' and nothing is deleted.
                If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                    MessageBox.Show("رقم النقل ")
                Else
                    MessageBox.Show("Invalid Transfer No.   !!")
                End If

                Me.ActiveControl = barcodetxt
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    Private Sub clearbtn_Click(sender As Object, e As EventArgs) Handles clearbtn.Click
        clear()
        newnumber()
        barcodetxt.Focus()
    End Sub
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            save1()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub


    ''' <summary>
    ''' Same digit-and-one-point filter as the price box, so typed discount text is something Val
    ''' reads whole.
    ''' </summary>
    Private Sub Discounttxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Discounttxt.KeyPress
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "." Then
            e.Handled = True
        End If

        ' only allow one decimal point
        If e.KeyChar = "." AndAlso (TryCast(sender, TextBox)).Text.IndexOf("."c) > -1 Then
            e.Handled = True
        End If

    End Sub
    Private Sub Discounttxt_TextChanged(sender As Object, e As EventArgs) Handles Discounttxt.TextChanged
        ' Val reads both texts, so an empty discount counts as 0 and anything after the first
        ' non-number character is ignored. In the inclusive modes, gross 120.00 with discount 15
        ' gives "105", unformatted; in other modes the VAT total is added to gross first.
        ' Adding or removing rows rewrites Netamttxt without the discount, and this handler runs
        ' again only when the discount text changes.
        If vat_status.Text = "Inv_Incl_tax" Or vat_status.Text = "Item_Incl_tax" Then
            Netamttxt.Text = Val(gross_amttxt.Text) - Val(Discounttxt.Text)
        Else
            Netamttxt.Text = Val(gross_amttxt.Text) + Val(vattottxt.Text) - Val(Discounttxt.Text)
        End If
    End Sub
    ''' <summary>
    ''' Pressing Delete on the grid removes the selected row after a Yes answer and rebuilds the
    ''' totals from the remaining rows. e.Handled is set before the prompt, so the grid's own Delete
    ''' handling does not also run. SelectedRows(0) throws when no row is selected, and the Catch
    ''' reports it.
    ''' </summary>
    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown

        Dim name As String
        Dim _j As Decimal
        Dim _i As Decimal
        Dim _x As Decimal
        Try
            If e.KeyCode = Keys.Delete Then
                If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                    name = "هل تريد إزالة هذا المنتج"
                Else
                    name = "Do you want Remove this Product"
                End If
                e.Handled = True
                If (MsgBox(name, MsgBoxStyle.YesNo)) = MsgBoxResult.Yes Then
                    DataGridView1.Rows.Remove(DataGridView1.SelectedRows(0))
                    item_count.Text = (DataGridView1.RowCount)
                    ' _j sums the amounts in column 9 and _i the item totals in column 11. In
                    ' Item_Incl_tax mode only, _x sums the amounts of rows whose VAT cell equals
                    ' 5. The Decimal locals start at 0, and each cell's text is converted as it is
                    ' added.
                    For i As Integer = 0 To DataGridView1.Rows.Count - 1
                        _j = _j + DataGridView1.Rows(i).Cells(9).Value
                        _i = _i + DataGridView1.Rows(i).Cells(11).Value
                        If vat_status.Text = "Item_Incl_tax" Then
                            If DataGridView1.Rows(i).Cells(10).Value = 5 Then
                                _x = _x + DataGridView1.Rows(i).Cells(9).Value
                            Else

                            End If
                        End If
                    Next
                    gross_amttxt.Text = Format(Val(_j), "0.00")
                    ' These mode rules match qtytxt_KeyPress. In Inv_Incl_tax, net equals gross
                    ' and VAT is one twenty-first of it: amounts 105 and 42 give gross and net
                    ' 147.00 and VAT 7.00. Other non-inclusive modes take net from the item totals
                    ' and VAT as net minus gross. A change to one copy of these rules has to be
                    ' made in all three handlers.
                    If vat_status.Text = "Inv_Incl_tax" Then
                        Netamttxt.Text = Format(_j, "0.00")
                        vattottxt.Text = Format(_j / 21, "0.00")
                    ElseIf vat_status.Text = "Item_Incl_tax" Then
                        Netamttxt.Text = Format(_j, "0.00")
                        ' In Item_Incl_tax only rows at 5 percent feed the VAT total. With amounts
                        ' 105 at VAT 5 and 40 at VAT 0, VAT is 105/21 = 5.00 while net is 145.00.
                        vattottxt.Text = Format(_x / 21, "0.00")
                    Else
                        Netamttxt.Text = Format(Val(_i), "0.00")
                        vattottxt.Text = Format(Val(Netamttxt.Text) - Val(gross_amttxt.Text), "0.00")
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    Private Sub Batchnocombo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Batchnocombo.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            qtytxt.Focus()
        End If
    End Sub
    Private Sub Batchnocombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Batchnocombo.SelectedIndexChanged

    End Sub
    Private Sub umcombo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles umcombo.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            qtytxt.Focus()
        End If
    End Sub
    Private Sub umcombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles umcombo.SelectedIndexChanged

    End Sub
    Private Sub expiry_datetPicker_KeyPress(sender As Object, e As KeyPressEventArgs) Handles expiry_datetPicker.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            qtytxt.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Opens the number panel with an empty box. The typed number is loaded by edit() on Enter or
    ''' when OK is clicked.
    ''' </summary>
    Private Sub Editbtn_Click(sender As Object, e As EventArgs) Handles Editbtn.Click
        Panel2.Visible = True
        Edittxt.Text = ""
        Edittxt.Focus()
    End Sub
    ''' <summary>
    ''' Closing the panel discards whatever is on the form and returns to a new transfer with the
    ''' next number.
    ''' </summary>
    Private Sub Exitpanel_Click(sender As Object, e As EventArgs) Handles Exitpanel.Click
        Try
            Panel2.Visible = False
            barcodetxt.Focus()
            newnumber()
            clear()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try

    End Sub
    ''' <summary>
    ''' Only digits and Backspace reach the box. Enter falls outside "0" to "9", so it is marked
    ''' handled and never typed, but the check below still sees it and loads the number.
    ''' </summary>
    Private Sub Edittxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Edittxt.KeyPress
        Try
            If Asc(e.KeyChar) <> Keys.Back Then
                If e.KeyChar < "0" Or e.KeyChar > "9" Then
                    e.Handled = True
                End If
            End If
            If Asc(e.KeyChar) = Keys.Enter Then
                transferNo = Edittxt.Text

                edit()

            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub Edittxt_TextChanged(sender As Object, e As EventArgs) Handles Edittxt.TextChanged


    End Sub

    ''' <summary>
    ''' OK does the same as pressing Enter in Edittxt: it takes the typed number and loads it.
    ''' </summary>
    Private Sub Okbtnpanel_Click(sender As Object, e As EventArgs) Handles Okbtnpanel.Click
        transferNo = Edittxt.Text

        edit()


    End Sub
    ''' <summary>
    ''' Shows the next transfer number, which is the value in invoice_no_master plus one. Only
    ''' save() advances the master, and only for a new transfer, so repeated calls show the same
    ''' number.
    ''' </summary>
    Private Sub newnumber()
        Try

            obj.gettable("SELECT [stock_transfer_no] FROM [invoice_no_master]")
            transfer_no_txt.Text = ""
            ' The row value's text plus 1 is evaluated as numeric addition, not concatenation, so
            ' a stored 41 shows as 42. With no row in invoice_no_master, Rows(0) throws and the
            ' Catch reports it.
            transfer_no_txt.Text = obj.dt.Rows(0).Item(0).ToString() + 1

            Me.ActiveControl = barcodetxt
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the transfer whose number is in transferNo and switches the form to edit mode. The
    ''' grid is emptied first, so an unknown number leaves the header fields as they were, the grid
    ''' blank and the panel open.
    ''' </summary>
    Private Sub edit()
        Try

            DataGridView1.Rows.Clear()
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@transfer_no", transferNo)
            ' The header query joins Supplier_Master for the supplier name in the UI language. The
            ' full outer join adds supplier-only rows, and the transfer_no filter removes them
            ' again, leaving only the transfer's own rows.
            If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                obj.gettable("SELECT  A.[transfer_no],A.[invoice_type],A.[refer_no],B.[supplier_name_AR],A.[date],A.[time],A.[discount],A.[Gross_amt],A.[Vat_amt],A.[net_amt],A.[username] FROM [stock_transfer_invoice] A full outer JOIN [Supplier_Master] B ON A.[supplier]=B.ID WHERE A.transfer_no is not null and A.transfer_no=@transfer_no")
            Else
                obj.gettable("SELECT  A.[transfer_no],A.[invoice_type],A.[refer_no],B.[supplier_name_EN],A.[date],A.[time],A.[discount],A.[Gross_amt],A.[Vat_amt],A.[net_amt],A.[username] FROM [stock_transfer_invoice] A full outer JOIN [Supplier_Master] B ON A.[supplier]=B.ID WHERE A.transfer_no is not null and A.transfer_no=@transfer_no")

            End If

            If obj.dt.Rows.Count > 0 Then
                transfer_no_txt.Text = obj.dt.Rows(0).Item(0).ToString()
                invoicetypecobo.Text = obj.dt.Rows(0).Item(1).ToString()
                refernotxt.Text = obj.dt.Rows(0).Item(2).ToString()
                suppliercombo.Text = obj.dt.Rows(0).Item(3).ToString()
                ' The date column's text is assigned to the picker's Date value, which converts it
                ' with the current culture. Columns 5 (time) and 10 (user) are read but not shown.
                transfer_date.Value = obj.dt.Rows(0).Item(4).ToString
                ' The discount is set before the stored totals, so the Netamttxt its TextChanged
                ' handler computes is overwritten by the stored net amount below.
                Discounttxt.Text = obj.dt.Rows(0).Item(6).ToString()
                gross_amttxt.Text = obj.dt.Rows(0).Item(7).ToString()
                vattottxt.Text = obj.dt.Rows(0).Item(8).ToString()
                Netamttxt.Text = obj.dt.Rows(0).Item(9).ToString()
                ' This query and the lines query reuse the @transfer_no still on obj.cmd from
                ' above. The branch is shown by name in the UI language, and a branch id with no
                ' match shows as empty text.
                If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                    obj.gettable("SELECT b.branch_name_ar  FROM [stock_transfer_invoice] A  full outer join branch_master B on b.ID=a.Branch where A.transfer_no=@transfer_no")
                    branch_comp.Text = obj.dt.Rows(0).Item(0).ToString()
                Else
                    obj.gettable("SELECT b.branch_name_EN  FROM [stock_transfer_invoice] A  full outer join branch_master B on b.ID=a.Branch where A.transfer_no=@transfer_no")
                    branch_comp.Text = obj.dt.Rows(0).Item(0).ToString()
                End If
                ' Lines are joined to product_master_view with an INNER JOIN, so a line whose
                ' barcode is missing from that view is not loaded. The last column is the Arabic
                ' product name in English mode and an empty literal in Arabic mode; it fills grid
                ' column 12.
                If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                    obj.gettable("SELECT A.[transfer_no],A.[barcode] , C.category_nameAR,B.product_name_AR,A.[exp_date] ,A.[batch_no] ,A.[oum] ,A.[qty],A.[price] ,B.sale_price , A.[amount],A.[vat_percetage],A.[Item_total],''    FROM [stock_transfer_transaction] A    INNER JOIN product_master_view B ON A.barcode=B.barcode  full outer JOIN Category_master C ON B.Category_code =C.code  WHERE transfer_no=@transfer_no")
                Else
                    obj.gettable("SELECT A.[transfer_no],A.[barcode] , C.category_nameEN,B.product_name_EN,A.[exp_date] ,A.[batch_no] ,A.[oum] ,A.[qty],A.[price] ,B.sale_price , A.[amount],A.[vat_percetage],A.[Item_total],B.product_name_AR    FROM [stock_transfer_transaction] A    INNER JOIN product_master_view B ON A.barcode=B.barcode  full outer JOIN Category_master C ON B.Category_code =C.code  WHERE transfer_no=@transfer_no")

                End If
                If (obj.dt.Rows.Count > 0) Then
                    Dim j As Integer

                    For j = 0 To obj.dt.Rows.Count - 1
                        ' Query columns 1 to 13 go into grid columns 0 to 12 in order: barcode,
                        ' category, name, expiry, batch, unit, quantity, price, sale price,
                        ' amount, VAT percent, item total and Arabic name. Query column 0, the
                        ' transfer number, is skipped.
                        DataGridView1.Rows.Add(obj.dt.Rows(j).Item(1).ToString(), obj.dt.Rows(j).Item(2).ToString(), obj.dt.Rows(j).Item(3).ToString(), obj.dt.Rows(j).Item(4).ToString(), obj.dt.Rows(j).Item(5).ToString(), obj.dt.Rows(j).Item(6).ToString(), obj.dt.Rows(j).Item(7).ToString(), obj.dt.Rows(j).Item(8).ToString(), obj.dt.Rows(j).Item(9).ToString(), obj.dt.Rows(j).Item(10).ToString(), obj.dt.Rows(j).Item(11).ToString(), obj.dt.Rows(j).Item(12).ToString(), obj.dt.Rows(j).Item(13).ToString())
                    Next
                    ' With the grid's built-in row deletion off, rows leave the grid through the
                    ' confirmed removal in DataGridView1_KeyDown and the column 13 click.
                    DataGridView1.AllowUserToDeleteRows = False
                Else

                End If
                item_count.Text = (DataGridView1.RowCount)
                Panel2.Visible = False
                ' Showing Label20 is what makes save1 replace this transfer instead of numbering a
                ' new one.
                Label20.Visible = True
            Else


            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try

    End Sub
    Private Sub barcodetxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles barcodetxt.KeyPress
        Try

            If Asc(e.KeyChar) <> Keys.Back Then
                ' Characters outside the range "0" to "z" are refused, apart from Backspace. Enter
                ' is among them, so it is never typed into the box, yet the check below still
                ' reacts to it.
                If e.KeyChar < "0" Or e.KeyChar > "z" Then
                    e.Handled = True
                End If
            End If
            If Asc(e.KeyChar) = Keys.Enter Then
                ' An empty barcode on Enter sends the user to search by description instead,
                ' clearing category and description first.
                If barcodetxt.Text = "" Then
                    categcombo.Text = ""
                    descrtxt.Focus()
                    descrtxt.Text = ""
                Else
                    descrtxt.Focus()

                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try

    End Sub
    ''' <summary>
    ''' Looks up the product each time the barcode box loses focus, including when it is empty or
    ''' unchanged. A match fills the name, Arabic name, category, unit, cost and sale price, VAT
    ''' percent, available stock and batch list. No match blanks barcode, description and category,
    ''' so an unknown code has to be typed again.
    ''' </summary>
    Private Sub barcodetxt_LostFocus(sender As Object, e As EventArgs) Handles barcodetxt.LostFocus

        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@barcode", barcodetxt.Text)
        If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
            obj.gettable("select  A.product_name_ar,B.category_namear ,a.sku,A.cost,A.sale_price,a.vat_status,C.vat_percentage,''  from product_master_purchase A inner join Category_master b on a.Category_code=b.code full outer join vat_apply c on b.code=c.item_category where barcode = @barcode")

        Else
            obj.gettable("select  A.product_name_EN,B.category_nameEN ,a.sku,A.cost,A.sale_price,a.vat_status,C.vat_percentage,A.product_name_ar  from product_master_purchase A inner join Category_master b on a.Category_code=b.code full outer join vat_apply c on b.code=c.item_category  where barcode = @barcode")

        End If
        If obj.dt.Rows.Count > 0 Then
            descrtxt.Text = obj.dt.Rows(0).Item(0).ToString()
            ' Column 7 is the Arabic name only in the English query. In Arabic mode it is an empty
            ' literal, so arabic_product stays empty and grid column 12 is blank for rows added
            ' then.
            arabic_product.Text = obj.dt.Rows(0).Item(7).ToString()
            categcombo.Text = obj.dt.Rows(0).Item(1).ToString()
            umcombo.Text = obj.dt.Rows(0).Item(2).ToString()
            pricetxt.Text = obj.dt.Rows(0).Item(3).ToString()
            sellpricetxt.Text = obj.dt.Rows(0).Item(4).ToString()
            ' The VAT percent depends on the mode in vat_status. Inv and Inv_Incl_tax use 5, None
            ' uses 0, and any other mode uses the category's percentage when the product's
            ' vat_status is 1, otherwise 0. The product flag is compared as text with 1, which VB
            ' converts to a number.
            If vat_status.Text = "Inv" Then
                vattxt.Text = "5"
            ElseIf vat_status.Text = "Inv_Incl_tax" Then
                vattxt.Text = "5"
            ElseIf vat_status.Text = "None" Then
                vattxt.Text = "0"
            Else
                If obj.dt.Rows(0).Item(5).ToString() = 1 Then
                    vattxt.Text = obj.dt.Rows(0).Item(6).ToString()
                Else
                    vattxt.Text = ("0")
                End If

            End If

            qtytxt.Focus()

            ' The @barcode parameter is still on the command. isnull(sum(...),0) yields one row
            ' even when the item has no stock rows, so the field shows 0 rather than staying
            ' blank, and qtytxt_KeyPress then accepts no positive quantity.
            obj.gettable("SELECT  isnull(sum(sku_stock),0)  FROM [ITEM_STOCK_STATUS]  where barcode =  @barcode")
            If obj.dt.Rows.Count > 0 Then
                stock_available_txt.Text = obj.dt.Rows(0).Item(0).ToString()
            End If

            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@barcode", barcodetxt.Text)
            ' The batch list is bound straight to the result table with nothing selected. When the
            ' barcode has no product_price rows, the combo keeps whatever list it already had.
            obj.gettable("select batch_no FROM [product_price] where barcode=@barcode")
            If obj.dt.Rows.Count > 0 Then
                Batchnocombo.DataSource = obj.dt
                Batchnocombo.DisplayMember = "batch_no"
                Batchnocombo.ValueMember = "batch_no"
                Batchnocombo.SelectedIndex = -1
            End If

        Else
            barcodetxt.Text = ""
            descrtxt.Text = ""
            categcombo.Text = ""

        End If
    End Sub
    Private Sub categcombo_KeyDown(sender As Object, e As KeyEventArgs) Handles categcombo.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = descrtxt
        End If
    End Sub
    Private Sub categcombo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles categcombo.KeyPress
        If Char.IsLetter(e.KeyChar) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If
    End Sub

    Private Sub categcombo_KeyUp(sender As Object, e As KeyEventArgs) Handles categcombo.KeyUp
    End Sub

    ''' <summary>
    ''' Works out the VAT percent again from the category typed or chosen, using the Vat_apply_type
    ''' setting read fresh from the database instead of vat_status. Because this runs when focus
    ''' leaves the category box, its result replaces the percent set by the barcode or description
    ''' lookup.
    ''' </summary>
    Private Sub categcombo_LostFocus(sender As Object, e As EventArgs) Handles categcombo.LostFocus

        Try
            obj.cmd.Parameters.Clear()
            obj.gettable("select [Vat_apply_type] FROM [settings]")
            If obj.dt.Rows.Count > 0 Then
                If obj.dt.Rows(0).Item(0).ToString() = "None" Then
                    vattxt.Text = "0"
                Else
                    obj.cmd.Parameters.AddWithValue("@category", categcombo.Text)
                    If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                        obj.gettable("SELECT b.[vat_percentage]  FROM [Category_master] A full outer join  vat_apply B on b.item_category=a.code where a.category_nameAR = @category")

                    Else
                        obj.gettable("SELECT b.[vat_percentage]  FROM [Category_master] A full outer join  vat_apply B on b.item_category=a.code where a.category_nameEN = @category")

                    End If
                    If obj.dt.Rows.Count > 0 Then
                        ' A category without a VAT row returns DBNull, matched by comparing with
                        ' DBNull.Value's text, and counts as 0. A category name with no match at
                        ' all also gives 0.
                        If obj.dt.Rows(0).Item(0).ToString() = DBNull.Value.ToString() Then
                            vattxt.Text = 0
                        Else
                            vattxt.Text = obj.dt.Rows(0).Item(0).ToString()
                        End If
                    Else
                        vattxt.Text = "0"
                    End If
                    obj.cmd.Parameters.Clear()
                End If
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Entering the description box switches the keyboard to the layout of the UI language, so
    ''' product names can be typed in that language.
    ''' </summary>
    Private Sub descrtxt_GotFocus(sender As Object, e As EventArgs) Handles descrtxt.GotFocus
        lang_selection()
    End Sub
    Private Sub descrtxt_KeyDown(sender As Object, e As KeyEventArgs) Handles descrtxt.KeyDown
        Try

            If e.KeyCode = Keys.Enter Then
                desc_fetch()

            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Looks up a product by its exact name in the current UI language and fills barcode, category,
    ''' prices, VAT and stock. Unlike the barcode path it ignores vat_status and always uses the
    ''' product flag with the category rate. It leaves the unit, Arabic name and batch list as they
    ''' were. Setting barcodetxt here does not run the barcode lookup, which is tied to LostFocus.
    ''' </summary>
    Private Sub desc_fetch()
        Try
            ' An empty description skips the lookup and moves on to a blank quantity.
            If descrtxt.Text = "" Then
                Me.ActiveControl = qtytxt
                qtytxt.Text = ""
            Else
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@description", descrtxt.Text)
                If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                    obj.gettable(" select A.barcode ,B.category_namear, A.cost,A.sale_price,a.vat_status,C.vat_percentage  from product_master_purchase A inner join Category_master b on a.Category_code=b.code full outer join vat_apply c on b.code=c.item_category where [product_name_ar] = @description")

                Else
                    obj.gettable("select A.barcode ,B.category_nameEN, A.cost,A.sale_price,a.vat_status,C.vat_percentage  from product_master_purchase A inner join Category_master b on a.Category_code=b.code full outer join vat_apply c on b.code=c.item_category where [product_name_en] =  @description")

                End If
                If obj.dt.Rows.Count > 0 Then
                    barcodetxt.Text = obj.dt.Rows(0).Item(0).ToString()
                    categcombo.Text = obj.dt.Rows(0).Item(1).ToString()
                    pricetxt.Text = obj.dt.Rows(0).Item(2).ToString()
                    sellpricetxt.Text = obj.dt.Rows(0).Item(3).ToString()
                    If obj.dt.Rows(0).Item(4).ToString() = 1 Then
                        If obj.dt.Rows(0).Item(5).ToString() = DBNull.Value.ToString() Then
                            vattxt.Text = 0
                        Else
                            vattxt.Text = obj.dt.Rows(0).Item(5).ToString()
                        End If
                    Else
                        vattxt.Text = 0
                    End If

                    qtytxt.Focus()

                    ' @barcode is added next to @description without clearing the command, so the
                    ' stock query runs with both on it; only @barcode is named in the SQL.
                    obj.cmd.Parameters.AddWithValue("@barcode", barcodetxt.Text)
                    obj.gettable("SELECT  isnull(sum(sku_stock),0)  FROM [ITEM_STOCK_STATUS]  where barcode =  @barcode")
                    If obj.dt.Rows.Count > 0 Then
                        stock_available_txt.Text = obj.dt.Rows(0).Item(0).ToString()
                    End If
                Else
                    ' An unmatched name still moves focus to the quantity box and keeps whatever
                    ' was typed.
                    qtytxt.Focus()
                End If
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    Private Sub descrtxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles descrtxt.KeyPress
        If Char.IsLetter(e.KeyChar) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If
    End Sub

    ''' <summary>
    ''' Steps to the previous number and loads it with the same queries as edit(). transferNo gets
    ''' the shown number minus one, so "42" becomes "41".
    ''' </summary>
    Private Sub backbtn_Click(sender As Object, e As EventArgs) Handles backbtn.Click
        Try
            transferNo = CDbl(transfer_no_txt.Text) - 1
            DataGridView1.Rows.Clear()
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@transfer_no", transferNo)
            If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                obj.gettable("SELECT  A.[transfer_no],A.[invoice_type],A.[refer_no],B.[supplier_name_AR],A.[date],A.[time],A.[discount],A.[Gross_amt],A.[Vat_amt],A.[net_amt],A.[username] FROM [stock_transfer_invoice] A full outer JOIN [Supplier_Master] B ON A.[supplier]=B.ID WHERE A.transfer_no is not null and A.transfer_no=@transfer_no")
            Else
                obj.gettable("SELECT  A.[transfer_no],A.[invoice_type],A.[refer_no],B.[supplier_name_EN],A.[date],A.[time],A.[discount],A.[Gross_amt],A.[Vat_amt],A.[net_amt],A.[username] FROM [stock_transfer_invoice] A full outer JOIN [Supplier_Master] B ON A.[supplier]=B.ID WHERE A.transfer_no is not null and A.transfer_no=@transfer_no")

            End If
            If obj.dt.Rows.Count > 0 Then
                transfer_no_txt.Text = obj.dt.Rows(0).Item(0).ToString()
                invoicetypecobo.Text = obj.dt.Rows(0).Item(1).ToString()
                refernotxt.Text = obj.dt.Rows(0).Item(2).ToString()
                suppliercombo.Text = obj.dt.Rows(0).Item(3).ToString()
                transfer_date.Value = obj.dt.Rows(0).Item(4).ToString()
                Discounttxt.Text = obj.dt.Rows(0).Item(6).ToString()
                gross_amttxt.Text = obj.dt.Rows(0).Item(7).ToString()
                vattottxt.Text = obj.dt.Rows(0).Item(8).ToString()
                Netamttxt.Text = obj.dt.Rows(0).Item(9).ToString()
                If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                    obj.gettable("SELECT b.branch_name_ar  FROM [stock_transfer_invoice] A  full outer join branch_master B on b.ID=a.Branch where A.transfer_no=@transfer_no")
                    branch_comp.Text = obj.dt.Rows(0).Item(0).ToString()
                Else
                    obj.gettable("SELECT b.branch_name_EN  FROM [stock_transfer_invoice] A  full outer join branch_master B on b.ID=a.Branch where A.transfer_no=@transfer_no")
                    branch_comp.Text = obj.dt.Rows(0).Item(0).ToString()
                End If


                If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                    obj.gettable("SELECT A.[transfer_no],A.[barcode] , C.category_nameAR,B.product_name_AR,A.[exp_date] ,A.[batch_no] ,A.[oum] ,A.[qty],A.[price] ,B.sale_price , A.[amount],A.[vat_percetage],A.[Item_total],''    FROM [stock_transfer_transaction] A    INNER JOIN product_master_view B ON A.barcode=B.barcode  full outer JOIN Category_master C ON B.Category_code =C.code  WHERE transfer_no=@transfer_no")

                Else
                    obj.gettable("SELECT A.[transfer_no],A.[barcode] , C.category_nameEN,B.product_name_EN,A.[exp_date] ,A.[batch_no] ,A.[oum] ,A.[qty],A.[price] ,B.sale_price , A.[amount],A.[vat_percetage],A.[Item_total],B.product_name_AR    FROM [stock_transfer_transaction] A    INNER JOIN product_master_view B ON A.barcode=B.barcode  full outer JOIN Category_master C ON B.Category_code =C.code  WHERE transfer_no=@transfer_no")

                End If
                If (obj.dt.Rows.Count > 0) Then
                    Dim j As Integer
                    For j = 0 To obj.dt.Rows.Count - 1
                        DataGridView1.Rows.Add(obj.dt.Rows(j).Item(1).ToString(), obj.dt.Rows(j).Item(2).ToString(), obj.dt.Rows(j).Item(3).ToString(), obj.dt.Rows(j).Item(4).ToString(), obj.dt.Rows(j).Item(5).ToString(), obj.dt.Rows(j).Item(6).ToString(), obj.dt.Rows(j).Item(7).ToString(), obj.dt.Rows(j).Item(8).ToString(), obj.dt.Rows(j).Item(9).ToString(), obj.dt.Rows(j).Item(10).ToString(), obj.dt.Rows(j).Item(11).ToString(), obj.dt.Rows(j).Item(12).ToString(), obj.dt.Rows(j).Item(13).ToString())
                    Next
                    DataGridView1.AllowUserToDeleteRows = False
                Else

                End If
                item_count.Text = (DataGridView1.RowCount)
                Panel2.Visible = False
                Label20.Visible = True
            Else
                ' When the previous number has no header, the box still steps down by one and the
                ' form is cleared into new mode. Each click therefore walks past one missing
                ' number: from 42 with 41 deleted, the box shows 41 and an empty form. A number at
                ' or below 0 stays put. Saving from there still takes master plus one, because
                ' save1 re-reads it.
                If transfer_no_txt.Text <= 0 Then

                Else
                    transfer_no_txt.Text = CDbl(transfer_no_txt.Text) - 1
                End If
                clear()
            End If


        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Steps to the next number and allows one past the last saved. With the master at 41, 40 goes
    ''' to 41 and loads it. 41 goes to 42, which has no header, so the form is cleared. 42 stays at
    ''' 42.
    ''' </summary>
    Private Sub forwardbtn_Click(sender As Object, e As EventArgs) Handles forwardbtn.Click
        Try
            obj.gettable("SELECT [stock_transfer_no]  FROM [invoice_no_master]")

            If transfer_no_txt.Text > obj.dt.Rows(0).Item(0) Then

            Else
                transfer_no_txt.Text = CDbl(transfer_no_txt.Text) + 1

            End If
            DataGridView1.Rows.Clear()
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@transfer_no", transfer_no_txt.Text)
            If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                obj.gettable("SELECT  A.[transfer_no],A.[invoice_type],A.[refer_no],B.[supplier_name_AR],A.[date],A.[time],A.[discount],A.[Gross_amt],A.[Vat_amt],A.[net_amt],A.[username] FROM [stock_transfer_invoice] A full outer JOIN [Supplier_Master] B ON A.[supplier]=B.ID WHERE A.transfer_no is not null and A.transfer_no=@transfer_no")
            Else
                obj.gettable("SELECT  A.[transfer_no],A.[invoice_type],A.[refer_no],B.[supplier_name_EN],A.[date],A.[time],A.[discount],A.[Gross_amt],A.[Vat_amt],A.[net_amt],A.[username] FROM [stock_transfer_invoice] A full outer JOIN [Supplier_Master] B ON A.[supplier]=B.ID WHERE A.transfer_no is not null and A.transfer_no=@transfer_no")

            End If

            If obj.dt.Rows.Count > 0 Then
                transfer_no_txt.Text = obj.dt.Rows(0).Item(0).ToString()
                invoicetypecobo.Text = obj.dt.Rows(0).Item(1).ToString()
                refernotxt.Text = obj.dt.Rows(0).Item(2).ToString()
                suppliercombo.Text = obj.dt.Rows(0).Item(3).ToString()
                transfer_date.Value = obj.dt.Rows(0).Item(4).ToString()
                Discounttxt.Text = obj.dt.Rows(0).Item(6).ToString()
                gross_amttxt.Text = obj.dt.Rows(0).Item(7).ToString()
                vattottxt.Text = obj.dt.Rows(0).Item(8).ToString()
                Netamttxt.Text = obj.dt.Rows(0).Item(9).ToString()

                If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                    obj.gettable("SELECT b.branch_name_ar  FROM [stock_transfer_invoice] A  full outer join branch_master B on b.ID=a.Branch where A.transfer_no=@transfer_no")
                    branch_comp.Text = obj.dt.Rows(0).Item(0).ToString()
                Else
                    obj.gettable("SELECT b.branch_name_EN  FROM [stock_transfer_invoice] A  full outer join branch_master B on b.ID=a.Branch where A.transfer_no=@transfer_no")
                    branch_comp.Text = obj.dt.Rows(0).Item(0).ToString()
                End If
                If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                    obj.gettable("SELECT A.[transfer_no],A.[barcode] , C.category_nameAR,B.product_name_AR,A.[exp_date] ,A.[batch_no] ,A.[oum] ,A.[qty],A.[price] ,B.sale_price , A.[amount],A.[vat_percetage],A.[Item_total],''    FROM [stock_transfer_transaction] A    INNER JOIN product_master_view B ON A.barcode=B.barcode  full outer JOIN Category_master C ON B.Category_code =C.code  WHERE transfer_no=@transfer_no")
                Else
                    obj.gettable("SELECT A.[transfer_no],A.[barcode] , C.category_nameEN,B.product_name_EN,A.[exp_date] ,A.[batch_no] ,A.[oum] ,A.[qty],A.[price] ,B.sale_price , A.[amount],A.[vat_percetage],A.[Item_total],B.product_name_AR    FROM [stock_transfer_transaction] A    INNER JOIN product_master_view B ON A.barcode=B.barcode  full outer JOIN Category_master C ON B.Category_code =C.code  WHERE transfer_no=@transfer_no")

                End If

                If (obj.dt.Rows.Count > 0) Then
                    Dim j As Integer
                    For j = 0 To obj.dt.Rows.Count - 1
                        DataGridView1.Rows.Add(obj.dt.Rows(j).Item(1).ToString(), obj.dt.Rows(j).Item(2).ToString(), obj.dt.Rows(j).Item(3).ToString(), obj.dt.Rows(j).Item(4).ToString(), obj.dt.Rows(j).Item(5).ToString(), obj.dt.Rows(j).Item(6).ToString(), obj.dt.Rows(j).Item(7).ToString(), obj.dt.Rows(j).Item(8).ToString(), obj.dt.Rows(j).Item(9).ToString(), obj.dt.Rows(j).Item(10).ToString(), obj.dt.Rows(j).Item(11).ToString(), obj.dt.Rows(j).Item(12).ToString(), obj.dt.Rows(j).Item(13).ToString())
                    Next
                    DataGridView1.AllowUserToDeleteRows = False
                Else

                End If
                item_count.Text = (DataGridView1.RowCount)

                ' Label20 is shown so that save1 replaces this transfer. Unlike edit and backbtn,
                ' this path leaves Panel2 as it is.
                Label20.Visible = True
            Else
                clear()
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' A click in column 13 of a row with a barcode removes that row after a Yes answer and
    ''' rebuilds the totals the same way DataGridView1_KeyDown does. The guard needs a positive item
    ''' count and a data row, so header clicks with RowIndex -1 are ignored.
    ''' </summary>
    Private Sub DataGridView1_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseClick


        Dim row As DataGridViewRow
        Dim name As String
        Dim _j As Decimal
        Dim _i As Decimal
        Dim _x As Decimal
        If item_count.Text > 0 AndAlso e.RowIndex >= 0 Then
            row = DataGridView1.Rows(e.RowIndex)

            Select Case DataGridView1.CurrentCell.ColumnIndex

                Case 13
                    If row.Cells(0).Value <> "" Then
                        If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                            name = "هل تريد إزالة هذا المنتج"
                        Else
                            name = "Do you want Remove this Product"
                        End If
                        If (MsgBox(name, MsgBoxStyle.YesNo)) = MsgBoxResult.Yes Then
                            DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
                            item_count.Text = (DataGridView1.RowCount)

                            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                                _j = _j + DataGridView1.Rows(i).Cells(9).Value
                                _i = _i + DataGridView1.Rows(i).Cells(11).Value
                                If vat_status.Text = "Item_Incl_tax" Then
                                    If DataGridView1.Rows(i).Cells(10).Value = 5 Then
                                        _x = _x + DataGridView1.Rows(i).Cells(9).Value
                                    Else

                                    End If

                                End If


                            Next
                            gross_amttxt.Text = Format(Val(_j), "0.00")
                            ' Same three mode rules as DataGridView1_KeyDown and qtytxt_KeyPress.
                            ' With one row of amount 21.00 left in Inv_Incl_tax, gross and net
                            ' become 21.00 and VAT 1.00.
                            If vat_status.Text = "Inv_Incl_tax" Then
                                Netamttxt.Text = Format(_j, "0.00")
                                vattottxt.Text = Format(_j / 21, "0.00")
                            ElseIf vat_status.Text = "Item_Incl_tax" Then
                                Netamttxt.Text = Format(_j, "0.00")
                                vattottxt.Text = Format(_x / 21, "0.00")

                            Else
                                Netamttxt.Text = Format(Val(_i), "0.00")
                                vattottxt.Text = Format(Val(Netamttxt.Text) - Val(gross_amttxt.Text), "0.00")
                            End If

                        End If


                    End If
            End Select

            row = Nothing
        End If

    End Sub

    Private Sub barcodetxt_TextChanged(sender As Object, e As EventArgs) Handles barcodetxt.TextChanged

    End Sub

    ''' <summary>
    ''' Enter in the quantity box adds the current entry to the grid. First come the checks for
    ''' barcode, description, quantity, price and category. Then the quantity must not exceed
    ''' available stock and the category must exist. A row with the same barcode and batch is topped
    ''' up, or else a new row is added. Totals are rebuilt from the whole grid, and the entry fields
    ''' are cleared for the next item.
    ''' </summary>
    Private Sub qtytxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles qtytxt.KeyPress

        Dim allow As Boolean
        Try

            ' Digits, one ".", one "-" and control keys are typed. The minus can go anywhere in
            ' the text, and Val reads only up to the first character that breaks a number.
            If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> "-" Then
                e.Handled = True
            End If

            ' only allow one decimal point
            If e.KeyChar = "." AndAlso (TryCast(sender, TextBox)).Text.IndexOf("."c) > -1 Then
                e.Handled = True
            End If
            If e.KeyChar = "-" AndAlso (TryCast(sender, TextBox)).Text.IndexOf("-"c) > -1 Then
                e.Handled = True
            End If

            If Asc(e.KeyChar) = Keys.Enter Then

                ' A quantity above 999999 is blanked and nothing is added.
                If Val(qtytxt.Text) > 999999 Then
                    qtytxt.Text = ""
                Else


                    allow = False
                    If barcodetxt.Text = "" Then
                        MessageBox.Show("Unit Barcode Missing..!!")
                        barcodetxt.Focus()
                        Exit Sub
                    End If

                    If descrtxt.Text = "" Then
                        If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                            MessageBox.Show("الرجاء إدخال اسم المنتج..!!")
                        Else
                            MessageBox.Show("Description Missing..!!")

                        End If

                        descrtxt.Focus()
                        Exit Sub
                    End If
                    If qtytxt.Text = "" Then
                        MsgBox("Please fill Qty", MsgBoxStyle.Information, "Error")
                        qtytxt.Focus()
                    Else
                        If pricetxt.Text = "" Then

                            MessageBox.Show("Unit price Missing..!!")
                            pricetxt.Focus()
                            Exit Sub
                        End If
                        If categcombo.Text = "" Then
                            If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                                MessageBox.Show("يرجى تحديد نوع البند..!!")
                            Else
                                MessageBox.Show("Pls select Item Type..!!")
                            End If

                            categcombo.Focus()
                            Exit Sub
                        End If
                        ' Val of an empty stock box is 0, so with no stock only zero or negative
                        ' quantities pass. A larger quantity adds nothing and shows no message.
                        If Val(qtytxt.Text) <= Val(stock_available_txt.Text) Then

                            obj.cmd.Parameters.Clear()
                            obj.cmd.Parameters.AddWithValue("@category", categcombo.Text)
                            If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                                obj.gettable("SELECT code FROM [Category_master] WHERE [category_nameAR]=   @category")
                            Else
                                obj.gettable("SELECT code FROM [Category_master] WHERE [category_nameEN]=  @category")
                            End If
                            ' The category is looked up by name in the UI language only to confirm
                            ' it exists; its code is not used. An unknown category gets the item
                            ' type prompt in English.
                            If obj.dt.Rows.Count > 0 Then
                                ' Every existing row with the same barcode and batch is checked.
                                ' allow records that the entry matched a row, whether it was
                                ' merged or refused for stock, so no new row is needed.
                                For Each cr As DataGridViewRow In DataGridView1.Rows
                                    If cr.Cells(0).Value = barcodetxt.Text And cr.Cells(4).Value = Batchnocombo.Text Then
                                        allow = True
                                        Dim ud As Integer
                                        ' ud is the row's quantity plus the new one, held as an
                                        ' Integer, so fractional sums are rounded before the stock
                                        ' check. A row of 3 plus 2 with stock 6 gives 5; the row
                                        ' becomes 5, and this entry's amount and item total are
                                        ' added to it. With stock 4 a message is shown and the row
                                        ' is left as it is.
                                        ud = CDbl(Val(cr.Cells(6).Value) + Val(qtytxt.Text))
                                        If Val(ud) <= Val(stock_available_txt.Text) Then
                                            cr.Cells(6).Value = Val(cr.Cells(6).Value) + Val(qtytxt.Text)
                                            cr.Cells(9).Value = Val(cr.Cells(9).Value) + Val(amttxt.Text)
                                            cr.Cells(11).Value = Val(cr.Cells(11).Value) + Val(itmtottxt.Text)
                                        Else
                                            MsgBox("المخزون غير متوفر", MsgBoxStyle.Information, "Error")
                                        End If
                                    End If

                                Next
                                ' A match sets allow even when stock refused the merge, so that
                                ' case adds no row either.
                                If DataGridView1.Rows.Count > 0 AndAlso allow = True Then
                                    barcodetxt.Focus()
                                Else
                                    ' A new row copies the entry fields in grid column order, and
                                    ' the picker's Text becomes column 3.
                                    DataGridView1.Rows.Add(barcodetxt.Text, categcombo.Text, descrtxt.Text, expiry_datetPicker.Text, Batchnocombo.Text, umcombo.Text, qtytxt.Text, pricetxt.Text, sellpricetxt.Text, amttxt.Text, vattxt.Text, itmtottxt.Text, arabic_product.Text)
                                    Dim due1 As Date = New Date
                                    ' The expiry picker is reset to one year from now for the next
                                    ' item. item_count is refreshed only on this path, since a
                                    ' merge does not change the row count.
                                    expiry_datetPicker.Value = DateTime.Now.ToString
                                    expiry_datetPicker.Value = expiry_datetPicker.Value.AddYears(1)
                                    due1 = expiry_datetPicker.Value.Date.ToString

                                    item_count.Text = (DataGridView1.RowCount)

                                End If
                                Dim amountTotal As Double
                                Dim itemTotalSum As Double
                                Dim fivePercentAmount As Double
                                Dim vatTotal As Double
                                amountTotal = 0
                                itemTotalSum = 0
                                fivePercentAmount = 0
                                vatTotal = 0
                                ' Totals are rebuilt from every row rather than adjusted by the
                                ' new entry, so merged rows and earlier removals are included.
                                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                                    amountTotal = amountTotal + DataGridView1.Rows(i).Cells(9).Value
                                    itemTotalSum = itemTotalSum + DataGridView1.Rows(i).Cells(11).Value

                                    If vat_status.Text = "Item_Incl_tax" Then
                                        ' Cells hold text, and comparing with 5 converts it to a
                                        ' number, so "5" and "5.00" both count.
                                        If DataGridView1.Rows(i).Cells(10).Value = 5 Then
                                            fivePercentAmount = fivePercentAmount + DataGridView1.Rows(i).Cells(9).Value

                                        Else

                                        End If
                                    Else
                                        ' This runs on every pass, so after the loop vatTotal is the
                                        ' total of item totals minus the total of amounts. It
                                        ' stays 0 in Item_Incl_tax mode, which does not use it.
                                        vatTotal = itemTotalSum - amountTotal
                                    End If


                                Next
                                gross_amttxt.Text = Format(amountTotal, "0.00")
                                If vat_status.Text = "Inv_Incl_tax" Then
                                    Netamttxt.Text = Format(amountTotal, "0.00")
                                    ' In Inv_Incl_tax net equals gross and the VAT total is
                                    ' amountTotal/21, so amounts summing to 210.00 show VAT 10.00.
                                    vattottxt.Text = Format(amountTotal / 21, "0.00")
                                ElseIf vat_status.Text = "Item_Incl_tax" Then
                                    Netamttxt.Text = Format(amountTotal, "0.00")
                                    ' In Item_Incl_tax only rows at 5 percent enter the VAT total.
                                    ' Amounts 63 at 5 percent and 20 at 0 give net 83.00 and VAT
                                    ' 3.00.
                                    vattottxt.Text = Format(fivePercentAmount / 21, "0.00")
                                Else
                                    ' Other modes treat amounts as excluding VAT: amounts of
                                    ' 100.00 with item totals of 105.00 give gross 100.00, net
                                    ' 105.00 and VAT 5.00.
                                    Netamttxt.Text = Format(itemTotalSum, "0.00")
                                    vattottxt.Text = Format(vatTotal, "0.00")
                                End If

                                'clear 
                                barcodetxt.Text = ""
                                ' Entry fields are cleared for the next item, including stock and
                                ' the Arabic name, so the next row cannot inherit them. The unit
                                ' box keeps its value.
                                descrtxt.Text = ""
                                Batchnocombo.Text = ""
                                qtytxt.Text = ""
                                pricetxt.Text = ""
                                amttxt.Text = ""
                                sellpricetxt.Text = ""
                                categcombo.Text = ""
                                vattxt.Text = ""
                                itmtottxt.Text = ""
                                stock_available_txt.Text = ""
                                arabic_product.Text = ""
                                Me.ActiveControl = barcodetxt
                            Else
                                MessageBox.Show("Pls select Item Type..!!")
                                categcombo.Focus()
                            End If
                        Else
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try

    End Sub

    Private Sub sellpricetxt_TextChanged(sender As Object, e As EventArgs) Handles sellpricetxt.TextChanged

    End Sub

    ''' <summary>
    ''' Recomputes the line amount and line total whenever the quantity changes. Quantity 4 at price
    ''' 12.5 with VAT 5 gives amount 50.00, VAT 2.5 and line total 52.50. An empty quantity or price
    ''' shows 0 for both. The VAT percent must already be in vattxt, because changing it alone does
    ''' not rerun this.
    ''' </summary>
    Private Sub qtytxt_TextChanged(sender As Object, e As EventArgs) Handles qtytxt.TextChanged

        Try
            If qtytxt.Text = "" Then
                amttxt.Text = "0"
                itmtottxt.Text = "0"
            Else
                If pricetxt.Text = "" Then
                    amttxt.Text = "0"
                    itmtottxt.Text = "0"
                Else

                    itmamt = Val(qtytxt.Text) * Val(pricetxt.Text)
                    amttxt.Text = Format(itmamt, "0.00")
                    vat = (itmamt * Val(vattxt.Text)) / 100
                    itmtottxt.Text = Format(Val(itmamt) + Val(vat), "0.00")
                End If
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Permissions are read for the screen name 'Purchase_invoice'. deny locks entry and browsing,
    ''' read blocks save and delete, and modify blocks delete. No matching row leaves everything
    ''' enabled. deny and read also disable transfer_button.
    ''' </summary>
    Private Sub Stock_transfer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The keyboard layout is set first. Permissions for the user named in the status bar
            ' are then applied before any data is loaded.
            lang_selection()
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@username", inventory_management.ToolStripStatusLabel3.Text)
            obj.gettable("SELECT  a.[permision]   FROM [security_master]A inner join [user_master] B on a.group_name =b.[group_name] where b.Username= @username and a.[screen_name]='Purchase_invoice'")
            If obj.dt.Rows.Count > 0 Then
                If obj.dt.Rows(0).Item(0).ToString() = "deny" Then
                    savebtn.Enabled = False
                    deletebtn.Enabled = False
                    Editbtn.Enabled = False
                    backbtn.Enabled = False
                    forwardbtn.Enabled = False
                    barcodetxt.Enabled = False
                    transfer_no_txt.Enabled = False
                    transfer_button.Enabled = False
                ElseIf obj.dt.Rows(0).Item(0).ToString() = "read" Then
                    savebtn.Enabled = False
                    deletebtn.Enabled = False
                    transfer_button.Enabled = False

                ElseIf obj.dt.Rows(0).Item(0).ToString() = "modify" Then

                    deletebtn.Enabled = False
                ElseIf obj.dt.Rows(0).Item(0).ToString() = "full permission" Then

                End If
            Else

            End If
            ' vat_status holds the VAT mode used by the total and VAT rules across the form. When
            ' settings has no row, it keeps its designer text.
            obj.gettable("select [Vat_apply_type] FROM [settings]")
            If (obj.dt.Rows.Count > 0) Then
                vat_status.Text = obj.dt.Rows(0).Item(0).ToString()
            End If
            ' The date is set through its text form, which the picker converts back with the
            ' current culture.
            transfer_date.Value = DateTime.Now.ToString
            obj.gettable("select  shop_type from [settings]")
            If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                ' Mobile Shop and Electronics shops have no expiry: the picker and grid column 3
                ' are hidden, and the batch field and column 4 are relabelled as a model number. A
                ' settings row is required here; with none, Rows(0) throws and the Catch skips the
                ' rest of the load.
                If obj.dt.Rows(0).Item(0).ToString() = "Mobile Shop" Or obj.dt.Rows(0).Item(0).ToString() = "Electronics" Then
                    expiry_datetPicker.Visible = False
                    Batchnocombo.Size = New System.Drawing.Size(157, 21)
                    Batchnocombo.Location = New System.Drawing.Point(442, 81)
                    Label11.Text = "رقم الموديل"
                    Label12.Visible = False
                    With DataGridView1.Columns.Item(4)
                        .Width = 160
                        .HeaderText = "رقم الموديل"
                    End With
                    With DataGridView1.Columns.Item(3)
                        .Visible = False
                    End With

                Else
                    expiry_datetPicker.Visible = True
                    Batchnocombo.Size = New System.Drawing.Size(60, 21)

                    Label11.Text = "تاريخ الانتهاء"
                End If
            Else
                If obj.dt.Rows(0).Item(0).ToString() = "Mobile Shop" Or obj.dt.Rows(0).Item(0).ToString() = "Electronics" Then
                    expiry_datetPicker.Visible = False
                    Batchnocombo.Size = New System.Drawing.Size(148, 21)
                    Batchnocombo.Location = New System.Drawing.Point(482, 83)
                    Label11.Text = "Model No"
                    Label12.Visible = False
                    With DataGridView1.Columns.Item(4)
                        .Width = 160
                        .HeaderText = "Model No"
                    End With
                    With DataGridView1.Columns.Item(3)
                        .Visible = False

                    End With
                Else
                    expiry_datetPicker.Visible = True
                    Batchnocombo.Size = New System.Drawing.Size(58, 21)

                    Label11.Text = "Expiry Date"
                End If

            End If
            ' invoicetypecobo gets "cash" here, but the clear() at the end sets "Cash", and that
            ' is what the form shows.
            invoicetypecobo.Text = "cash"
            umcombo.Text = "Pcs"
            Me.ActiveControl = barcodetxt
            Discounttxt.Text = ""
            vattottxt.Text = "0"
            Panel2.Visible = False
            Label20.Visible = False
            'EXP DATE
            Dim due As Date = New Date
            ' Default expiry of one year from now, the same rule clear() and qtytxt_KeyPress
            ' apply.
            expiry_datetPicker.Value = DateTime.Now.ToString
            expiry_datetPicker.Value = expiry_datetPicker.Value.AddYears(1)
            due = expiry_datetPicker.Value.Date.ToString
            userlabel.Text = inventory_management.ToolStripStatusLabel3.Text
            'supplier
            If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                ' Supplier names are grouped to remove duplicates and bound with nothing selected.
                ' The chosen supplier is shown, but save() always stores 1.
                obj.gettable("select [supplier_name_AR] FROM [Supplier_Master] GROUP BY supplier_name_AR ")
                obj.cmd.Parameters.Clear()
                suppliercombo.DataSource = obj.dt
                suppliercombo.DisplayMember = "supplier_name_AR"
                suppliercombo.ValueMember = "supplier_name_AR"
                suppliercombo.SelectedIndex = -1
            Else
                obj.gettable("select [supplier_name_EN] FROM [Supplier_Master] GROUP BY supplier_name_EN")
                obj.cmd.Parameters.Clear()
                suppliercombo.DataSource = obj.dt
                suppliercombo.DisplayMember = "supplier_name_EN"
                suppliercombo.ValueMember = "supplier_name_EN"
                suppliercombo.SelectedIndex = -1
            End If
            'DESCRIPTION
            If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                ' Product names in the UI language fill the description list, and the branch list
                ' is ordered by id.
                obj.gettable("SELECT [product_name_ar] FROM [Product_master] GROUP BY product_name_ar")
                descrtxt.DataSource = obj.dt
                descrtxt.DisplayMember = "product_name_AR"
                descrtxt.ValueMember = "product_name_AR"
                descrtxt.SelectedIndex = -1
                obj.gettable("select branch_name_ar FROM [branch_master] order by id asc ")
                branch_comp.DataSource = obj.dt
                branch_comp.DisplayMember = "branch_name_ar"
                branch_comp.ValueMember = "branch_name_ar"
                branch_comp.SelectedIndex = -1
            Else
                obj.gettable("SELECT [product_name_en] FROM [Product_master] GROUP BY product_name_en ")
                descrtxt.DataSource = obj.dt
                descrtxt.DisplayMember = "product_name_EN"
                descrtxt.ValueMember = "product_name_EN"
                descrtxt.SelectedIndex = -1
                obj.gettable("select branch_name_en FROM [branch_master] order by id asc")
                branch_comp.DataSource = obj.dt
                branch_comp.DisplayMember = "branch_name_en"
                branch_comp.ValueMember = "branch_name_en"
                branch_comp.SelectedIndex = -1

            End If

            ' Calling newnumber and then clear leaves a blank new transfer showing master plus
            ' one. The order does not matter, because clear keeps the number.
            newnumber()
            clear()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub descrtxt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles descrtxt.SelectedIndexChanged

    End Sub

    Private Sub qtytxt_Validated(sender As Object, e As EventArgs) Handles qtytxt.Validated

    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    ''' <summary>
    ''' Writes the grid as a purchase. Missing products are created, existing ones get the row's
    ''' prices, batch and unit, and a purchase_invoice header with purchase_transaction lines is
    ''' written under the next purchase number. This runs only for a new transfer (Label20 hidden);
    ''' for a loaded one it stops after the checks. Nothing goes to the stock transfer tables and
    ''' stock_transfer_no is not advanced.
    ''' </summary>
    Private Sub transfer_button_Click(sender As Object, e As EventArgs) Handles transfer_button.Click
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@branch_name", branch_comp.Text)
        If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
            obj.gettable("select  server_name from [branch_master] where branch_name_ar = @branch_name ")
        Else
            obj.gettable("select  server_name from [branch_master] where branch_name_en = @branch_name ")
        End If

        ' A branch name with no match returns no rows, and server_name_txt is then left as it is.
        ' server_name_txt is set, but nothing else here reads it.
        If obj.dt.Rows.Count > 0 Then
            server_name_txt.Text = obj.dt.Rows(0).Item(0).ToString()
        End If

        ' Everything from here on uses obj1, a second Class1 instance created for this click.
        Dim obj1 As New Class1
        Dim k As Integer = New Integer
        If transfer_no_txt.Text = "" Then
            MessageBox.Show("Transfer No Missing..!!")
            transfer_no_txt.Focus()
            Exit Sub
        End If
        If item_count.Text = 0 Then
            MessageBox.Show("There is no Items..!!")
            Exit Sub
        End If
        If Label20.Visible = True Then

        ElseIf Label20.Visible = False Then


            ' purch_no is the stored purchase_inv_no plus one, added as numbers, so 17 gives 18.
            ' The shown transfer number is refreshed the same way as in save1.
            obj1.gettable("SELECT [purchase_inv_no] FROM [invoice_no_master]")
            purch_no = obj1.dt.Rows(0).Item(0).ToString() + 1


            obj1.gettable("SELECT [stock_transfer_no] FROM [invoice_no_master]")
            transfer_no_txt.Text = ""

            transfer_no_txt.Text = obj1.dt.Rows(0).Item(0).ToString() + 1
            Dim save_msg As String
            If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                save_msg = "هل تريد الحفظ"
            Else
                save_msg = "Do you want save"
            End If
            If MsgBox(save_msg, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                Dim m As Integer
                Dim exist As String
                ' Each row with a barcode is handled in one of three ways. A barcode found as a
                ' sub_barcode is left alone. One found as a main barcode gets its prices, batch
                ' and unit updated. Any other becomes a new product.
                For k = 0 To DataGridView1.RowCount - 1
                    If DataGridView1.Item(0, k).Value <> "" Then ''product master

                        obj1.cmd.Parameters.Clear()
                        obj1.cmd.Parameters.AddWithValue("@sku_selling", DataGridView1.Item(8, k).Value)
                        obj1.cmd.Parameters.AddWithValue("@sku_cost", DataGridView1.Item(7, k).Value)
                        obj1.cmd.Parameters.AddWithValue("@batchno", DataGridView1.Item(4, k).Value)
                        obj1.cmd.Parameters.AddWithValue("@sku", DataGridView1.Item(5, k).Value)
                        obj1.cmd.Parameters.AddWithValue("@barcode", Convert.ToString(DataGridView1.Item(0, k).Value))

                        ' The five parameters added above serve the lookups and updates below
                        ' until a branch clears them.
                        obj1.gettable("SELECT sub_barcode FROM [Product_master] WHERE [sub_barcode]=  @barcode ")

                        If obj1.dt.Rows.Count > 0 Then

                        Else
                            obj1.gettable("SELECT barcode FROM [Product_master] WHERE [barcode]=  @barcode ")
                            If obj1.dt.Rows.Count > 0 Then
                                exist = obj1.dt.Rows(0).Item(0).ToString()
                                ' exist is the barcode just matched, so @exist and @barcode select
                                ' the same product and price rows.
                                obj1.cmd.Parameters.AddWithValue("@exist", exist)
                                'update sku_price and sku cost
                                obj1.execon("update Product_master set sku_selling_price = @sku_selling where [barcode]=  @barcode  ")
                                obj1.execon("update Product_master set sku_cost = @sku_cost where [barcode]=  @barcode ")
                                obj1.execon("update Product_master set batch_no = @batchno where [barcode]=  @barcode ")
                                obj1.execon("update Product_master set sku = @sku where [barcode]=  @barcode ")

                                ' A price row is matched on barcode and batch. A new batch gets a
                                ' fresh Product_price row with conversion 1, the unit as both sku
                                ' and upc, and zero upc prices.
                                obj1.gettable("SELECT barcode FROM [product_price] WHERE [barcode]=  @exist and [batch_no]= @batchno ")
                                If obj1.dt.Rows.Count > 0 Then
                                    obj1.execon("update Product_price set sku_sell_price = @sku_selling where [barcode]=  @exist and [batch_no]= @batchno")
                                    obj1.execon("update Product_price set sku_cost_price = @sku_cost where [barcode]=  @exist and [batch_no]= @batchno")
                                    obj1.execon("update Product_price set sku = @sku where [barcode]=  @barcode and [batch_no]= @batchno")

                                    'insert new price
                                Else
                                    obj1.cmd.Parameters.Clear()

                                    obj1.cmd.Parameters.AddWithValue("@sku", DataGridView1.Item(5, k).Value)
                                    obj1.cmd.Parameters.AddWithValue("@conversion", "1")
                                    obj1.cmd.Parameters.AddWithValue("@upc", DataGridView1.Item(5, k).Value)

                                    obj1.cmd.Parameters.AddWithValue("@batchno", DataGridView1.Item(4, k).Value)
                                    obj1.cmd.Parameters.AddWithValue("@sku_selling", DataGridView1.Item(8, k).Value)
                                    obj1.cmd.Parameters.AddWithValue("@sku_cost", DataGridView1.Item(7, k).Value)
                                    obj1.cmd.Parameters.AddWithValue("@upc_selling", "0")
                                    obj1.cmd.Parameters.AddWithValue("@upc_cost", "0")
                                    obj1.cmd.Parameters.AddWithValue("@barcode", Convert.ToString(DataGridView1.Item(0, k).Value))
                                    obj1.execon("insert into [Product_price] values (@barcode,@batchno,@sku,@conversion,@upc,@sku_selling,@sku_cost,@upc_selling,@upc_cost)")
                                End If

                            Else
                                'NEW INSERT
                                obj1.cmd.Parameters.Clear()
                                ' A new product's code is one more than the largest, so max 57
                                ' gives 58. An empty table, whose max is NULL, gives 1; the NULL
                                ' is caught by comparing with DBNull.Value's text.
                                obj1.gettable("SELECT max(code) FROM [Product_master]")
                                If obj1.dt.Rows(0).Item(0).ToString() = DBNull.Value.ToString() Then
                                    CODE = 1
                                Else
                                    CODE = CInt(obj1.dt.Rows(0).Item(0).ToString()) + 1
                                End If
                                obj1.cmd.Parameters.AddWithValue("@code", CODE)
                                obj1.cmd.Parameters.AddWithValue("@barcode", Convert.ToString(DataGridView1.Item(0, k).Value))
                                obj1.cmd.Parameters.AddWithValue("@category_name", Convert.ToString(DataGridView1.Item(1, k).Value))
                                ' The category code is found by name in the UI language. In Arabic
                                ' mode the grid name becomes the Arabic name and the English name
                                ' is NULL. In English mode column 12 supplies the Arabic name, or
                                ' NULL when it is empty.
                                If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                                    obj1.gettable("SELECT code FROM [Category_master] WHERE [category_nameAR]=   @category_name")
                                    obj1.cmd.Parameters.AddWithValue("@product_nameEN", DBNull.Value)
                                    obj1.cmd.Parameters.AddWithValue("@product_nameAR", DataGridView1.Item(2, k).Value)
                                Else
                                    obj1.gettable("SELECT code FROM [Category_master] WHERE [category_nameEN]=  @category_name")
                                    If DataGridView1.Item(12, k).Value = "" Then
                                        obj1.cmd.Parameters.AddWithValue("@product_nameAR", DBNull.Value)
                                    Else
                                        obj1.cmd.Parameters.AddWithValue("@product_nameAR", DataGridView1.Item(12, k).Value)
                                    End If

                                    obj1.cmd.Parameters.AddWithValue("@product_nameEN", DataGridView1.Item(2, k).Value)

                                End If

                                ' An unknown category is stored as code 0. The other values are
                                ' fixed: stock limits 0; warehouse, status, VAT flag, branch and
                                ' account type 1; and an empty sub_barcode.
                                If obj1.dt.Rows.Count > 0 Then
                                    obj1.cmd.Parameters.AddWithValue("@category", obj1.dt.Rows(0).Item(0).ToString())
                                Else
                                    obj1.cmd.Parameters.AddWithValue("@category", "0")
                                End If
                                obj1.cmd.Parameters.AddWithValue("@sku", DataGridView1.Item(5, k).Value)
                                obj1.cmd.Parameters.AddWithValue("@conversion", "1")
                                obj1.cmd.Parameters.AddWithValue("@upc", DataGridView1.Item(5, k).Value)
                                obj1.cmd.Parameters.AddWithValue("@min_stock", "0")
                                obj1.cmd.Parameters.AddWithValue("@max_stock", "0")
                                obj1.cmd.Parameters.AddWithValue("@werehouse", "1")
                                obj1.cmd.Parameters.AddWithValue("@batchno", DataGridView1.Item(4, k).Value)
                                obj1.cmd.Parameters.AddWithValue("@sku_selling", DataGridView1.Item(8, k).Value)
                                obj1.cmd.Parameters.AddWithValue("@sku_cost", DataGridView1.Item(7, k).Value)
                                obj1.cmd.Parameters.AddWithValue("@upc_selling", "0")
                                obj1.cmd.Parameters.AddWithValue("@upc_cost", "0")
                                m = 1
                                obj1.cmd.Parameters.AddWithValue("@status", m)
                                obj1.cmd.Parameters.AddWithValue("@vat_status", "1")
                                obj1.cmd.Parameters.AddWithValue("@branch", "1")
                                obj1.cmd.Parameters.AddWithValue("@sub_barcode", "")
                                obj1.cmd.Parameters.AddWithValue("@Accounts_type", "1")
                                ' Both inserts are positional, so the parameter order has to
                                ' follow each table's column order. The price row reuses the
                                ' parameters bound for the product.
                                obj1.execon("insert into [Product_master]  values (@code,@barcode,@product_nameEN,@product_nameAR,@category,@sku,@conversion,@upc,@min_stock,@max_stock,@werehouse,@status,@batchno,@sku_selling,@sku_cost,@upc_selling,@upc_cost,@vat_status,@branch,@sub_barcode,@Accounts_type)")
                                obj1.execon("insert into [Product_price] values (@barcode,@batchno,@sku,@conversion,@upc,@sku_selling,@sku_cost,@upc_selling,@upc_cost)")
                            End If
                        End If

                    End If

                Next

                ' The header takes the purchase number, the transfer's type, reference, date,
                ' discount and totals, with supplier 0.
                obj1.cmd.Parameters.Clear()
                obj1.cmd.Parameters.AddWithValue("@pur_no", purch_no)
                obj1.cmd.Parameters.AddWithValue("@tansfer_no", transfer_no_txt.Text)
                obj1.cmd.Parameters.AddWithValue("@inv_type", invoicetypecobo.Text)
                obj1.cmd.Parameters.AddWithValue("@ref_no", refernotxt.Text)
                obj1.cmd.Parameters.AddWithValue("@supp", 0)
                ' warehouse_name is a String, so the 1 becomes "1" for every line's warehouse.
                warehouse_name = 1
                obj1.cmd.Parameters.AddWithValue("@date2", transfer_date.Value)
                obj1.cmd.Parameters.AddWithValue("@time", System.DateTime.Now.ToLongTimeString)
                If Discounttxt.Text = "" Then
                    obj1.cmd.Parameters.AddWithValue("@dis", "0")
                Else
                    obj1.cmd.Parameters.AddWithValue("@dis", Discounttxt.Text)
                End If

                obj1.cmd.Parameters.AddWithValue("@grand", gross_amttxt.Text)
                obj1.cmd.Parameters.AddWithValue("@vatamt", vattottxt.Text)
                obj1.cmd.Parameters.AddWithValue("@net", Netamttxt.Text)
                obj1.cmd.Parameters.AddWithValue("@user", inventory_management.ToolStripStatusLabel3.Text)
                obj1.execon("insert into [purchase_invoice] values (@pur_no,@inv_type,@ref_no,@supp,@date2,@time,@dis,@grand,@vatamt,@net,@user)")

                Dim due As Date = New Date
                ' Lines mirror save(): the same grid columns and expiry parsing, plus the
                ' warehouse, keyed by the purchase number.
                For k = 0 To DataGridView1.RowCount - 1
                    If DataGridView1.Item(0, k).Value <> "" Then ''product master


                        obj1.cmd.Parameters.Clear()
                        obj1.cmd.Parameters.AddWithValue("@pur_no", purch_no)
                        obj1.cmd.Parameters.AddWithValue("@year", transfer_date.Value)
                        due = DataGridView1.Item(3, k).Value.ToString()
                        obj1.cmd.Parameters.AddWithValue("@EXPIRY", due)
                        obj1.cmd.Parameters.AddWithValue("@date2", transfer_date.Value)
                        obj1.cmd.Parameters.AddWithValue("@warehouse1", warehouse_name)
                        obj1.cmd.Parameters.AddWithValue("@barcode", Convert.ToString(DataGridView1.Item(0, k).Value))
                        obj1.cmd.Parameters.AddWithValue("@batch_no", Convert.ToString(DataGridView1.Item(4, k).Value))
                        obj1.cmd.Parameters.AddWithValue("@oum", Convert.ToString(DataGridView1.Item(5, k).Value))
                        obj1.cmd.Parameters.AddWithValue("@qty", Convert.ToString(DataGridView1.Item(6, k).Value))
                        obj1.cmd.Parameters.AddWithValue("@price", Convert.ToString(DataGridView1.Item(7, k).Value))
                        obj1.cmd.Parameters.AddWithValue("@amount", Convert.ToString(DataGridView1.Item(9, k).Value))
                        obj1.cmd.Parameters.AddWithValue("@vat", Convert.ToString(DataGridView1.Item(10, k).Value))
                        obj1.cmd.Parameters.AddWithValue("@item_total", Convert.ToString(DataGridView1.Item(11, k).Value))
                        obj1.execon("insert into [purchase_transaction] ([Purchase_no],[barcode],[exp_date],[batch_no],[oum],[qty],[price],[amount],[vat_percetage],[Item_total],warehouse) values (@pur_no,@barcode, @EXPIRY ,@batch_no,@oum,@qty,@price,@amount,@vat,@item_total,@warehouse1)")

                    End If
                Next
                ' Label20 is always hidden on this path, so purchase_inv_no is always advanced to
                ' the number just used.
                If Label20.Visible = True Then
                Else
                    'UPDATE NUMBER 
                    obj1.execon("update [invoice_no_master] set [purchase_inv_no] = @pur_no ")
                End If
                ' The form resets to a new transfer. stock_transfer_no was not advanced, so the
                ' next number shown is the same one.
                clear()
                newnumber()
                Me.ActiveControl = barcodetxt
            End If
        End If

    End Sub
End Class
