' Handles the form's records-tab buttons. A Printbtn cell click copies that row's Id into
' id_number and then calls print_doc. The display button calls recordsget, and the exit button
' closes the form.
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Partial Public Class counterOpeningBalance
    Inherits System.Windows.Forms.Form

    Private Sub recordGrid_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles recordGrid.CellContentClick
        Try
            ' Clicks on a column header or row header report index -1, so they are skipped here.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                If recordGrid.Columns(e.ColumnIndex).Name = "Printbtn" Then
                    Try
                        ' print_doc gets the row only through the shared id_number field, so it
                        ' must be set first. CInt throws on an empty or non-numeric Id, and the
                        ' inner Catch shows that as a message box.
                        id_number = CStr(CInt(recordGrid.Rows(e.RowIndex).Cells("Id").Value))
                        print_doc()
                    Catch ex As Exception
                        MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub user_comp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles user_comp.SelectedIndexChanged

    End Sub

    Private Sub displaybtn_Click(sender As Object, e As EventArgs) Handles displaybtn.Click
        recordsget()
    End Sub

    Private Sub exit1_btn_Click(sender As Object, e As EventArgs) Handles exit1_btn.Click
        Me.Close()
    End Sub

End Class
