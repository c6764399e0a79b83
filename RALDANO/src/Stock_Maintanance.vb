' Runs a stock adjustment screen: the user scans a barcode, the current stock appears, the user
' types the counted quantity, and the grid stores the difference between counted and system stock.
' These rows are saved to Stock_Maintanance under a prefixed, numbered voucher. Load reads the
' session, settings and licences, then calls clear and newnumber. Enter on the barcode runs the
' product and stock lookup, Enter on the quantity or the add button runs insertToGrid, and F8 or
' save runs save1, then save, clear and newnumber. Every query shares obj's command parameters and
' result table, and the product_* fields carry the last lookup into insertToGrid.
Imports System.Globalization

Public Class Stock_Maintanance
    ''' <summary>
    ''' Passes through the value held by Class_db_selection, so every form that reads it sees the
    ''' same setting.
    ''' </summary>
    Public ReadOnly Property DataSharing() As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Returns the company/branch condition that every query here appends after WHERE or AND. All
    ''' calls in this form pass an empty alias.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    ''' <summary>
    ''' One shared query object for the whole form. Each query first sets or clears
    ''' obj.cmd.Parameters and reads its rows from obj.dt, so a later query replaces the table an
    ''' earlier one filled.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' Form-level counter that save uses as its row loop variable.
    ''' </summary>
    Dim p As Integer = 0
    Dim WH As String
    ''' <summary>
    ''' edit_all_inv_status comes from the settings table. When it equals "No", save and delete
    ''' refuse vouchers that loadVoucher marked as closed. expire_check holds the expire_check
    ''' licence flag read at load.
    ''' </summary>
    Dim edit_all_inv_status, expire_check As String
    ''' <summary>
    ''' Voucher type name used to find the prefix and counter row in voucher_type_master.
    ''' </summary>
    Public Parent_Voucher As String
    Dim UserId, UserName, CompanyId, BranchId, financial_Year, language As String
    Dim MainFormShared As System.Windows.Forms.Form
    ''' <summary>
    ''' Voucher prefix read by newnumber. The back and forward buttons strip it to get the numeric
    ''' part; when it is empty or unset they treat the whole text as a number.
    ''' </summary>
    Dim INV_ABR As String
    ''' <summary>
    ''' Counter value plus one, shown as the next voucher number and written back by updateInv_no
    ''' when a new voucher is saved.
    ''' </summary>
    Dim new_number As Integer

    ''' <summary>
    ''' Set by the barcode lookup and refreshed by insertToGrid. The item id decides whether a
    ''' scanned product replaces an existing grid row.
    ''' </summary>
    Dim product_itemId As String
    Dim product_ProductId As String
    ''' <summary>
    ''' Units per carton from the last barcode lookup, forced to at least 1. insertToGrid uses it to
    ''' turn "cartons/pieces" text into pieces.
    ''' </summary>
    Dim product_conversion As Decimal = 1
    Dim product_totalStock As Decimal = 0

    ''' <summary>
    ''' Alias for stock_available_txt1. The barcode handler writes the stock through this name, and
    ''' insertToGrid reads the same box directly.
    ''' </summary>
    Private ReadOnly Property stock_counttxt() As TextBox
        Get
            Return stock_available_txt1
        End Get
    End Property

#Region "Handles"
    '======================================================================================================================================= Handles
    Private Sub Stock_Maintanance_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any failure during setup shows one message box, and the steps after the failing one are
        ' skipped, including clear and newnumber.
        Try

            ' Must be set before newnumber, updateInv_no and the forward button, because they all
            ' filter voucher_type_master by this name.
            Parent_Voucher = "Stock Adjustment"

            ' -- SESSION VARIABLES
            UserId = Class_sharedData.UserId
            UserName = Class_sharedData.Username
            CompanyId = Class_sharedData.company_id
            BranchId = Class_sharedData.branch_id
            language = Class_sharedData.Language
            MainFormShared = Class_sharedData.MainForm

            ' --------------------------------------------------- End SESSION VARIABELS

            financial_Year = Class_sharedData.financialYear

            ' Apply date format to entrydate picker
            ClassFormControls.ApplyDateFormat(entrydate, "date")
            '====================================

            ' ============================  Setting  ================================
            ' ------------- Loading Units Combobox
            obj.gettable("select [Unit_name_EN] FROM [unit_master] where " & GetCompanyBranchFilter(""))
            ' Clears leftover parameters so the next command on obj does not carry them.
            obj.cmd.Parameters.Clear()
            umcombo.DataSource = obj.dt
            umcombo.DisplayMember = "Unit_name_EN"
            umcombo.ValueMember = "Unit_name_EN"
            ' Starts with no unit selected. The barcode lookup later sets the unit by text.
            umcombo.SelectedIndex = -1
            ' ------------- Format of Grid View
            With Me.DataGridView1

                .ColumnHeadersDefaultCellStyle.BackColor = Color.LightSeaGreen
                .ColumnHeadersDefaultCellStyle.ForeColor = Color.Black
                .EnableHeadersVisualStyles = False
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
                .ColumnHeadersHeight = 30
                .RowHeadersVisible = False
                .BackgroundColor = Color.White
                .BorderStyle = BorderStyle.None
                .AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke

            End With
            ' -------------

            obj.gettable("select edit_all_inv FROM [settings] where " & GetCompanyBranchFilter("") & "")
            ' Without a settings row the status stays unset, so the closed-voucher check cannot
            ' match "No" and closed vouchers remain editable.
            If obj.dt.Rows.Count > 0 Then
                edit_all_inv_status = obj.dt.Rows(0).Item(0).ToString
            End If

            lang_selection()

            ' Expects a screen_license row for multi_warehouse. Rows(0) is read directly, so a
            ' missing row raises and ends the load here.
            obj.gettable("SELECT [license] FROM [screen_license] where screen_name='multi_warehouse'")
            If obj.dt.Rows(0).Item(0).ToString = "1" Then
                warehouse_comp.Enabled = True
            Else
                warehouse_comp.Enabled = False
            End If

            ' Like the row above, this needs an expire_check row to exist.
            obj.gettable("SELECT [license] FROM [screen_license] where screen_name='expire_check'")
            expire_check = obj.dt.Rows(0).Item(0).ToString

            ' clear resets the fields first. newnumber then fills the voucher box with prefix plus
            ' counter plus one.
            clear()
            newnumber()
            Me.ActiveControl = Barcodetxt

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Applies the session language's culture and keyboard again as the form closes.
    ''' </summary>
    Private Sub Stock_Maintanance_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        lang_selection()
    End Sub

    ''' <summary>
    ''' Form-level shortcuts: F8 saves and F5 starts a new voucher. Returning True consumes the key
    ''' so the focused control never receives it.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Try

            Select Case keyData
                Case Keys.F8
                    save1()
                    Return True

                Case Keys.F5
                    clear()
                    newnumber()
                    Me.ActiveControl = Barcodetxt
                    Return True

            End Select
            ' Any other key goes through normal processing.
            Return MyBase.ProcessCmdKey(msg, keyData)
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")

        End Try
        ' Reached only when a shortcut handler raised; the key is then reported as not handled.
        Return False
    End Function
#End Region


#Region "Lang_selection"
    '======================================================================================================================================= Language_selection
    Private Sub lang_selection()
        ' Any language value other than "AR" falls back to English.
        If language = "AR" Then
            languageAR()
        Else
            languageEN()
        End If
    End Sub

    Sub languageEN()
        Try
            ' Sets the UI culture and switches the keyboard to the first installed input language.
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("EN")
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(0)
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    Sub languageAR()
        Try
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("AR")
            ' Uses the second installed input language. With only one installed, the index raises
            ' and the catch shows the error.
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(1)
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
#End Region


#Region "Functions"
    '======================================================================================================================================= Clear
    Sub clear()
        ' Resets the entry fields and grid for a new voucher. It does not touch the voucher
        ' number; newnumber normally follows.
        Try
            refernotxt.Text = ""
            item_count.Text = "0"
            Barcodetxt.Text = ""
            descrtxt.Text = ""
            qtytxt.Text = ""
            stock_available_txt1.Text = ""

            ' Clearing the closed marker makes the next voucher count as open for the
            ' closed-voucher checks in save1 and deletebtn.
            Label36.Text = ""
            Label36.Visible = False

            entrydate.Value = DateTime.Now
            DataGridView1.Rows.Clear()
            ' Restores row deletion, which loadVoucher turns off for a loaded voucher.
            DataGridView1.AllowUserToDeleteRows = True
            Me.ActiveControl = Barcodetxt

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    '======================================================================================================================================= New Number
    Sub newnumber()
        Try

            ' voucher_no_start holds the last number issued. For example, prefix "SA" and start 14
            ' show "SA15".
            obj.gettable("SELECT [voucher_prefix], [voucher_no_start] FROM [voucher_type_master] WHERE " & GetCompanyBranchFilter("") & " AND voucher_name=N'" & Parent_Voucher & "'")
            ' If no voucher type row exists, the number box and INV_ABR keep their previous
            ' values.
            If obj.dt.Rows.Count > 0 Then
                INV_ABR = obj.dt.Rows(0).Item(0).ToString
                ' Val reads a non-numeric or empty counter as 0, so the first number shown is 1.
                new_number = Val(obj.dt.Rows(0).Item(1).ToString) + 1

                invoicenotxt.Text = INV_ABR & new_number
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    '======================================================================================================================================= Save (1)
    Sub save1()
        ' Validates, confirms and then either replaces an existing voucher or saves a new one.
        ' After a successful save, clear and newnumber run so the screen is ready for the next
        ' voucher.
        Try

            ' item_count is the grid row count kept by insertToGrid, loadVoucher and the row
            ' removals, so "0" means nothing was entered.
            If invoicenotxt.Text = "" Then
                MessageBox.Show("Transaction No Missing..!!")
                invoicenotxt.Focus()

            ElseIf item_count.Text = "" OrElse Val(item_count.Text) = 0 Then
                MessageBox.Show("There are no items to save..!!")

            ElseIf Label36.Text = "Close" AndAlso edit_all_inv_status = "No" Then

                ' Blocks saving only when the loaded voucher's status was "Close" and the setting
                ' forbids editing all vouchers.
                MsgBox("تم إغلاق هذه الفاتورة     This invoice has been closed.", MsgBoxStyle.Information, "Closed Invoice")
            Else
                ' Looks up the voucher number to decide between replacing and inserting.
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@voucher_no", invoicenotxt.Text)
                obj.gettable("SELECT [voucher_no] FROM [Stock_Maintanance] WHERE voucher_no=@voucher_no   AND " & GetCompanyBranchFilter(""))
                If obj.dt.Rows.Count > 0 Then
                    If MsgBox(inventory_management.save_msg, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then


                        ''''''' DELETE Stock Maintanance  '''''''''''
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@voucher_no", invoicenotxt.Text)
                        ' Editing an existing voucher deletes all its rows, then save inserts the
                        ' grid again. The counter is not moved, because the number was already
                        ' issued.
                        obj.execon("DELETE FROM [Stock_Maintanance] WHERE voucher_no=@voucher_no   AND " & GetCompanyBranchFilter(""))

                        save()
                        clear()
                        newnumber()
                        Me.ActiveControl = Barcodetxt

                    End If
                Else
                    If MsgBox(inventory_management.save_msg, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        ' A new voucher first advances the counter to the number shown, so
                        ' newnumber afterwards offers the next one. For example, saving "SA15"
                        ' sets the start to 15, and the next voucher is "SA16".
                        updateInv_no()
                        save()
                        clear()
                        newnumber()
                        Me.ActiveControl = Barcodetxt
                    End If
                End If


            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    '======================================================================================================================================= Save Sales Invoice (3)
    Sub save()
        Try
            ' One timestamp is taken before the loop, so time, entryDate and editDate match on
            ' every row of this save.
            Dim str As String = ClassFormControls.FormatDbDateTime(DateTime.Now)

            For p = 0 To DataGridView1.RowCount - 1

                ' Rows whose first (barcode) cell is empty are skipped, such as a blank new-row
                ' placeholder.
                If DataGridView1.Item(0, p).Value Is Nothing OrElse DataGridView1.Item(0, p).Value.ToString.Trim = "" Then
                    Continue For
                End If
                Dim itemId As String = DataGridView1.Item("ItemId", p).Value?.ToString

                Dim um As String = DataGridView1.Item("Unit", p).Value?.ToString

                ' An empty quantity cell is stored as 0. A non-numeric value makes Convert raise,
                ' and the Throw below passes that to save1.
                Dim Quantity As Decimal = Convert.ToDecimal(If(DataGridView1.Item("Qty", p).Value Is Nothing, 0, DataGridView1.Item("Qty", p).Value))
                ' Rows with no warehouse value are saved to warehouse "1".
                Dim warehouse As String = If(DataGridView1.Item("warehouse", p).Value?.ToString, "1")

                ' A missing serial falls back to the row position plus one; for example, the third
                ' row gets "3".
                Dim sl As String = If(DataGridView1.Item("sl", p).Value?.ToString, (p + 1).ToString)


                ' Size
                Dim Size As String = If(DataGridView1.Item("sizeCombo", p).Value IsNot Nothing AndAlso Not IsDBNull(DataGridView1.Item("sizeCombo", p).Value),
                                       DataGridView1.Item("sizeCombo", p).Value.ToString(), "")

                ' Color
                Dim Color As String = If(DataGridView1.Item("colorCombo", p).Value IsNot Nothing AndAlso Not IsDBNull(DataGridView1.Item("colorCombo", p).Value),
                                         DataGridView1.Item("colorCombo", p).Value.ToString(), "")
                '==================================================================================================================================================================================

                ' Clear command parameters
                obj.cmd.Parameters.Clear()

                ' Insert data into Stock_Maintanance table
                ' -----------------------------------------------------
                obj.cmd.Parameters.AddWithValue("@company", Class_sharedData.company_id)
                obj.cmd.Parameters.AddWithValue("@branch", Class_sharedData.branch_id)
                obj.cmd.Parameters.AddWithValue("@voucher_no", invoicenotxt.Text)
                ' Only the date part of the picker is stored in date; the time column gets the
                ' shared timestamp.
                obj.cmd.Parameters.AddWithValue("@date", entrydate.Value.ToString("yyyy-MM-dd"))
                obj.cmd.Parameters.AddWithValue("@time", str)

                obj.cmd.Parameters.AddWithValue("@username", UserId)
                obj.cmd.Parameters.AddWithValue("@financial_year", financial_Year)
                ' Every saved row gets status "1", so saving never writes the "Close" status that
                ' loadVoucher checks for.
                obj.cmd.Parameters.AddWithValue("@status", "1")

                obj.cmd.Parameters.AddWithValue("@entryDate", str)
                obj.cmd.Parameters.AddWithValue("@editDate", str)
                obj.cmd.Parameters.AddWithValue("@itemid", itemId)
                obj.cmd.Parameters.AddWithValue("@um", If(um, ""))
                obj.cmd.Parameters.AddWithValue("@qty", Quantity)

                obj.cmd.Parameters.AddWithValue("@warehouse", warehouse)
                obj.cmd.Parameters.AddWithValue("@sl_no", sl)
                obj.cmd.Parameters.AddWithValue("@size", Size)
                obj.cmd.Parameters.AddWithValue("@color", Color)


                ' Execute the SQL command to insert data into Stock_Maintanance table
                obj.execon("INSERT INTO [Stock_Maintanance] " &
                           "  ([company], [branch], [voucher_no], [date],  [time],      [itemid],  [exp_date], [batch_no], [um],    [qty],       [warehouse], [status], [sl_no],   [size],  [color],     [username], [financial_year], [entryDate], [editDate]) " &
                           "VALUES " &
                           "  (@company, @branch, @voucher_no, @date,  @time,     @itemid,  NULL,       NULL,     @um,    @qty,      @warehouse, @status, @sl_no,   @size,  @color,    @username, @financial_year, @entryDate, @editDate)")

            Next

        Catch ex As Exception
            ' Rethrows so save1's handler shows the error, and save1 then skips clear and
            ' newnumber.
            Throw
        End Try
    End Sub

    '======================================================================================================================================= update Inv no
    Private Sub updateInv_no()
        ' Stores the shown number as the new counter value. It must run after newnumber has set
        ' new_number and INV_ABR.
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@inv_no1", new_number)
        obj.execon("UPDATE [voucher_type_master] SET [voucher_no_start] = @inv_no1 WHERE " & GetCompanyBranchFilter("") & "   AND voucher_name=N'" & Parent_Voucher & "'")
    End Sub

    '======================================================================================================================================= loadVoucher
    Private Sub loadVoucher(voucher_no As String)
        ' Loads one voucher's rows into the grid for viewing or editing. It is called by the back
        ' and forward buttons with the number they computed.
        Try
            DataGridView1.Rows.Clear()
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@voucher_no", voucher_no)
            obj.cmd.Parameters.AddWithValue("@company", CompanyId)
            obj.cmd.Parameters.AddWithValue("@branch", BranchId)

            ' LEFT JOIN keeps voucher rows whose product is missing from the search table. B may
            ' match a row with a null company or branch as well as the same ones. Rows come back
            ' in serial order.
            obj.gettable("SELECT " &
         "A.[voucher_no],  " &
         "ISNULL(B.[barcode], '') AS barcode, " &
         "       A.[itemid],  " &
         "    ISNULL(B.[ProductId], 0) AS ProductId, " &
         "       B.product_name_EN, B.product_name_AR, " &
         "         " &
         "          A.[date],  " &
         "         A.[um],  " &
         "           A.[qty],  " &
         "             A.[warehouse],  " &
         "           A.[status],  " &
         "          A.[sl_no],  " &
         "           A.[size],  " &
         "          A.[color], " &
         "         A.[batch_no]  " &
         " FROM  [Stock_Maintanance] A  " &
         "                             LEFT JOIN [product_master_quick_search] B  " &
         "                     ON A.itemid = B.itemid  " &
         "                                  AND (B.company = A.company OR B.company IS NULL)    " &
         "      AND (B.branch = A.branch OR B.branch IS NULL) " &
         "  WHERE A.voucher_no=@voucher_no " &
         "                    AND A.company=@company " &
         "                    AND A.branch=@branch " &
         "                  ORDER BY A.[sl_no]")

            If obj.dt.Rows.Count > 0 Then

                ' Status and date are taken from the first row only, which assumes every row of a
                ' voucher shares them.
                Dim status As String = obj.dt.Rows(0).Item("status").ToString

                If status = "Close" Then
                    Label36.Visible = True
                    Label36.Text = "Close"
                Else
                    Label36.Text = ""
                    Label36.Visible = False
                End If

                ' The stored date text is converted back, so the picker shows the voucher's date.
                entrydate.Value = Convert.ToDateTime(obj.dt.Rows(0).Item("date").ToString())

                For p As Integer = 0 To obj.dt.Rows.Count - 1
                    ' When the product has no barcode or no match, the item id is shown in the
                    ' barcode column. This keeps the row non-empty, so save does not skip it.
                    Dim barcode As String = If(IsDBNull(obj.dt.Rows(p).Item("barcode")) OrElse obj.dt.Rows(p).Item("barcode").ToString = "",
                               obj.dt.Rows(p).Item("itemid").ToString,
                               obj.dt.Rows(p).Item("barcode").ToString)

                    Dim item_No As String = obj.dt.Rows(p).Item("itemid").ToString
                    Dim ProductId As String = If(Not IsDBNull(obj.dt.Rows(p).Item("ProductId")), obj.dt.Rows(p).Item("ProductId").ToString, "")


                    Dim descr As String
                    If language = "AR" Then
                        descr = obj.dt.Rows(p).Item("product_name_AR").ToString
                    Else
                        descr = obj.dt.Rows(p).Item("product_name_EN").ToString
                    End If

                    Dim um As String = obj.dt.Rows(p).Item("um").ToString


                    Dim Quantity As String = obj.dt.Rows(p).Item("qty").ToString



                    Dim warehouse As String = obj.dt.Rows(p).Item("warehouse").ToString()
                    Dim sl As String = obj.dt.Rows(p).Item("sl_no").ToString()

                    Dim size_i As String = obj.dt.Rows(p).Item("size").ToString()
                    Dim color_i As String = obj.dt.Rows(p).Item("color").ToString()

                    ' Values follow the grid column order that insertToGrid also uses. The last
                    ' "X" is the remove-button text.
                    DataGridView1.Rows.Add(barcode, descr, um, Quantity, size_i, color_i, warehouse, item_No, ProductId, sl, "X")

                Next

                ' Blocks the grid's built-in row deletion for a loaded voucher; clear turns it
                ' back on.
                DataGridView1.AllowUserToDeleteRows = False
                item_count.Text = DataGridView1.RowCount.ToString()
            Else
                ' A number with no rows, such as one past the last saved voucher, shows this
                ' message and resets the screen; the number box keeps the requested number.
                MsgBox("Invalid voucher number or not found.", MsgBoxStyle.Information, "Not Found")
                clear()
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

#End Region

#Region "Buttons_Handles"
    '======================================================================================================================================= Save Button
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        ' Same path as the F8 shortcut.
        save1()
    End Sub

    '======================================================================================================================================= Clear Button
    Private Sub clearbtn_Click(sender As Object, e As EventArgs) Handles clearbtn.Click
        ' Same as F5, except focus is not moved to the barcode box.
        clear()
        newnumber()
    End Sub

    '======================================================================================================================================= delete Button
    Private Sub deletebtn_Click(sender As Object, e As EventArgs) Handles deletebtn.Click
        Try

            ' Deletion follows the same missing-number and closed-voucher rules as save1.
            If invoicenotxt.Text = "" Then
                MessageBox.Show("Transaction No Missing..!!")
                invoicenotxt.Focus()

            ElseIf Label36.Text = "Close" AndAlso edit_all_inv_status = "No" Then

                MsgBox("تم إغلاق هذه الفاتورة     This invoice has been closed.", MsgBoxStyle.Information, "Closed Invoice")
            Else
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@voucher_no", invoicenotxt.Text)
                obj.gettable("SELECT [voucher_no] FROM [Stock_Maintanance] WHERE voucher_no=@voucher_no   AND " & GetCompanyBranchFilter(""))
                If obj.dt.Rows.Count > 0 Then
                    ' Confirm deletion
                    If MsgBox(inventory_management.del_msg, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                        '------------------------------------------------------------------------DELETE Stock Maintanance '''''''''''
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@voucher_no", invoicenotxt.Text)
                        ' Removes every row of the voucher. The counter is left unchanged, so the
                        ' deleted number is not reissued.
                        obj.execon("DELETE FROM [Stock_Maintanance] WHERE voucher_no=@voucher_no   AND " & GetCompanyBranchFilter(""))
                        clear()
                        newnumber()
                        Me.ActiveControl = Barcodetxt
                    End If
                Else
                    MsgBox("Voucher not found.", MsgBoxStyle.Information, "Not Found")
                End If
            End If


        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    '======================================================================================================================================= Exit Button
    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub


    Private Sub invoicenotxt_TextChanged(sender As Object, e As EventArgs)
    End Sub

    '======================================================================================================================================= Backward Button
    Private Sub backbtn_Click(sender As Object, e As EventArgs) Handles backbtn.Click
        Try

            ' Steps back one voucher. With prefix "SA", "SA15" becomes "SA14", and that voucher is
            ' loaded.
            If INV_ABR <> "" Then

                ' Replace removes the prefix wherever it appears in the text, and Val reads the
                ' digits that remain.
                Dim numericPart As String = Replace(invoicenotxt.Text, INV_ABR, "")
                Dim num As Integer = Val(numericPart)


                ' Stops at 0, so the lowest number it loads is prefix plus 0.
                If num <= 0 Then
                    Exit Sub
                Else
                    num -= 1
                    invoicenotxt.Text = INV_ABR & num
                    loadVoucher(invoicenotxt.Text)
                End If

            Else
                ' Without a prefix the whole text is treated as the number, and the number shown
                ' has no prefix.
                If Val(invoicenotxt.Text) = 0 Then
                    Exit Sub
                Else
                    invoicenotxt.Text = (Val(invoicenotxt.Text) - 1).ToString
                    loadVoucher(invoicenotxt.Text)

                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try

    End Sub
    '======================================================================================================================================= Forward Button
    Private Sub forwardbtn_Click(sender As Object, e As EventArgs) Handles forwardbtn.Click
        Try

            ' Reads the current counter so forward stops at the newest number.
            obj.gettable("SELECT voucher_no_start FROM [voucher_type_master] where [voucher_name]= N'" & Parent_Voucher & "' and  " & GetCompanyBranchFilter("") & " ")
            If obj.dt.Rows.Count > 0 Then

                Dim num_start As Integer = Val(obj.dt.Rows(0).Item(0).ToString)

                If INV_ABR <> "" Then

                    Dim numericPart As String = Replace(invoicenotxt.Text, INV_ABR, "")
                    Dim num As Integer = Val(numericPart)


                    ' Moves up only while the current number is at most the counter. With start
                    ' 14, "SA14" goes to "SA15", which is the number newnumber offers, and "SA15"
                    ' stays where it is.
                    If num > num_start Then
                        Exit Sub
                    Else
                        num += 1
                        invoicenotxt.Text = INV_ABR & num
                        loadVoucher(invoicenotxt.Text)
                    End If

                Else

                    If Val(invoicenotxt.Text) > num_start Then
                        Exit Sub
                    Else
                        invoicenotxt.Text = (Val(invoicenotxt.Text) + 1).ToString
                        loadVoucher(invoicenotxt.Text)
                    End If

                End If

            End If



        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub refernotxt_TextChanged(sender As Object, e As EventArgs) Handles refernotxt.TextChanged

    End Sub

    '======================================================================================================================================= refernotext keypress
    Private Sub refernotxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles refernotxt.KeyPress
        ' Enter in the reference box moves focus to the barcode box.
        If Asc(e.KeyChar) = Keys.Enter Then
            Me.ActiveControl = Barcodetxt
        End If
    End Sub


#End Region 'handles

#Region "Handles Barcode_text_change"

    Private Sub Barcodetxt_TextChanged(sender As Object, e As EventArgs) Handles Barcodetxt.TextChanged

    End Sub


    '======================================================================================================================================= Barcodetext keypress
    Private Sub Barcodetxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Barcodetxt.KeyPress

        Try

            ' Only Enter triggers the lookup; other keys type normally.
            If Asc(e.KeyChar) = Keys.Enter Then

                ' Enter on an empty barcode moves on to the description instead of looking up.
                If Barcodetxt.Text.Trim = "" Then
                    descrtxt.Text = ""
                    descrtxt.Focus()
                    Exit Sub
                End If

                ' Declare outside the If blocks
                Dim ProductId As Integer = 0
                Dim Stock_Count As Decimal = 0
                Dim _conversion As Decimal = 0
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@barcode", Barcodetxt.Text.Trim)
                ' Both branches read the same columns. The second avoids square-bracket
                ' identifiers so it runs on the other selected database server.
                If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                    obj.gettable("SELECT [barcode], [product_name_EN], [product_name_AR], [batch_no], [unit], [warehouse], [itemId], [ProductId], [conversion] FROM [product_master_quick_search] " &
             "WHERE barcode = @barcode and " & GetCompanyBranchFilter(""))
                Else
                    obj.gettable("SELECT barcode, product_name_EN, product_name_AR, batch_no, unit, warehouse, itemId, ProductId, conversion FROM product_master_quick_search " &
                                 "WHERE barcode = @barcode and " & GetCompanyBranchFilter(""))

                End If

                If obj.dt.Rows.Count > 0 Then
                    obj.cmd.Parameters.Clear()

                    ' Show product description based on language
                    If language = "AR" Then
                        descrtxt.Text = obj.dt.Rows(0).Item("product_name_AR").ToString()
                    Else
                        descrtxt.Text = obj.dt.Rows(0).Item("product_name_EN").ToString()
                    End If

                    umcombo.Text = (obj.dt.Rows(0).Item("unit").ToString)
                    WH = obj.dt.Rows(0).Item("warehouse").ToString
                    product_itemId = obj.dt.Rows(0).Item("itemId").ToString()
                    product_ProductId = obj.dt.Rows(0).Item("ProductId").ToString()

                    ' 2) تحويل ProductId إلى عدد صحيح
                    ProductId = Val(obj.dt.Rows(0).Item("ProductId").ToString)

                    ' 3) قراءة معامل التحويل (لكم-> قطع)
                    _conversion = Val(obj.dt.Rows(0).Item("conversion").ToString)

                    ' A missing or non-positive conversion is treated as 1, so stock is shown as a
                    ' plain count.
                    If _conversion <= 0 Then _conversion = 1
                    product_conversion = _conversion
                    If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                        ' Adds up all stock rows of the product, converted to pieces, then rounds
                        ' to a whole number. The second branch writes the same sum with COALESCE
                        ' and a zero default.
                        obj.gettable("SELECT CAST(ROUND(SUM(ISNULL(CurrentStock,0) * ISNULL(conversion,1)),0) AS INT) AS CurrentStock FROM [STOCK] " &
             "WHERE  ProductId = " & ProductId & "  and  " & GetCompanyBranchFilter("") & " ")
                    Else
                        obj.gettable("SELECT CAST(ROUND(COALESCE(SUM(CurrentStock * COALESCE(conversion,1)),0),0) AS INTEGER) AS CurrentStock FROM stock " &
             "WHERE ProductId = " & ProductId & " AND " & GetCompanyBranchFilter(""))
                    End If


                    If obj.dt.Rows.Count > 0 Then
                        Stock_Count = Val(obj.dt.Rows(0).Item(0).ToString)
                    End If
                    product_totalStock = Stock_Count

                    ' Splits pieces into cartons/pieces. For example, 29 pieces at 12 per carton
                    ' shows "2/5", and -29 shows "-2/5".
                    If _conversion = 1 Then
                        stock_counttxt.Text = Stock_Count.ToString
                    Else
                        Dim isNegative As String = If(Stock_Count < 0, "-", "")
                        Dim absStock As Decimal = Math.Abs(Stock_Count)
                        ' Truncation and Mod work on the absolute value, and the sign is put back
                        ' as a prefix, so a negative stock does not produce negative pieces.
                        Dim cartons As Integer = Convert.ToInt32(Math.Truncate(absStock / _conversion))
                        Dim pieces As Integer = Convert.ToInt32(absStock Mod _conversion)
                        stock_counttxt.Text = isNegative & cartons & "/" & pieces
                    End If
                    qtytxt.Focus()
                Else
                    ' An unknown barcode shows stock 0 and selects the text so the next scan
                    ' replaces it.
                    stock_counttxt.Text = "0"
                    MsgBox("Barcode not found: " & Barcodetxt.Text, MsgBoxStyle.Information, "Not Found")
                    Barcodetxt.SelectAll()
                End If
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub


    Private Sub qtytxt_TextChanged(sender As Object, e As EventArgs) Handles qtytxt.TextChanged
    End Sub

    '======================================================================================================================================= qty inv keypress
    Private Sub qtytxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles qtytxt.KeyPress
        Try

            If Asc(e.KeyChar) = Keys.Enter Then

                ' Input longer than nine characters is discarded without a message.
                If qtytxt.Text.Length > 9 Then
                    qtytxt.Text = ""
                    Exit Sub
                End If

                insertToGrid()

            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub


    '================================================================== insertToGrid
    Private Sub insertToGrid()

        ' Turns the entered count into an adjustment row: quantity typed minus current stock. It
        ' needs a barcode, a description and a quantity.
        If Barcodetxt.Text.Trim = "" Then
            MessageBox.Show("Barcode is missing..!!")
            Barcodetxt.Focus()

        ElseIf descrtxt.Text.Trim = "" Then
            MessageBox.Show("Description is missing..!!")
            descrtxt.Focus()

        ElseIf qtytxt.Text.Trim = "" Then
            MsgBox("Please fill Qty.", MsgBoxStyle.Information, "Required")
            qtytxt.Focus()
        Else

            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@barcode", Barcodetxt.Text)
            ' Looks the barcode up again, untrimmed this time, to refresh the item and product
            ' ids. If there is no match, nothing is added and no message is shown.
            obj.gettable("select    [product_name_EN] ,[product_name_AR],itemid,ProductId from product_master_quick_search  where barcode = @barcode and  " & GetCompanyBranchFilter("") & " ")
            obj.cmd.Parameters.Clear()
            If obj.dt.Rows.Count > 0 Then

                product_itemId = obj.dt.Rows(0).Item("itemId").ToString
                product_ProductId = obj.dt.Rows(0).Item("ProductId").ToString

                Dim cartons As Decimal = 0

                Dim outPut As Decimal = 0

                ' Stock shown as "cartons/pieces" means a conversion above 1, and both sides are
                ' then compared in pieces when the quantity also uses a slash.
                If stock_available_txt1.Text.Contains("/") Then
                    Dim qtyParts As String() = stock_available_txt1.Text.Split("/"c)

                    If qtytxt.Text.Contains("/") Then
                        ' Format: Cartons/Pieces (e.g., "5/9")
                        Dim parts() As String = qtytxt.Text.Split("/"c)

                        ' Counted "3/0" against stock "2/5" at 12 per carton gives 36 - 29 = 7.
                        ' For stock "-2/5" the pieces get the minus sign too: -24 - 5 = -29.
                        Dim qty1_total As Decimal = (Val(qtyParts(0)) * product_conversion) + If(qtyParts(0).TrimStart().StartsWith("-"), -1, 1) * If(qtyParts.Length > 1, Val(qtyParts(1)), 0)
                        Dim qty2_total As Decimal = (Val(parts(0)) * product_conversion) + If(parts.Length > 1, Val(parts(1)), 0)

                        outPut = qty2_total - qty1_total
                    Else
                        ' A quantity without a slash is compared only with the carton part. For
                        ' example, "3" against "2/5" gives 1, and the pieces are ignored.
                        cartons = Val(qtyParts(0))
                        outPut = Val(qtytxt.Text) - cartons
                    End If
                Else
                    ' Plain stock: typing 7 against stock 10 stores -3. Empty stock text reads as
                    ' 0, so the quantity is stored as typed.
                    cartons = Val(stock_available_txt1.Text)
                    outPut = Val(qtytxt.Text) - cartons
                End If

                Dim row As DataGridViewRow = Nothing
                ' Finds an existing row for the same item id, so the same product is never listed
                ' twice.
                For Each r As DataGridViewRow In DataGridView1.Rows
                    If r.Cells("ItemId").Value IsNot Nothing AndAlso r.Cells("ItemId").Value.ToString() = product_itemId Then
                        row = r
                        Exit For
                    End If
                Next

                ' Scanning a product again replaces its quantity, barcode, unit and warehouse
                ' rather than adding to them. Size, color and serial are kept.
                If row IsNot Nothing Then
                    ' Update existing row
                    row.Cells("barcode").Value = Barcodetxt.Text
                    row.Cells("Description").Value = descrtxt.Text
                    row.Cells("Unit").Value = umcombo.Text
                    row.Cells("Qty").Value = outPut
                    row.Cells("warehouse").Value = WH
                Else
                    ' Insert new row
                    Dim num As Integer = DataGridView1.RowCount + 1
                    ' The serial is the row count plus one, computed before the new row is added.
                    DataGridView1.Rows.Add(Barcodetxt.Text, descrtxt.Text, umcombo.Text, outPut, "", "", WH, product_itemId, product_ProductId, num, "X")
                End If

                Barcodetxt.Text = ""
                descrtxt.Text = ""
                qtytxt.Text = ""
                stock_available_txt1.Text = ""

                item_count.Text = DataGridView1.RowCount.ToString()
                Barcodetxt.Focus()

            End If
        End If

    End Sub

#End Region

#Region "Handles_ComboBoxes"

    Private Sub descrtxt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles descrtxt.SelectedIndexChanged

    End Sub

    Private Sub warehouse_comp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles warehouse_comp.SelectedIndexChanged

    End Sub

    Private Sub warehouse_comp_LostFocus(sender As Object, e As EventArgs) Handles warehouse_comp.LostFocus

    End Sub

#End Region

#Region "Handles Grid View"
    '======================================================================================================================================= Grid view
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        Dim str As String
        ' Only clicks on the del_btn column remove rows.
        If DataGridView1.Columns(e.ColumnIndex).Name = "del_btn" Then
            ' Rows with an empty barcode are ignored, as are rows whose remove cell is read-only.
            If DataGridView1.CurrentRow.Cells("barcode").Value <> "" Then
                If DataGridView1.CurrentRow.Cells("del_btn").ReadOnly = False Then


                    If language = "AR" Then
                        str = "هل تريد إزالة هذا المنتج"
                    Else
                        str = "Do you want Remove this Product"
                    End If

                    If MsgBox(str, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ' Removes the current row after confirmation and recounts the items.
                        DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
                        item_count.Text = DataGridView1.RowCount.ToString()
                    Else
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

        Else

        End If
    End Sub

    Private Sub DataGridView1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DataGridView1.KeyPress
    End Sub

    '======================================================================================================================================= Grid view (deleterow)
    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown


        Try
            ' The Delete key removes only the first selected row, and only after confirmation.
            If e.KeyCode = Keys.Delete Then
                If DataGridView1.SelectedRows.Count > 0 Then
                    ' Marks the key as handled before asking, so the grid does not also process
                    ' the Delete key on its own.
                    e.Handled = True
                    Dim str As String

                    If language = "AR" Then
                        str = "هل تريد إزالة هذا المنتج"
                    Else
                        str = "Remove this item?"
                    End If

                    If MsgBox(str, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        DataGridView1.Rows.Remove(DataGridView1.SelectedRows(0))
                        item_count.Text = DataGridView1.RowCount.ToString()
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub addbtn_Click(sender As Object, e As EventArgs) Handles addbtn.Click
        ' Same path as Enter in the quantity box, but without the nine-character limit.
        insertToGrid()
    End Sub

    '======================================================================================================================================= Grid View (Qty colors)
    Private Sub DataGridView1_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
        Try

            ' Colors quantities by sign: positive green, negative red. Zero and non-numeric values
            ' keep the default style.
            If e.RowIndex >= 0 AndAlso DataGridView1.Columns(e.ColumnIndex).Name = "Qty" AndAlso e.Value IsNot Nothing Then
                Dim val As Decimal = 0
                ' Parse failures leave the style unchanged, and any error in this handler is
                ' caught without a message.
                If Decimal.TryParse(e.Value.ToString(), val) Then
                    If val > 0 Then
                        e.CellStyle.ForeColor = Color.DarkGreen
                        e.CellStyle.SelectionForeColor = Color.LightGreen
                    ElseIf val < 0 Then
                        e.CellStyle.ForeColor = Color.DarkRed
                        e.CellStyle.SelectionForeColor = Color.LightCoral
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
