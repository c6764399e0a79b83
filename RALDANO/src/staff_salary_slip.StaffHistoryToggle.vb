' Toggles a grid of the current staff member's past pay slips each time the history button is
' clicked. Hist_Count alternates between 0 and 1: at 1 the slips for the ID in staff_id_txt are
' loaded through obj.gettable into obj.dt, bound to DataGridView2 and given column widths; at 0
' the grid is hidden. Any exception is caught and shown in a message box.
Partial Public Class staff_salary_slip
    Inherits System.Windows.Forms.Form

    Private Sub history_btn_Click(sender As Object, e As EventArgs) Handles history_btn.Click
        Try
            ' At 0 the grid is only hidden; the counter still advances below, so the next click
            ' loads the history.
            If Hist_Count = 0 Then

                DataGridView2.Hide()
            ElseIf Hist_Count = 1 Then

                ' When the status label reads "AR", the columns keep their database names;
                ' otherwise each column gets a readable alias. Both queries select the same 31
                ' columns in the same order, so the width settings by index below fit either one.
                If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                    ' Each single quote in the staff ID is doubled so the text stays inside the
                    ' N'' literal; rows come newest receipt first.
                    obj.gettable("SELECT [account_type],[month_and_year],[receipt_no],[receipt_date],[staff_id],[narration],[basic_salary],[HRA],[food_allowance] ,[transportation_A] ,[commision],[old_balance],[ot_hours],[ot_rate],[ot_amount],[total_salary] ,[total_working_days],[worked_days],[leave_days],[salary_deduction] ,[advance],[loan],[insurance] ,[Medical],[ID_Renewal],[Miscellaneous],[total_deduction],[net_salary],[paid_amount],[balance],[user_id] FROM [staff_pay_slip]   where staff_id=N'" + staff_id_txt.Text.Replace("'", "''") + "' order by receipt_no desc")

                Else
                    obj.gettable("SELECT [account_type][Account Type],[month_and_year][Month and Year],[receipt_no][Receipt No],[receipt_date][Date],[staff_id][Staff ID],[narration][Narration],[basic_salary][Basic Salary],[HRA],[food_allowance][Food A] ,[transportation_A][Transport A] ,[Commision],[old_balance][Old Balance],[ot_hours][OT Hours],[ot_rate][OT Rate],[ot_amount][OT Amt],[total_salary][Total Salary] ,[total_working_days][Total Working Days],[worked_days][Worked Days],[leave_days][Leave Days],[salary_deduction][Salary Deduction] ,[Advance],[Loan],[Insurance] ,[Medical],[ID_Renewal][ID Renewal],[Miscellaneous],[total_deduction][Total Deduction],[net_salary][Net Salary],[paid_amount][Paid Amount],[Balance],[user_id][User] FROM [staff_pay_slip]   where staff_id=N'" + staff_id_txt.Text.Replace("'", "''") + "' order by receipt_no desc")

                End If
                ' The grid is placed, raised and shown only when rows exist. With no rows the
                ' empty table is still bound, so its columns exist for the widths below, but
                ' visibility is left unchanged.
                If obj.dt.Rows.Count > 0 Then
                    DataGridView2.Location = New Point(10, 140)
                    DataGridView2.Size = New Size(1050, 310)
                    DataGridView2.BringToFront()
                    DataGridView2.Visible = True
                    DataGridView2.DataSource = obj.dt

                Else
                    DataGridView2.DataSource = obj.dt

                End If
                ' Widths are set by position, so they rely on the 31-column order of both queries;
                ' an index past 30 would throw into the Catch.
                DataGridView2.Columns(0).Width = 90
                DataGridView2.Columns(1).Width = 90
                DataGridView2.Columns(2).Width = 60
                DataGridView2.Columns(3).Width = 100

                DataGridView2.Columns(4).Width = 60
                DataGridView2.Columns(5).Width = 60
                DataGridView2.Columns(6).Width = 60
                DataGridView2.Columns(7).Width = 60
                DataGridView2.Columns(8).Width = 60
                DataGridView2.Columns(9).Width = 60
                DataGridView2.Columns(10).Width = 60
                DataGridView2.Columns(11).Width = 60
                DataGridView2.Columns(12).Width = 60
                DataGridView2.Columns(13).Width = 60
                DataGridView2.Columns(14).Width = 60
                DataGridView2.Columns(15).Width = 60
                DataGridView2.Columns(16).Width = 60
                DataGridView2.Columns(17).Width = 60
                DataGridView2.Columns(18).Width = 60
                DataGridView2.Columns(19).Width = 60
                DataGridView2.Columns(20).Width = 60
                DataGridView2.Columns(21).Width = 60
                DataGridView2.Columns(22).Width = 60
                DataGridView2.Columns(23).Width = 60
                DataGridView2.Columns(24).Width = 60
                DataGridView2.Columns(25).Width = 60
                DataGridView2.Columns(26).Width = 60
                DataGridView2.Columns(27).Width = 60
                DataGridView2.Columns(28).Width = 60
                DataGridView2.Columns(29).Width = 60
                DataGridView2.Columns(30).Width = 60


            End If
            ' Incrementing and then wrapping at 2 keeps the counter at 0 or 1, so clicks alternate
            ' between loading and hiding: 1 becomes 2, which is reset to 0.
            Hist_Count = Hist_Count + 1
            If Hist_Count = 2 Then                   'condition for next click
                Hist_Count = 0
            End If
        Catch ex As Exception
            ' Every failure, query errors included, is shown under the same "Connection Error !!"
            ' title.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

End Class
