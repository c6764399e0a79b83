' Saves the English and Arabic gratitude messages for invoices, and shows or hides the printer
' panel from the receipt radio buttons. The save binds every value once as parameters on the
' shared command. It then looks for a row matching the company and branch filter and updates it.
' If none is found, a second lookup by @company and @branch picks the lowest Id. That row is
' updated, or a new row is inserted when none exists.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Management
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Guna.UI2.WinForms
Imports Newtonsoft.Json
Imports Npgsql

Partial Public Class Settings
    Inherits System.Windows.Forms.Form


    Private Sub SaveOrUpdateInvoiceSettings()
        ' Nothing is written while isInvoiceSettingsLoading is set.
        If isInvoiceSettingsLoading Then Exit Sub
        Try
            InitializeSharedData()

            ' One timestamp feeds both editeddate and date. Only the INSERT writes date, so an
            ' update keeps the row's first date.
            Dim saveDate As String = ClassFormControls.FormatDbDateTime(Date.Now)
            ' Parameters are cleared and filled before any query because the fallback SELECT and
            ' every write read @company and @branch from this same command.
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
            obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
            obj.cmd.Parameters.AddWithValue("@gratitude_message_en", gratitude_message_en_txt.Text)
            obj.cmd.Parameters.AddWithValue("@gratitude_message_ar", gratitude_message_ar_txt.Text)
            obj.cmd.Parameters.AddWithValue("@recordType", "Manually")
            obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
            obj.cmd.Parameters.AddWithValue("@editeddate", saveDate)
            obj.cmd.Parameters.AddWithValue("@date", saveDate)

            Dim existingTable As DataTable = obj.gettable("SELECT [Id] FROM [InvoiceSettings] WHERE " & GetCompanyBranchFilter(""))
            If existingTable IsNot Nothing AndAlso existingTable.Rows.Count > 0 Then
                obj.execon("UPDATE [InvoiceSettings] SET [gratitude_message_en] = @gratitude_message_en, [gratitude_message_ar] = @gratitude_message_ar, [recordType] = @recordType, [username] = @username, [editeddate] = @editeddate WHERE " & GetCompanyBranchFilter(""))
            Else
                ' Only a row of this company and branch is taken; the rows of other companies keep
                ' their messages, and a new row is inserted for this one.
                Dim firstSetting As DataTable = obj.gettable("SELECT TOP 1 [Id] FROM [InvoiceSettings] WHERE [company] = @company AND [branch] = @branch ORDER BY [Id] ASC")
                If firstSetting IsNot Nothing AndAlso firstSetting.Rows.Count > 0 Then
                    ' @id is added only on this path, after the lookup, so only the update by Id
                    ' carries it.
                    Dim targetId As Int64 = Convert.ToInt64(firstSetting.Rows(0)("Id"))
                    obj.cmd.Parameters.AddWithValue("@id", targetId)
                    obj.execon("UPDATE [InvoiceSettings] SET [company] = @company, [branch] = @branch, [gratitude_message_en] = @gratitude_message_en, [gratitude_message_ar] = @gratitude_message_ar, [recordType] = @recordType, [username] = @username, [editeddate] = @editeddate WHERE [Id] = @id")
                Else
                    ' The new row gets recordType "Manually" and equal date and editeddate values.
                    obj.execon("INSERT INTO [InvoiceSettings] ([company], [branch], [gratitude_message_en], [gratitude_message_ar], [recordType], [username], [editeddate], [date]) VALUES (@company, @branch, @gratitude_message_en, @gratitude_message_ar, @recordType, @username, @editeddate, @date)")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Receipt_50mm_rad_CheckedChanged(sender As Object, e As EventArgs) Handles Receipt_50mm_rad.CheckedChanged
        If Receipt_50mm_rad.Checked Then
            addPrinterPanel.Visible = True
        Else
            ' When the 50mm option is cleared, the panel stays visible if recieptprtrradi is
            ' checked, so either option keeps it shown.
            If recieptprtrradi.Checked = False Then
                addPrinterPanel.Visible = False
            End If
        End If
    End Sub

End Class
