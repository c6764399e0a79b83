' Lets a settings form pick a voucher type, save which invoice print fields each voucher requires,
' and seed a voucher's default print fields. voucherTypes fills the combo in Arabic or English.
' EnsureInvoicePrintFields inserts the default field rows for a voucher. save only updates the
' require flag on rows that already exist, so a voucher needs its seeded rows before its grid
' choices can persist. Each database call goes through the shared obj helper and branches on the
' selected server: SQL Server syntax when it matches the default server, PostgreSQL syntax
' otherwise.
Imports MessagingToolkit.QRCode.Codec
Imports System.Drawing.Text
Imports Guna.UI.WinForms
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports RALDANO.Network
Imports System.Drawing.Printing

Partial Public Class InvoiceFormat_settings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared as Object, so cmd, execon and gettable are bound at run time; a missing member
    ''' fails only when the call runs.
    ''' </summary>
    Private obj As Object

    ''' <summary>
    ''' Clears the combo before adding, so calling this again after a language change replaces the
    ''' twelve entries instead of appending duplicates. Both branches add items in the same order,
    ''' so an index means the same voucher in either language.
    ''' </summary>
    Private Sub voucherTypes()
        Dim isRestaurant = IsRestaurantShop()
        If language = "AR" Then
            voucherType_combo.Items.Clear()
            voucherType_combo.Items.Add("فاتورة المبيعات")
            voucherType_combo.Items.Add("فاتورة المشتريات")
            voucherType_combo.Items.Add("مرتجع مبيعات")
            voucherType_combo.Items.Add("مرتجع المشتريات")
            voucherType_combo.Items.Add("عرض سعر")
            voucherType_combo.Items.Add("سند التسليم")
            voucherType_combo.Items.Add("عقد")
            voucherType_combo.Items.Add("طلب المبيعات")
            voucherType_combo.Items.Add("طلبات الشراء")
            voucherType_combo.Items.Add("افتتاح المخزون")
            voucherType_combo.Items.Add("التالف")
            voucherType_combo.Items.Add("KOT")
        Else
            voucherType_combo.Items.Clear()
            voucherType_combo.Items.Add("Sales Invoice")
            voucherType_combo.Items.Add("Purchase Invoice")
            voucherType_combo.Items.Add("Credit Note")
            voucherType_combo.Items.Add("Debit Note")
            voucherType_combo.Items.Add("Quotation")
            voucherType_combo.Items.Add("Delivery Challan")
            voucherType_combo.Items.Add("Contract")
            voucherType_combo.Items.Add("Sales Order")
            voucherType_combo.Items.Add("Purchase Order")
            voucherType_combo.Items.Add("Opening Stock")
            voucherType_combo.Items.Add("Damage")
            voucherType_combo.Items.Add("KOT")
        End If

    End Sub

    Private Sub exitBtn_Click(sender As Object, e As EventArgs) Handles exitBtn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Nothing is written unless the user confirms with OK. On TabPage2 only the font settings are
    ''' saved (passing True). On any other tab the field requirements are saved first, then the font
    ''' settings with False. Any exception shows a message box instead of propagating.
    ''' </summary>
    Private Sub saveBtn_Click(sender As Object, e As EventArgs) Handles saveBtn.Click
        Try
            If MsgBox(inventory_management.save_msg, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                If TabControl1.SelectedTab Is TabPage2 Then
                    SaveInvoiceFontSettings(True)
                Else
                    save()
                    SaveInvoiceFontSettings(False)
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " + ex.Source + ": " + ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Writes each grid row's require flag back to invoicePrintFields for the selected voucher.
    ''' Company and branch fall back to "1" when unset, matching the fallback used when the rows are
    ''' seeded.
    ''' </summary>
    Private Sub save()
        Dim fields As String
        Dim i As Integer
        Dim voucherName As String = voucherType_combo.Text.Trim
        Dim voucherID As Integer = GetSelectedVoucherId()

        Dim pCompanyId As String = If(Not String.IsNullOrWhiteSpace(CompanyId), CompanyId, "1")
        Dim pBranchId As String = If(Not String.IsNullOrWhiteSpace(BranchId), BranchId, "1")

        Dim require As String

        ' obj.cmd is one shared command, so its parameters are cleared at the start of each row;
        ' otherwise a row would carry the previous row's duplicate names.
        For i = 0 To records_Gridview.RowCount - 1 Step +1
            obj.cmd.Parameters.Clear()

            ' Column 1 is checked first, so a row with both boxes ticked saves "No". A row with
            ' neither ticked also saves "No"; only column 2 alone gives "Yes".
            require = "No"
            If records_Gridview.Rows(i).Cells(1).Value = True Then
                require = "No"
            ElseIf records_Gridview.Rows(i).Cells(2).Value = True Then
                require = "Yes"
            End If

            ' Rows with a blank or missing field label are skipped rather than sent as an empty
            ' match.
            fields = If(records_Gridview.Rows(i).Cells(0).Value IsNot Nothing, records_Gridview.Rows(i).Cells(0).Value.ToString().Trim(), "")
            If String.IsNullOrEmpty(fields) Then
                Continue For
            End If

            obj.cmd.Parameters.AddWithValue("@require_status", require)
            obj.cmd.Parameters.AddWithValue("@voucher_name", voucherName)
            obj.cmd.Parameters.AddWithValue("@voucher_id", voucherID)
            obj.cmd.Parameters.AddWithValue("@fields", fields)
            obj.cmd.Parameters.AddWithValue("@company", pCompanyId)
            obj.cmd.Parameters.AddWithValue("@branch", pBranchId)

            ' The voucher matches by Arabic name, English name or id, and the field matches by
            ' either label. The same grid therefore updates rows whichever language the form was
            ' filled in. An UPDATE that matches nothing changes nothing and raises no error.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.execon("
                    UPDATE A
                    SET A.[require] = @require_status
                    FROM [invoicePrintFields] A
                    INNER JOIN [voucher_type_master] B ON A.[voucher_name] = B.id
                    WHERE (B.[voucher_name_ar] = @voucher_name OR B.[voucher_name] = @voucher_name OR A.[voucher_name] = @voucher_id)
                      AND (A.[fields_ar] = @fields OR A.[fields_en] = @fields)
                      AND " & GetCompanyBranchFilter("A"))
            Else
                ' PostgreSQL has no UPDATE with JOIN, so the join to voucher_type_master moves
                ' into the WHERE clause of UPDATE ... FROM.
                obj.execon("
                    UPDATE public.""invoicePrintFields"" A
                    SET require = @require_status
                    FROM public.voucher_type_master B 
                    WHERE A.voucher_name = B.id 
                      AND (B.voucher_name_ar = @voucher_name OR B.voucher_name = @voucher_name OR A.voucher_name = @voucher_id)
                      AND (A.fields_ar = @fields OR A.fields_en = @fields)
                      AND " & GetCompanyBranchFilter("A"))
            End If
        Next
    End Sub
    Private Sub voucherType_combo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles voucherType_combo.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Seeds the default print fields for one voucher, named by the argument or else by the combo
    ''' text. It does nothing if no name is available or the voucher id cannot be found.
    ''' </summary>
    Public Sub EnsureInvoicePrintFields(Optional voucherName As String = "")
        Try
            Dim targetVoucher As String = If(Not String.IsNullOrEmpty(voucherName), voucherName.Trim(), voucherType_combo.Text.Trim())
            If String.IsNullOrEmpty(targetVoucher) Then Return

            Dim isDefaultServer = (Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server)
            Dim pCompanyId As String = If(Not String.IsNullOrWhiteSpace(CompanyId), CompanyId, "1")
            Dim pBranchId As String = If(Not String.IsNullOrWhiteSpace(BranchId), BranchId, "1")
            Dim pUserId As String = If(Not String.IsNullOrWhiteSpace(UserId), UserId, "1")

            ' KOT is the one voucher this method creates in voucher_type_master if it is missing.
            ' Without that, the id lookup below would find nothing for KOT and return early. SQL
            ' Server guards with IF NOT EXISTS; PostgreSQL uses INSERT ... SELECT ... WHERE NOT
            ' EXISTS.
            If targetVoucher.Equals("KOT", StringComparison.OrdinalIgnoreCase) Then
                If isDefaultServer Then
                    obj.execon("IF NOT EXISTS (SELECT 1 FROM [voucher_type_master] WHERE (" & GetCompanyBranchFilter("") & ") AND ([voucher_name] = 'KOT' OR [voucher_name_ar] = 'KOT')) BEGIN " &
                               "    INSERT INTO [voucher_type_master] ([company], [branch], [voucher_name], [voucher_name_ar], [recordType], [username]) " &
                               "    VALUES ('" & pCompanyId & "', '" & pBranchId & "', 'KOT', N'KOT', 'initial', '" & pUserId & "') " &
                               "END", True)
                Else
                    ' Val turns the ids into numeric literals for PostgreSQL; text that does not
                    ' start with digits becomes 0.
                    obj.execon("INSERT INTO public.voucher_type_master (company_name_id, branch_name_id, voucher_name, voucher_name_ar) " &
                               "SELECT " & Val(pCompanyId) & ", " & Val(pBranchId) & ", 'KOT', 'KOT' " &
                               "WHERE NOT EXISTS ( " &
                               "    SELECT 1 FROM public.voucher_type_master WHERE (" & GetCompanyBranchFilter("") & ") AND (voucher_name = 'KOT' OR voucher_name_ar = 'KOT') " &
                               ");", True)
                End If
            End If

            Dim voucherTypeId As Integer = 0
            Dim dtVoucher As DataTable

            If isDefaultServer Then
                ' Doubling single quotes keeps a voucher name such as O'Brien inside the SQL
                ' literal. The N prefix lets SQL Server compare against Arabic names as Unicode.
                dtVoucher = obj.gettable("SELECT [id] FROM [voucher_type_master] WHERE (" & GetCompanyBranchFilter("") & ") AND ([voucher_name] = N'" & targetVoucher.Replace("'", "''") & "' OR [voucher_name_ar] = N'" & targetVoucher.Replace("'", "''") & "')")
            Else
                dtVoucher = obj.gettable("SELECT id FROM public.voucher_type_master WHERE (" & GetCompanyBranchFilter("") & ") AND (voucher_name = '" & targetVoucher.Replace("'", "''") & "' OR voucher_name_ar = '" & targetVoucher.Replace("'", "''") & "')")
            End If

            If dtVoucher IsNot Nothing AndAlso dtVoucher.Rows.Count > 0 AndAlso Not IsDBNull(dtVoucher.Rows(0)(0)) Then
                voucherTypeId = Convert.ToInt32(dtVoucher.Rows(0)(0))
            End If

            ' A missing, null or non-positive id stops here, so fields are never inserted against
            ' voucher 0.
            If voucherTypeId <= 0 Then Return

            Dim dtCount As DataTable
            If isDefaultServer Then
                dtCount = obj.gettable("SELECT COUNT(*) FROM [invoicePrintFields] WHERE [voucher_name] = " & voucherTypeId & " AND " & GetCompanyBranchFilter(""))
            Else
                dtCount = obj.gettable("SELECT COUNT(*) FROM public.invoiceprintfields WHERE voucher_name = " & voucherTypeId & " AND " & GetCompanyBranchFilter(""))
            End If

            Dim existingCount As Integer = 0
            If dtCount IsNot Nothing AndAlso dtCount.Rows.Count > 0 AndAlso Not IsDBNull(dtCount.Rows(0)(0)) Then
                existingCount = Convert.ToInt32(dtCount.Rows(0)(0))
            End If

            ' Seeding runs only when the voucher has no field rows for this company and branch. If
            ' even one row exists, the missing defaults are not topped up.
            If existingCount <> 0 Then Return

            ' 42 rows of English label, Arabic label and default require flag. Only Client Format
            ' 1 and Header Format 1 start as "Yes", so a new voucher begins with one client layout
            ' and one header layout enabled.
            Dim defaultFields As String(,) = {
                {"Amount In Words", "المبلغ بالكلمات", "No"},
                {"Signature Place", "مكان التوقيع", "No"},
                {"Bank Details", "تفاصيل البنك", "No"},
                {"Bank Details With Sign Place", "تفاصيل الحساب المصرفي ومكان التوقيع", "No"},
                {"Address Details", "تفاصيل العنوان", "No"},
                {"Discount Column", "عمود الخصم", "No"},
                {"Tax Column", "عمود الضرائب", "No"},
                {"Item Print Both Name", "طباعة العنصر كلا الاسمين", "No"},
                {"Logo in Invoice", "الشعار في الفاتورة", "No"},
                {"License No", "رقم الرخصة", "No"},
                {"Mobile No Company", "رقم جوال الشركة", "No"},
                {"Mobile No Sales Man", "رقم جوال الموظف", "No"},
                {"Telephone No", "رقم الهاتف", "No"},
                {"Business Type", "نوع العمل", "No"},
                {"Country Name", "اسم الدولة", "No"},
                {"Province Name", "اسم المقاطعة", "No"},
                {"City Name", "اسم المدينة", "No"},
                {"District", "حي", "No"},
                {"Street Name", "اسم الشارع", "No"},
                {"Additional StreetName", "اسم الشارع الإضافي", "No"},
                {"Both Header Label", "كلا عنواني التسمية", "No"},
                {"Warranty Date", "تاريخ الضمان", "No"},
                {"Item SL No", "رقم SL", "No"},
                {"Row Line", "خط الصف", "No"},
                {"Price With Tax", "السعر مع الضريبة", "No"},
                {"Previous Balance", "الرصيد السابق", "No"},
                {"Footer On Top", "التذييل في الأعلى", "No"},
                {"Terms and Conditions 1", "الشروط والأحكام 1", "No"},
                {"Terms and Conditions 2", "2 الشروط والأحكام", "No"},
                {"Client Format 1", "تنسيق العميل 1", "Yes"},
                {"Client Format 2", "تنسيق العميل 2", "No"},
                {"Client Format 3", "تنسيق العميل 3", "No"},
                {"Client Format 4", "تنسيق العميل 4", "No"},
                {"Client Format 5", "تنسيق العميل 5", "No"},
                {"Client Format 6", "تنسيق العميل 6", "No"},
                {"Header Format 1", "تنسيق رأس الشركة 1", "Yes"},
                {"Header Format 2", "تنسيق رأس الشركة 2", "No"},
                {"Header Format 3", "تنسيق رأس الشركة 3", "No"},
                {"Header Format 4", "تنسيق رأس الشركة 4", "No"},
                {"Header Format 5", "تنسيق رأس الشركة 5", "No"},
                {"Header Format 6", "تنسيق رأس الشركة 6", "No"},
                {"Header Format With Letterhead", "ترويسة الفاتورة باستخدام النموذج الرسمي للشركة", "No"}
            }

            ' GetLength(0) is the row count of the 2-D array, so i runs 0 to 41 and reads columns
            ' 0, 1 and 2 as English label, Arabic label and flag.
            For i As Integer = 0 To defaultFields.GetLength(0) - 1
                Dim fieldEn As String = defaultFields(i, 0)
                Dim fieldAr As String = defaultFields(i, 1)
                Dim reqStatus As String = defaultFields(i, 2)

                If isDefaultServer Then
                    ' The IF NOT EXISTS check on voucher, English label, company and branch makes
                    ' a repeated call skip fields already present instead of duplicating them.
                    obj.execon("IF NOT EXISTS (SELECT 1 FROM [invoicePrintFields] WHERE [voucher_name] = " & voucherTypeId & " AND [fields_en] = '" & fieldEn.Replace("'", "''") & "' AND [company] = '" & pCompanyId & "' AND [branch] = '" & pBranchId & "') " &
                               "BEGIN " &
                               "    INSERT INTO [invoicePrintFields] ([company], [branch], [voucher_name], [fields_en], [fields_ar], [require], [username]) " &
                               "    VALUES ('" & pCompanyId & "', '" & pBranchId & "', " & voucherTypeId & ", '" & fieldEn.Replace("'", "''") & "', N'" & fieldAr.Replace("'", "''") & "', '" & reqStatus & "', '" & pUserId & "') " &
                               "END", True)
                Else
                    ' ON CONFLICT with this column list requires a unique constraint on (company,
                    ' branch, voucher_name, fields_en); PostgreSQL rejects the statement without
                    ' one.
                    obj.execon("INSERT INTO public.""invoicePrintFields"" (company, branch, voucher_name, fields_en, fields_ar, require, username) " &
                               "VALUES (" & Val(pCompanyId) & ", " & Val(pBranchId) & ", " & voucherTypeId & ", '" & fieldEn.Replace("'", "''") & "', '" & fieldAr.Replace("'", "''") & "', '" & reqStatus & "', " & Val(pUserId) & ") " &
                               "ON CONFLICT (company, branch, voucher_name, fields_en) DO NOTHING;", True)
                End If
            Next

        Catch ex As Exception
            ' Any failure while seeding, including a partial run, is only reported in a message
            ' box. Rows inserted before the error stay in place.
            MsgBox("Error: " + ex.Source + ": " + ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

End Class
