' Lists the signed-in user's held (parked) sales invoices for one voucher type so the user can
' pick one to reopen, delete one, or clear them all. On load, the form copies the shared session
' values, finds the voucher type id for the parent voucher name, reads the decimal setting and
' fills the grid in that order, because each step uses the one before it. Enter or a double-click
' passes the chosen hold number to the calling invoice form through datafetch, which the formName
' value selects. Closing restores the input language and, for a normal invoice, hands focus back
' to voucherForm.
Imports System.Globalization
Imports System.Threading

Public Class holded_sales_invoice
    ''' <summary>
    ''' Every query goes through this one object, and each result is read from obj.dt right after
    ''' its gettable call, before the next call reuses it.
    ''' </summary>
    Dim obj As New Class1
    Public ar_cultur As CultureInfo = New CultureInfo("ar-sa")
    Public en_cultur As CultureInfo = New CultureInfo("en-gb")
    ''' <summary>
    ''' Set by the caller. Its value picks the form that datafetch sends the hold to, and an empty
    ''' value counts as "NormalInvoice" when the form closes.
    ''' </summary>
    Public formName As String
    Private UserId As String            ' From shared data
    Private UserName As String          ' From shared data
    Private CompanyId As String         ' From shared data
    Private BranchId As String          ' From shared data
    Private language As String          ' From shared data
    Private MainFormShared As Form      ' From shared data
    Private clientName As String
    ''' <summary>
    ''' This voucher name is looked up in voucher_type_master to get voucherId.
    ''' </summary>
    Private Parent_Voucher As String
    ''' <summary>
    ''' If the lookup finds no row this stays "", so later filters compare voucher_type_id with an
    ''' empty string.
    ''' </summary>
    Private voucherId As String = ""
    Private default_decimal_numbers As Integer
    ''' <summary>
    ''' The Format pattern that settings builds from default_decimal_numbers.
    ''' </summary>
    Private DecimalPoint As String

    Public Sub New()
        InitializeComponent()
        ' Loads the session values at construction so that the filter helpers have CompanyId
        ' before Load runs.
        InitializeSharedData()
    End Sub

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Returns the company/branch SQL condition that Class_db_selection builds, and reloads the
    ''' session values first if CompanyId is still empty. Queries that join tables pass the alias
    ''' ("A", "B") so the condition names the right table.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Called from both the constructor and Load, so a ParentVoucher set after construction is
    ''' still picked up when the form loads.
    ''' </summary>
    Private Sub InitializeSharedData()
        ' Initialize all properties from Class_sharedData
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        Parent_Voucher = Class_sharedData.ParentVoucher
    End Sub

    Private Sub holded_sales_invoice_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        If (language = "AR") Then
            languageAR()
        Else
            languageEN()
        End If

        ' voucherForm is reactivated and its grid focused only for the normal invoice flow. POS
        ' and food court callers are left as they are.
        If (formName = "NormalInvoice" OrElse String.IsNullOrEmpty(formName)) Then
            voucherForm.Activate()
            voucherForm.BringToFront()
            voucherForm.grid_focus()
        End If
    End Sub

    Private Sub holded_sales_invoice_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Ensure shared data is initialized
            InitializeSharedData()

            ' Quotes in the voucher name are doubled so the name can sit inside the N'...'
            ' literal.
            obj.gettable("SELECT id FROM [voucher_type_master] WHERE voucher_name = N'" & Parent_Voucher.Replace("'", "''") & "' AND " & GetCompanyBranchFilter(""))
            If obj.dt.Rows.Count > 0 Then
                voucherId = obj.dt.Rows(0)("id").ToString()
            End If
            If inventory_management.copy_inv_str = "Yes" Then

            End If
            ' Must run before the grid is filled, because the amount cells are formatted with
            ' DecimalPoint.
            settings()
            ' Shows only this user's holds that are either for this voucher type or have no
            ' voucher type, newest first. Tax is the sum of the four tax amount columns.
            obj.gettable("
               select  [voucher_no][Hold No],[refer_no][Refer No]  ,[ledger_name] ,[ledger_name_ar],[walk_in_client],a.[Date] ,[Gross_Amt][Gross Amt],[Discount]
        ,[vat_cgst_amount]  +[sgst_amount] +[igst_amount] +[cess_amount][Tax],[net_amt][Net Amt]
    FROM [holded_invoice] A inner join  [user_master] C on a.username =c.userID 
    left outer join [account_ledger] B on a.client =b.id
                where A.username= N'" & UserId.Replace("'", "''") & "' and (A.[voucher_type_id]= '" & voucherId & "' or A.[voucher_type_id] IS NULL) and " & GetCompanyBranchFilter("A") & " ORDER BY a.id DESC ")
            If obj.dt.Rows.Count > 0 Then
                For i = 0 To obj.dt.Rows.Count - 1
                    ' Column 3 is ledger_name_ar and column 2 is ledger_name, so the client name
                    ' follows the session language.
                    If (language = "AR") Then
                        clientName = obj.dt.Rows(i).Item(3).ToString()
                    Else
                        clientName = obj.dt.Rows(i).Item(2).ToString()
                    End If
                    ' Ten query fields become nine grid cells because only one ledger name is
                    ' kept. Val gives 0 for empty or non-numeric text, so a NULL amount shows as
                    ' zero in the company's decimal format.
                    DataGridView1.Rows.Add(obj.dt.Rows(i).Item(0).ToString(), obj.dt.Rows(i).Item(1).ToString(), clientName, obj.dt.Rows(i).Item(4).ToString(), obj.dt.Rows(i).Item(5).ToString(), Format(Val(obj.dt.Rows(i).Item(6).ToString), DecimalPoint), Format(Val(obj.dt.Rows(i).Item(7).ToString), DecimalPoint), Format(Val(obj.dt.Rows(i).Item(8).ToString), DecimalPoint), Format(Val(obj.dt.Rows(i).Item(9).ToString), DecimalPoint))
                Next
                ' Column widths are set only when at least one hold was loaded.
                Dim dgvcmb As DataGridViewColumn
                dgvcmb = DataGridView1.Columns(0)
                dgvcmb.Width = 72
                Dim dgvcmb1 As DataGridViewColumn
                dgvcmb1 = DataGridView1.Columns(1)
                dgvcmb1.Width = 40
                Dim dgvcmb2 As DataGridViewColumn
                dgvcmb2 = DataGridView1.Columns(2)
                dgvcmb2.Width = 200
                Dim dgvcmb3 As DataGridViewColumn
                dgvcmb3 = DataGridView1.Columns(3)
                dgvcmb3.Width = 150
                Dim dgvcmb4 As DataGridViewColumn
                dgvcmb4 = DataGridView1.Columns(4)
                dgvcmb4.Width = 80
            End If

            If (language = "AR") Then
                languageAR()
            Else
                languageEN()
            End If

            ' Grid colours and row height come from the shared inventory_management settings.
            Me.DataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
            Me.DataGridView1.ColumnHeadersHeight = 30
            Me.DataGridView1.EnableHeadersVisualStyles = False
            DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = inventory_management.grid_alter_back_color
            DataGridView1.AlternatingRowsDefaultCellStyle.ForeColor = inventory_management.grid_alter_font_color
            DataGridView1.RowsDefaultCellStyle.BackColor = inventory_management.grid_default_back_color
            DataGridView1.RowsDefaultCellStyle.ForeColor = inventory_management.grid_default_font_color
            DataGridView1.RowsDefaultCellStyle.SelectionBackColor = inventory_management.grid_sel_back_color
            DataGridView1.AlternatingRowsDefaultCellStyle.SelectionBackColor = inventory_management.grid_sel_back_color
            DataGridView1.RowsDefaultCellStyle.SelectionForeColor = inventory_management.grid_alter_font_color
            DataGridView1.AlternatingRowsDefaultCellStyle.SelectionForeColor = inventory_management.grid_alter_font_color
            DataGridView1.RowTemplate.Height = inventory_management.grid_row_height

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Reads default_decimal_point for the company/branch. When there is no row the value is 2.
    ''' Only 3 gives three decimals: with 3, 12.5 shows as "12.500", and any other value shows
    ''' "12.50". A text value that is not numeric throws here and is reported by Load's Catch.
    ''' </summary>
    Private Sub settings()
        obj.gettable("SELECT [default_decimal_point]         FROM [settings] A inner join tax_master B on a.default_Tax_percentage =b.tax_name where  " & GetCompanyBranchFilter("a") & " ")
        If obj.dt.Rows.Count > 0 Then
            default_decimal_numbers = obj.dt.Rows(0)(0).ToString
        Else
            default_decimal_numbers = 2
        End If
        If default_decimal_numbers = 3 Then
            DecimalPoint = "0.000"
        Else
            DecimalPoint = "0.00"
        End If
    End Sub

    ''' <summary>
    ''' Takes the hold number from the first cell of the current row. It marks the target form's
    ''' Order_Parent_voucher as "Hold Invoice" before calling DATA_FETCH("Hold", holdNo), then
    ''' closes. With no current row, the exception is shown in the message box.
    ''' </summary>
    Public Sub datafetch()
        Try
            If formName = "POS_Invoice" Then
                Dim holdNo As String = DataGridView1.CurrentRow.Cells(0).Value.ToString()

                sales_invoice_POS.Order_Parent_voucher = "Hold Invoice"
                sales_invoice_POS.DATA_FETCH("Hold", holdNo)
                Me.Close()

            ElseIf formName = "FoodCourt_Invoice" Then
                Dim holdNo As String = DataGridView1.CurrentRow.Cells(0).Value.ToString()

                foodCourt.Order_Parent_voucher = "Hold Invoice"
                foodCourt.DATA_FETCH("Hold", holdNo)
                Me.Close()
            Else

                ' This is the default path for "NormalInvoice", an empty formName, or any other
                ' value.
                Dim holdNo As String = DataGridView1.CurrentRow.Cells(0).Value.ToString()

                voucherForm.Order_Parent_voucher = "Hold Invoice"
                voucherForm.focusGridOnNextActivate = True ' Set flag before DATA_FETCH

                voucherForm.DATA_FETCH("Hold", holdNo)
                voucherForm.Activate()
                voucherForm.BringToFront()
                voucherForm.grid_focus()
                Me.Close()
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Sets the UI culture to English and switches the keyboard to the first installed input
    ''' language.
    ''' </summary>
    Public Sub languageEN()
        Try
            Thread.CurrentThread.CurrentUICulture = New CultureInfo("EN")
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(0)
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Uses the second installed input language, so fewer than two installed languages throws and
    ''' ends in the error message box.
    ''' </summary>
    Public Sub languageAR()
        Try

            Thread.CurrentThread.CurrentUICulture = New CultureInfo("AR")
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(1)
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub DataGridView1_ColumnHeadersHeightChanged(sender As Object, e As EventArgs) Handles DataGridView1.ColumnHeadersHeightChanged
    End Sub

    Private Sub DataGridView1_DoubleClick(sender As Object, e As EventArgs) Handles DataGridView1.DoubleClick
        Try
            ' datafetch closes this form, so it runs once the grid's double-click has returned
            BeginInvoke(New MethodInvoker(AddressOf datafetch))
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown
        Try
            ' SuppressKeyPress stops the grid from also handling Enter, for example by moving to
            ' the next row.
            If e.KeyCode = Keys.Enter Then
                datafetch()
                e.SuppressKeyPress = True
            End If
            ' The user is asked to confirm only after the query finds the hold for this voucher
            ' type and company/branch. The lines in holded_transaction are deleted before the
            ' holded_invoice header.
            If e.KeyCode = Keys.Delete Then
                Dim holdNo As String = DataGridView1.CurrentRow.Cells(0).Value.ToString()
                obj.gettable("SELECT [voucher_no] FROM [holded_invoice] WHERE [voucher_no]= '" & holdNo.Replace("'", "''") & "' and [voucher_type_id]= '" & voucherId & "' and " & GetCompanyBranchFilter(""))
                If obj.dt.Rows.Count > 0 Then
                    If MsgBox("Do you want delete this Hold Invoice", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ' Build dynamic filter for deletion
                        Dim companyBranchFilter As String
                        ' With DataSharing "No", a line must match both the company and the
                        ' branch, or have them null. Otherwise only the company is checked.
                        If DataSharing = "No" Then
                            companyBranchFilter = "(company = '" & CompanyId & "' or company is null) and (branch = '" & BranchId & "' or branch is null)"
                        Else
                            companyBranchFilter = "(company = '" & CompanyId & "' or company is null)"
                        End If
                        obj.execon("delete [holded_transaction] WHERE [voucher_no]='" & holdNo.Replace("'", "''") & "' and [voucher_type_id]= '" & voucherId & "' and " & companyBranchFilter)
                        obj.execon("delete holded_invoice WHERE [voucher_no]='" & holdNo.Replace("'", "''") & "' and [voucher_type_id]= '" & voucherId & "' and " & GetCompanyBranchFilter(""))
                        DataGridView1.Rows.Remove(DataGridView1.SelectedRows(0))
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub searchbtn_Click(sender As Object, e As EventArgs) Handles searchbtn.Click
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        ' Closing raises FormClosed, which restores the language and the focus.
        Me.Close()
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
    End Sub

    Private Sub Clearbtn_Click(sender As Object, e As EventArgs) Handles Clearbtn.Click
        ' Deletes every hold this user has for this voucher type. The join removes only lines
        ' whose header matches the same user, type and company/branch filter, and it runs before
        ' the headers are deleted.
        If (MsgBox(inventory_management.del_msg, MsgBoxStyle.YesNo)) = MsgBoxResult.Yes Then
            ' First delete from holded_transaction where the parent exists in holded_invoice matching filters
            obj.execon("DELETE A FROM [holded_transaction] A INNER JOIN [holded_invoice] B ON A.[voucher_no] = B.[voucher_no] AND A.[voucher_type_id] = B.[voucher_type_id] WHERE B.username= N'" & UserId.Replace("'", "''") & "' and B.[voucher_type_id]= '" & voucherId & "' and " & GetCompanyBranchFilter("B"))
            ' Then delete from holded_invoice
            obj.execon("delete holded_invoice where  username= N'" & UserId.Replace("'", "''") & "' and [voucher_type_id]= '" & voucherId & "'  and " & GetCompanyBranchFilter(""))
            ' The grid is cleared only after the user confirms and both deletes have been issued.
            DataGridView1.Rows.Clear()
        End If
    End Sub

    Private Sub DataGridView1_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDoubleClick
    End Sub
End Class
