' Each change to the year, status, employee or search filter reruns datafetch to rebuild the list,
' and pressing Escape calls clear.
Partial Public Class Employee_salary_slipForm
    Inherits System.Windows.Forms.Form

    Private Sub filterYear_num_ValueChanged(sender As Object, e As EventArgs) Handles filterYear_num.ValueChanged
        datafetch()
    End Sub
    Private Sub filterStatus_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles filterStatus_comb.SelectedIndexChanged
        datafetch()
    End Sub
    Private Sub filterEmployee_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles filterEmployee_comb.SelectedIndexChanged
        datafetch()
    End Sub
    ''' <summary>
    ''' TextChanged fires on every keystroke, so typing a search runs datafetch once per character.
    ''' </summary>
    Private Sub search_txt_TextChanged(sender As Object, e As EventArgs) Handles search_txt.TextChanged
        datafetch()
    End Sub
    ''' <summary>
    ''' The form raises KeyDown for keys typed inside its controls only when KeyPreview is True.
    ''' </summary>
    Private Sub salary_slipForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            clear()
        End If
    End Sub
End Class
