' Shows kitchen orders (KOT invoices) that no sales invoice has billed yet, and lets the user
' recall one or delete it. Load builds the grid columns in the user's language, and LoadData fills
' them from a query whose SQL dialect depends on which database server is selected. Clicking a
' row, pressing Enter or pressing OK hands the row's table number to foodCourt.DATA_FETCH and
' closes the form. The Delete key or the row's button removes the order from four KOT tables, then
' reloads the grid. Every query is limited to the current company and branch by the shared filter
' helper.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared

Public Class orderInvoice_recall

    ''' <summary>
    ''' Shared helper for all queries: gettable fills obj.dt, which the code then reads, and execon
    ''' runs the delete statements.
    ''' </summary>
    Dim obj As New Class1

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Returns the company/branch WHERE fragment. The alias qualifies its columns, such as "A" or
    ''' "S" in a join, and an empty alias leaves them plain. Shared data is reloaded first if the
    ''' company is not yet set.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Sub New()
        InitializeComponent()
        ' Shared data is read here and read again on Load, so the form uses the values current
        ' when it is shown.
        InitializeSharedData()
    End Sub

    ''' <summary>
    ''' Row counter for the LoadData loop, kept as a field.
    ''' </summary>
    Dim p As Integer
    Dim UserId As String
    Dim username As String
    Dim language As String
    Dim MainFormShared As Form


    ' CompanyId
    Dim CompanyId As String
    Dim BranchId As String

    ''' <summary>
    ''' Copies the session values from Class_sharedData into fields. Company and branch ids are
    ''' converted to strings so they can be checked for emptiness.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = CStr(Class_sharedData.UserId)
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm

        ' CompanyId
        CompanyId = CStr(Class_sharedData.company_id)
        BranchId = CStr(Class_sharedData.branch_id)
    End Sub

    Private Sub orderInvoice_recall_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        InitializeSharedData()
        Try
            ' Clearing first keeps columns from being added twice if Load runs again.
            records_Gridview.Columns.Clear()

            ' Any language value other than "AR" gets the English headers.
            Dim OrderNoTxt As String = If(language = "AR", "رقم الطلب", "Order No")
            Dim DateTxt As String = If(language = "AR", "تاريخ", "Date")
            Dim TimeTxt As String = If(language = "AR", "وقت", "Time")
            Dim GrossAmtTxt As String = If(language = "AR", "المبلغ الإجمالي", "Gross Amt")
            Dim DiscountTxt As String = If(language = "AR", "خصم", "Discount")
            Dim VatAmtTxt As String = If(language = "AR", "ضريبة", "Vat Amt")
            Dim NetAmtTxt As String = If(language = "AR", "المبلغ الصافي", "Net Amt")
            Dim TableNoTxt As String = If(language = "AR", "رقم الطاولة", "Table No")
            Dim DeleteTxt As String = If(language = "AR", "حذف", "Delete")
            Dim TokenNoTxt As String = If(language = "AR", "رمز", "Token No")

            ' The add order fixes each column's index. Rows.Add in LoadData, the widths below and
            ' the Cells(0) and Cells(7) lookups all depend on it: the delete button is index 8 and
            ' the token is index 9.
            records_Gridview.Columns.Add("order_no", OrderNoTxt)
            records_Gridview.Columns.Add("date", DateTxt)
            records_Gridview.Columns.Add("time", TimeTxt)
            records_Gridview.Columns.Add("gross_amt", GrossAmtTxt)
            records_Gridview.Columns.Add("discount", DiscountTxt)
            records_Gridview.Columns.Add("vat_amt", VatAmtTxt)
            records_Gridview.Columns.Add("net_amt", NetAmtTxt)
            records_Gridview.Columns.Add("table_no", TableNoTxt)

            ' Add Delete Button Column
            Dim deleteBtn As New DataGridViewButtonColumn()
            deleteBtn.Name = "delete_btn"
            deleteBtn.HeaderText = DeleteTxt
            deleteBtn.Text = DeleteTxt
            ' Makes every button show the Delete caption, whatever value the row puts in the cell.
            deleteBtn.UseColumnTextForButtonValue = True
            records_Gridview.Columns.Add(deleteBtn)

            records_Gridview.Columns.Add("token_no", TokenNoTxt)

            records_Gridview.Columns(0).Width = 75   ' OrderNo
            records_Gridview.Columns(1).Width = 110   ' Date
            records_Gridview.Columns(2).Width = 90   ' Time
            records_Gridview.Columns(3).Width = 85  ' GrossAmt
            records_Gridview.Columns(4).Width = 75   ' Discount
            records_Gridview.Columns(5).Width = 75   ' VatAmt
            records_Gridview.Columns(6).Width = 85   ' NetAmt
            records_Gridview.Columns(7).Width = 85   ' TableNo
            records_Gridview.Columns(8).Width = 75   ' DeleteButton
            records_Gridview.Columns(9).Width = 75   ' Token

            ' Runs after the columns exist, because LoadData adds rows by position.
            LoadData()

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    '===================================LOAD DATA ===========================================
    Private Sub LoadData()
        Try
            ' Rows are cleared but not columns, so this can be called again after a delete.
            records_Gridview.Rows.Clear()
            Dim query As String = ""

            ' When the selected server is the default one, the query uses bracketed identifiers
            ' and + for concatenation. Otherwise it uses double-quoted identifiers, || and
            ' COALESCE.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' NOT EXISTS hides orders already billed. A sales invoice's order_no may list
                ' several orders separated by commas. Wrapping both sides in commas matches whole
                ' numbers only: order_no "12,15" becomes ",12,15,", which matches "%,15,%" but not
                ' "%,1,%". The integer cast sorts voucher "10" above "9".
                query = "SELECT A.[voucher_no], A.[date], A.[time], A.[gross_amt], A.[discount], A.[vat_cgst_amount], A.[net_amt], B.[table_no], B.[token_no] FROM [KOT_invoice] A LEFT JOIN [KOT_ExtraFields] B ON A.[voucher_no] = B.[voucher_no] AND A.[company] = B.[company] AND A.[branch] = B.[branch] WHERE NOT EXISTS (    SELECT 1 FROM [Sales_invoice] S     WHERE (',' + S.[order_no] + ',' LIKE '%,' + A.[voucher_no] + ',%') AND " & GetCompanyBranchFilter("S") & ") AND " & GetCompanyBranchFilter("A") & " ORDER BY CAST(A.[voucher_no] AS INT) DESC"
            Else
                query = "SELECT A.voucher_no, A.date, A.time, A.gross_amt, A.discount, A.vat_cgst_amount, A.net_amt, B.table_no, B.token_no FROM ""KOT_invoice"" A LEFT JOIN ""KOT_ExtraFields"" B ON A.voucher_no = B.voucher_no AND A.company = B.company AND A.branch = B.branch WHERE NOT EXISTS (    SELECT 1 FROM sales_invoice S     WHERE (',' || COALESCE(S.order_no, '') || ',' LIKE '%,' || A.voucher_no || ',%') AND " & GetCompanyBranchFilter("S") & ") AND " & GetCompanyBranchFilter("A") & " ORDER BY CAST(A.voucher_no AS INT) DESC"
            End If

            obj.gettable(query)
            If obj.dt.Rows.Count > 0 Then
                ' Rows.Add appends after the Clear above, so row p in the grid is row p in obj.dt.
                ' That is why Rows(p) can set the height.
                For p = 0 To obj.dt.Rows.Count - 1
                    ' Add row with data
                    records_Gridview.Rows.Add(
                        obj.dt.Rows(p).Item(0).ToString(), ' order No
                        obj.dt.Rows(p).Item(1).ToString(), ' date
                        obj.dt.Rows(p).Item(2).ToString(), ' time
                        obj.dt.Rows(p).Item(3).ToString(), ' gross_amt
                        obj.dt.Rows(p).Item(4).ToString(), ' discount
                        obj.dt.Rows(p).Item(5).ToString(), ' vat_amt
                        obj.dt.Rows(p).Item(6).ToString(), ' net_amt
                        obj.dt.Rows(p).Item(7).ToString(), ' table_no
                        "", ' Delete Button (empty text)
                        obj.dt.Rows(p).Item(8).ToString()  ' token_no
                    )
                    records_Gridview.Rows(p).Height = 40
                Next
            End If

        Catch ex As Exception
            MsgBox("Error loading data: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    Private Sub records_Gridview_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellClick
        Try
            ' Negative indexes come from header clicks, which are ignored.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                ' Check if the clicked column is the delete button
                If records_Gridview.Columns(e.ColumnIndex).Name <> "delete_btn" Then
                    datafetch()
                End If
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    '========================  KEY EVENT HANDLER FOR DELETE ===========================================
    Private Sub records_Gridview_KeyDown(ByVal sender As Object,
                            ByVal e As KeyEventArgs) _
                    Handles records_Gridview.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                datafetch()
                ' Marks the key as handled so the grid does not also act on Enter.
                e.SuppressKeyPress = True
            End If

            If e.KeyCode = Keys.Delete Then
                DeleteCurrentRow()
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub DeleteCurrentRow()
        Try
            If records_Gridview.CurrentRow IsNot Nothing Then

                ' Column 0 holds the order number. Single quotes are doubled so the value can sit
                ' inside the quoted SQL literal.
                Dim invoiceNo As String = records_Gridview.CurrentRow.Cells(0).Value.ToString().Replace("'", "''")

                Dim checkQuery As String = ""
                If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                    checkQuery = "SELECT [voucher_no] FROM [KOT_invoice] WHERE [voucher_no] = '" & invoiceNo & "' AND " & GetCompanyBranchFilter("")
                Else
                    checkQuery = "SELECT voucher_no FROM ""KOT_invoice"" WHERE voucher_no = '" & invoiceNo & "' AND " & GetCompanyBranchFilter("")
                End If

                ' Confirms the order still exists for this company and branch before asking. If no
                ' row is found, nothing happens and no message is shown.
                obj.gettable(checkQuery)

                If obj.dt.Rows.Count > 0 Then

                    Dim messageText As String = If(language = "AR", "هل تريد حذف هذا الطلب؟", "Do you want to delete this Order?")
                    Dim messageTitle As String = If(language = "AR", "تأكيد الحذف", "Confirm Delete")

                    If MsgBox(messageText, MsgBoxStyle.YesNo, messageTitle) = MsgBoxResult.Yes Then

                        ' Removes the order header, its extra fields, its transaction lines and
                        ' their modifiers, all keyed by voucher_no in the same company and branch.
                        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                            obj.execon("DELETE FROM [KOT_invoice] WHERE [voucher_no]='" & invoiceNo & "' AND " & GetCompanyBranchFilter(""))
                            obj.execon("DELETE FROM [KOT_ExtraFields] WHERE [voucher_no]='" & invoiceNo & "' AND " & GetCompanyBranchFilter(""))
                            obj.execon("DELETE FROM [KOT_transaction] WHERE [voucher_no]='" & invoiceNo & "' AND " & GetCompanyBranchFilter(""))
                            obj.execon("DELETE FROM [KOT_transaction_modifier] WHERE [voucher_no]='" & invoiceNo & "' AND " & GetCompanyBranchFilter(""))
                        Else
                            obj.execon("DELETE FROM ""KOT_invoice"" WHERE voucher_no='" & invoiceNo & "' AND " & GetCompanyBranchFilter(""))
                            obj.execon("DELETE FROM ""KOT_ExtraFields"" WHERE voucher_no='" & invoiceNo & "' AND " & GetCompanyBranchFilter(""))
                            obj.execon("DELETE FROM ""KOT_transaction"" WHERE voucher_no='" & invoiceNo & "' AND " & GetCompanyBranchFilter(""))
                            obj.execon("DELETE FROM ""KOT_transaction_modifier"" WHERE voucher_no='" & invoiceNo & "' AND " & GetCompanyBranchFilter(""))
                        End If

                        ' Refreshes the grid so the deleted order disappears.
                        LoadData()
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Sub datafetch()
        Try
            If records_Gridview.CurrentRow IsNot Nothing Then
                ' Recalls by table number (column 7), not by order number. A missing table number
                ' shows as an empty string, because LoadData stored each value through ToString.
                Dim tableNo As String = records_Gridview.CurrentRow.Cells(7).Value.ToString()
                ' Call the DATA_FETCH method from foodCourt
                foodCourt.DATA_FETCH("KOT Recall", tableNo)
                ' The form closes only after DATA_FETCH returns. If it throws, the form stays open
                ' and shows the error.
                Me.Close()
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub Ok_Click(sender As Object, e As EventArgs) Handles Ok.Click
        Try
            datafetch()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub tableNoCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tableNoCombo.SelectedIndexChanged
    End Sub

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            ' Only the button column deletes here. Clicks on other cells are handled by CellClick.
            If records_Gridview.Columns(e.ColumnIndex).Name = "delete_btn" Then
                DeleteCurrentRow()
            End If
        End If
    End Sub
End Class
