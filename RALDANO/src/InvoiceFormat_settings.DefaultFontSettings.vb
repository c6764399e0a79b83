' Seeds default invoice font settings for fourteen named invoice fields, stored per company,
' branch and voucher in the invoice_Font_Settings table. For each field, it first looks for an
' existing row for the current company, branch and voucher, and inserts the default font, size,
' style and colours only when none is found, so existing customisations are kept. Comparing the
' default server with the selected server picks the SQL dialect: bracket-quoted identifiers on the
' default server, or the PostgreSQL public schema with double-quoted mixed-case identifiers
' otherwise. Every query goes through the shared obj.cmd, so its parameter list is cleared before
' each lookup and each insert. Any exception is caught and ignored.
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports Npgsql
Imports NpgsqlTypes

Partial Public Class InvoiceFormat_settings
    Inherits Form

    ''' <summary>
    ''' A targetVoucherId of zero or more is used as given, and any negative value falls back to
    ''' GetSelectedVoucherId(). Any resolved id of zero or less is stored as a NULL voucher_name.
    ''' For example, passing 0 seeds the NULL-voucher rows, while passing -1 seeds rows for whatever
    ''' voucher is currently selected.
    ''' </summary>
    Public Sub InsertDefaultInvoiceFontSettings(Optional targetVoucherId As Integer = -1)
        Try
            ' Headers: Arial Bold | Items: Arial Regular | Totals: Arial Bold | Footer: Arial Regular
            Dim controlDefaults(,) As String = {
                {"Company Name", "Arial", "14", "Bold", "Black", "Transparent"},
                {"Header / Title", "Arial", "12", "Bold", "Black", "Transparent"},
                {"Invoice No", "Arial", "10", "Bold", "Black", "Transparent"},
                {"Date & Time", "Arial", "9", "Regular", "Black", "Transparent"},
                {"Customer Name", "Arial", "10", "Regular", "Black", "Transparent"},
                {"Table / Waiter", "Arial", "10", "Regular", "Black", "Transparent"},
                {"Item Header", "Arial", "10", "Bold", "Black", "Transparent"},
                {"Item Details", "Arial", "9", "Regular", "Black", "Transparent"},
                {"Total Amount", "Arial", "11", "Bold", "Black", "Transparent"},
                {"VAT / Tax", "Arial", "10", "Regular", "Black", "Transparent"},
                {"Net Amount", "Arial", "12", "Bold", "Black", "Transparent"},
                {"Amount In Words", "Arial", "9", "Regular", "Black", "Transparent"},
                {"Footer Note", "Arial", "8", "Regular", "Black", "Transparent"},
                {"Gratitude Message", "Arial", "10", "Regular", "Black", "Transparent"}
            }

            ' This flag decides both the SQL syntax and how company, branch, user and dates are
            ' bound in every query below.
            Dim isDefaultServer As Boolean = (default_Db_server = selected_Db_server)

            ' The formatted text timestamp is bound only on the default-server insert; the
            ' PostgreSQL insert binds DateTime.Now values directly.
            Dim vDate As String = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")

            ' Use targetVoucherId if provided, otherwise fall back to selected voucher
            Dim selectedVoucherId As Integer = If(targetVoucherId >= 0, targetVoucherId, GetSelectedVoucherId())

            ' Loop through each control default
            For i As Integer = 0 To controlDefaults.GetLength(0) - 1
                Dim fieldName As String = controlDefaults(i, 0)
                Dim defaultFont As String = controlDefaults(i, 1)
                ' The size column holds text, so it is converted here; "14" becomes the integer 14
                ' that is bound as @fontSize.
                Dim defaultFontSize As Integer = Convert.ToInt32(controlDefaults(i, 2))
                Dim defaultFontStyle As String = controlDefaults(i, 3)
                Dim defaultFontColor As String = controlDefaults(i, 4)
                Dim defaultBackColor As String = controlDefaults(i, 5)

                ' obj.cmd is reused on every pass, so clearing it stops the previous field's
                ' parameters from being sent with this lookup.
                obj.cmd.Parameters.Clear()

                ' Check if settings already exist for this control AND voucher (or NULL voucher)
                Dim dt As DataTable
                If isDefaultServer Then
                    ' Company and branch are bound alongside the field and voucher, while the
                    ' WHERE text names them only through GetCompanyBranchFilter("").
                    obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                    obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                    obj.cmd.Parameters.AddWithValue("@field_name", fieldName)
                    ' A NULL voucher can never satisfy "= @voucher_name", so the lookup adds an
                    ' explicit "both NULL" branch to match the NULL-voucher rows.
                    obj.cmd.Parameters.AddWithValue("@voucher_name", If(selectedVoucherId <= 0, DBNull.Value, CObj(selectedVoucherId)))
                    dt = obj.gettable("SELECT [Id] FROM [invoice_Font_Settings] WHERE " & GetCompanyBranchFilter("") & " AND [field_name] = @field_name AND ([voucher_name] = @voucher_name OR (@voucher_name IS NULL AND [voucher_name] IS NULL))")
                Else
                    ' Val turns the ids into numbers for the PostgreSQL columns, where the
                    ' default-server branch binds them unchanged.
                    obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                    obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                    obj.cmd.Parameters.AddWithValue("@field_name", fieldName)
                    obj.cmd.Parameters.AddWithValue("@voucher_name", If(selectedVoucherId <= 0, DBNull.Value, CObj(selectedVoucherId)))
                    ' The table name is double-quoted because it has mixed case, which PostgreSQL
                    ' would otherwise fold to lower case.
                    dt = obj.gettable("SELECT id FROM public.""invoice_Font_Settings"" WHERE " & GetCompanyBranchFilter("") & " AND field_name = @field_name AND (voucher_name = @voucher_name OR (@voucher_name IS NULL AND voucher_name IS NULL))")
                End If

                ' If no settings exist for this control+voucher combination, insert defaults
                If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                    ' The lookup's parameters are still attached, so they are cleared and company,
                    ' branch, voucher and field are bound again for the insert.
                    obj.cmd.Parameters.Clear()
                    If isDefaultServer Then
                        obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                        obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                        obj.cmd.Parameters.AddWithValue("@voucher_name", If(selectedVoucherId <= 0, DBNull.Value, CObj(selectedVoucherId)))
                        obj.cmd.Parameters.AddWithValue("@field_name", fieldName)
                        obj.cmd.Parameters.AddWithValue("@font", defaultFont)
                        obj.cmd.Parameters.AddWithValue("@fontSize", defaultFontSize)
                        obj.cmd.Parameters.AddWithValue("@fontStyle", defaultFontStyle)
                        obj.cmd.Parameters.AddWithValue("@fontColor", defaultFontColor)
                        obj.cmd.Parameters.AddWithValue("@BackColor", defaultBackColor)
                        obj.cmd.Parameters.AddWithValue("@username", UserId)
                        obj.cmd.Parameters.AddWithValue("@editeddate", vDate)
                        obj.cmd.Parameters.AddWithValue("@date", vDate)
                        obj.execon("INSERT INTO [invoice_Font_Settings] ([company], [branch], [voucher_name], [field_name], [font], [fontSize], [fontStyle], [fontColor], [BackColor], [username], [editeddate], [date]) VALUES (@company, @branch, @voucher_name, @field_name, @font, @fontSize, @fontStyle, @fontColor, @BackColor, @username, @editeddate, @date)")
                    Else
                        obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                        obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                        obj.cmd.Parameters.AddWithValue("@voucher_name", If(selectedVoucherId <= 0, DBNull.Value, CObj(selectedVoucherId)))
                        obj.cmd.Parameters.AddWithValue("@field_name", fieldName)
                        obj.cmd.Parameters.AddWithValue("@font", defaultFont)
                        obj.cmd.Parameters.AddWithValue("@fontSize", defaultFontSize)
                        obj.cmd.Parameters.AddWithValue("@fontStyle", defaultFontStyle)
                        obj.cmd.Parameters.AddWithValue("@fontColor", defaultFontColor)
                        obj.cmd.Parameters.AddWithValue("@BackColor", defaultBackColor)
                        obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
                        ' Two separate DateTime.Now calls can differ slightly, so editeddate and
                        ' date may not be identical on this path.
                        obj.cmd.Parameters.AddWithValue("@editeddate", DateTime.Now)
                        obj.cmd.Parameters.AddWithValue("@date", DateTime.Now)
                        ' The mixed-case column names are double-quoted for the same case-folding
                        ' reason as the table name.
                        obj.execon("INSERT INTO public.""invoice_Font_Settings"" (company, branch, voucher_name, field_name, font, ""fontSize"", ""fontStyle"", ""fontColor"", ""BackColor"", username, editeddate, date) VALUES (@company, @branch, @voucher_name, @field_name, @font, @fontSize, @fontStyle, @fontColor, @BackColor, @username, @editeddate, @date)")
                    End If
                End If
            Next

        Catch ex As Exception
            ' Silent fail
        End Try
    End Sub

End Class
