''' <summary>
''' Mirrors a discount typed into this panel into voucherForm's net-discount box, then shows
''' voucherForm's VAT and net total formatted with its DecimalPoint, selecting the box's text on
''' entry and reformatting it on leave.
''' </summary>
Public Class voucherSummaryPanelForm

    Private Sub addional_disc_from_net_txt_TextChanged(sender As Object, e As EventArgs) Handles addional_disc_from_net_txt.TextChanged

        Try
            ' Acting only while the box has focus means text set from code here does not get
            ' pushed back to voucherForm.
            If addional_disc_from_net_txt IsNot Nothing AndAlso addional_disc_from_net_txt.Focused Then
                If voucherForm.disc_from_net_txt.Text <> addional_disc_from_net_txt.Text Then
                    voucherForm.disc_from_net_txt.Text = addional_disc_from_net_txt.Text
                End If
                ' Val reads the leading number, so "12.5abc" gives 12.5 and empty or non-numeric
                ' text gives 0.
                addional_Panel_vattext.Text = Format(Val(voucherForm.vattext.Text), voucherForm.DecimalPoint)
                total_label.Text = Format(Val(voucherForm.Netamttxt.Text), voucherForm.DecimalPoint)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub addional_disc_from_net_txt_Enter(sender As Object, e As EventArgs) Handles addional_disc_from_net_txt.Enter
        Try
            addional_disc_from_net_txt.SelectAll()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub addional_disc_from_net_txt_Leave(sender As Object, e As EventArgs) Handles addional_disc_from_net_txt.Leave
        Try
            ' Any exception is swallowed, leaving the typed text unformatted.
            addional_disc_from_net_txt.Text = Format(Val(addional_disc_from_net_txt.Text), voucherForm.DecimalPoint)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub voucherSummaryPanelForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
