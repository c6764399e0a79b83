' Loads per-field invoice font settings (font, size, style, text colour, back colour) for the
' current company, branch and selected voucher into the font settings grid. It queries one of two
' SQL dialects, depending on whether the selected database server is the default one. If nothing
' is stored yet, it inserts defaults and queries again. Each returned row then becomes a grid row
' whose combo cells are filled from the saved values, with a fixed fallback for blanks. The whole
' load shares the single obj.cmd command object, so parameters are cleared and re-added before
' every query.
Imports System.Data
Imports System.Data.OleDb
Imports Guna.UI2.WinForms
Imports Guna.UI2.WinForms.Constants
Imports RALDANO.Printing
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing
Imports RALDANO.ClassTaxManager
Imports Microsoft.ReportingServices.RdlExpressions.ExpressionHostObjectModel
Imports RALDANO.SharedServices
Imports System.Runtime.InteropServices
Imports System.Web.UI.WebControls
Imports Bunifu

Partial Public Class InvoiceFormat_settings
    Inherits System.Windows.Forms.Form

    ' ===================== FONT SETTINGS =====================
    Public Sub LoadInvoiceFontSettings()
        Try
            ' Builds the grid columns first, since the population loop below looks up columns by
            ' name ("fontCol", "idCol" and so on) and casts them to combo-box columns.
            SetupInvoiceFontSettingsGrid()


            ' Load saved font settings from database
            Dim isDefaultServer As Boolean = default_Db_server = selected_Db_server

            ' Get selected voucher id
            Dim voucherId As Integer = GetSelectedVoucherId()

            ' Load settings with their Id key field and SELECT column aliases
            Dim SavedFontSettingsTable As DataTable = Nothing

            ' The shared command may still hold parameters from an earlier call, and leftover
            ' entries would be sent with this query.
            obj.cmd.Parameters.Clear()


            ' The default server uses bracket-quoted identifiers; the other branch uses
            ' double-quoted identifiers in the public schema and aliases id to "Id", so both
            ' return the same column names for the loop below.
            If (isDefaultServer) Then


                obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                ' A voucher id of 0 or less becomes DBNull, and the WHERE clause then matches only
                ' rows whose voucher_name is NULL. For example, with no voucher selected (id 0),
                ' only voucher-independent settings load.
                obj.cmd.Parameters.AddWithValue("@voucher_name", If(voucherId > 0, CInt(voucherId), DBNull.Value))
                ' The ORDER BY field_name makes the grid list fields alphabetically.
                SavedFontSettingsTable = obj.gettable($"SELECT [Id], [voucher_name], [field_name], [font], [fontSize], [fontStyle], [fontColor], [BackColor] FROM [invoice_Font_Settings] WHERE {GetCompanyBranchFilter("")} AND ([voucher_name] = @voucher_name OR (@voucher_name IS NULL AND [voucher_name] IS NULL)) ORDER BY [field_name] ASC")
            Else


                ' Val converts the ids to Double for this server's parameters, while the default
                ' server receives them unconverted.
                obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                obj.cmd.Parameters.AddWithValue("@voucher_name", If(voucherId > 0, CInt(voucherId), DBNull.Value))
                SavedFontSettingsTable = obj.gettable($"SELECT id AS ""Id"", voucher_name, field_name, font, ""fontSize"", ""fontStyle"", ""fontColor"", ""BackColor"" FROM public.""invoice_Font_Settings"" WHERE {GetCompanyBranchFilter("")} AND (voucher_name = @voucher_name OR (@voucher_name IS NULL AND voucher_name IS NULL)) ORDER BY field_name ASC")

            End If
            ' Insert defaults if no settings found
            If SavedFontSettingsTable Is Nothing OrElse SavedFontSettingsTable.Rows.Count = 0 Then
                ' Runs when the query returns no table or zero rows. It seeds default rows for the
                ' same voucher id, then repeats the identical query so the grid shows the stored
                ' rows with their ids.
                InsertDefaultInvoiceFontSettings(voucherId)
                obj.cmd.Parameters.Clear()

                If (isDefaultServer) Then


                    obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                    obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                    obj.cmd.Parameters.AddWithValue("@voucher_name", If(voucherId > 0, CInt(voucherId), DBNull.Value))
                    SavedFontSettingsTable = obj.gettable($"SELECT [Id], [voucher_name], [field_name], [font], [fontSize], [fontStyle], [fontColor], [BackColor] FROM [invoice_Font_Settings] WHERE {GetCompanyBranchFilter("")} AND ([voucher_name] = @voucher_name OR (@voucher_name IS NULL AND [voucher_name] IS NULL)) ORDER BY [field_name] ASC")
                Else


                    obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                    obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                    obj.cmd.Parameters.AddWithValue("@voucher_name", If(voucherId > 0, CInt(voucherId), DBNull.Value))
                    SavedFontSettingsTable = obj.gettable($"SELECT id AS ""Id"", voucher_name, field_name, font, ""fontSize"", ""fontStyle"", ""fontColor"", ""BackColor"" FROM public.""invoice_Font_Settings"" WHERE {GetCompanyBranchFilter("")} AND (voucher_name = @voucher_name OR (@voucher_name IS NULL AND voucher_name IS NULL)) ORDER BY field_name ASC")

                End If
            End If

            ' Populate grid
            InvoiceFontSettingsGrid.Rows.Clear()

            ' If the re-query still returns no table, the grid stays empty after the Clear above.
            If SavedFontSettingsTable IsNot Nothing Then
                Dim fontCol = DirectCast(InvoiceFontSettingsGrid.Columns("fontCol"), DataGridViewComboBoxColumn)
                Dim fontSizeCol = DirectCast(InvoiceFontSettingsGrid.Columns("fontSizeCol"), DataGridViewComboBoxColumn)
                Dim fontColorCol = DirectCast(InvoiceFontSettingsGrid.Columns("fontColorCol"), DataGridViewComboBoxColumn)
                Dim backColorCol = DirectCast(InvoiceFontSettingsGrid.Columns("backColorCol"), DataGridViewComboBoxColumn)


                For Each row As DataRow In SavedFontSettingsTable.Rows
                    ' Rows.Add() returns the new index, which is used to fetch the row and fill
                    ' its cells by column name.
                    Dim rowIndex As Integer = InvoiceFontSettingsGrid.Rows.Add()
                    Dim newRow = InvoiceFontSettingsGrid.Rows(rowIndex)

                    ' Store the ID for updates
                    newRow.Cells("idCol").Value = row("Id")

                    ' Set the display name
                    newRow.Cells("fieldNameCol").Value = row("field_name")?.ToString()

                    ' Set font cell value and ensure it's in dropdown items
                    Dim fontValue As String = row("font")?.ToString()

                    ' A combo cell whose value is not in its column's Items fails validation when
                    ' displayed. A saved font such as "Tahoma" that is missing from the list is
                    ' therefore appended first. DBNull.ToString gives an empty string, so NULL
                    ' columns also skip this step.
                    If Not String.IsNullOrEmpty(fontValue) Then
                        If Not fontCol.Items.Contains(fontValue) Then
                            fontCol.Items.Add(fontValue)
                        End If
                    End If
                    ' Empty or NULL fonts fall back to "Arial". The colour and back-colour cells
                    ' below follow the same pattern, with "Black" and "Transparent" as their
                    ' fallbacks.
                    newRow.Cells("fontCol").Value = If(Not String.IsNullOrEmpty(fontValue), fontValue, "Arial")

                    ' Set font size cell value and ensure it's in dropdown items
                    Dim fontSizeValue As String = row("fontSize")?.ToString()

                    If Not String.IsNullOrEmpty(fontSizeValue) Then
                        If Not fontSizeCol.Items.Contains(fontSizeValue) Then
                            fontSizeCol.Items.Add(fontSizeValue)
                        End If
                    End If
                    ' Size is kept as a string, so a stored 10 and the fallback "10" match the
                    ' same item text.
                    newRow.Cells("fontSizeCol").Value = If(Not String.IsNullOrEmpty(fontSizeValue), fontSizeValue, "10")

                    ' Set font style cell value
                    Dim fontStyleValue As String = row("fontStyle")?.ToString()

                    ' Style is assigned without being added to the column's items, so it relies on
                    ' the style column already listing the stored value.
                    newRow.Cells("fontStyleCol").Value = If(Not String.IsNullOrEmpty(fontStyleValue), fontStyleValue, "Regular")

                    ' Set font color cell value and ensure it's in dropdown items
                    Dim fontColorValue As String = row("fontColor")?.ToString()

                    If Not String.IsNullOrEmpty(fontColorValue) Then
                        If Not fontColorCol.Items.Contains(fontColorValue) Then
                            fontColorCol.Items.Add(fontColorValue)
                        End If
                    End If
                    newRow.Cells("fontColorCol").Value = If(Not String.IsNullOrEmpty(fontColorValue), fontColorValue, "Black")

                    ' Set back color cell value and ensure it's in dropdown items
                    Dim backColorValue As String = row("BackColor")?.ToString()

                    If Not String.IsNullOrEmpty(backColorValue) Then
                        If Not backColorCol.Items.Contains(backColorValue) Then
                            backColorCol.Items.Add(backColorValue)
                        End If
                    End If
                    newRow.Cells("backColorCol").Value = If(Not String.IsNullOrEmpty(backColorValue), backColorValue, "Transparent")

                    ' Set preview cell text
                    newRow.Cells("previewCol").Value = If(language <> "AR", "Sample Text 123", "معاينة النص 123")
                Next
            End If
            ' Theme styling is applied after population, including when no rows were loaded.
            ClassThemeManager.StyleGrid(InvoiceFontSettingsGrid)
        Catch ex As Exception
            ' Any failure in setup, queries or population is reported here, which can leave the
            ' grid partially filled.
            MessageBox.Show("Error loading font settings: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
