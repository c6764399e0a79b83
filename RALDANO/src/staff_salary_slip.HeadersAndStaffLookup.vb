' Handles two selections on the salary slip form. Changing the account-type combo reshapes the
' grid columns for salary or non-salary entries. Picking a staff name loads that person's pay
' figures into the text boxes and reruns the calculations. The grid layout reads acc_type_comb1,
' while the staff lookup reads acc_type_comb, so the two combos act independently. Each lookup
' fills obj.dt through obj.gettable, and its rows are read by column position; three of the
' handlers have empty bodies.
Partial Public Class staff_salary_slip
    Inherits System.Windows.Forms.Form

    Private Sub acc_type_comb1_SelectedValueChanged(sender As Object, e As EventArgs) Handles acc_type_comb1.SelectedValueChanged
        ' Rows are cleared first, so old rows never sit under headers from a different layout.
        DataGridView1.Rows.Clear()
        ' The salary layout labels and shows all columns 0 to 20. It also re-shows columns 4 to
        ' 20, which the non-salary branch hides.
        If (acc_type_comb1.Text = "Salary") Then
            DataGridView1.Columns(0).HeaderText = "Month"
            DataGridView1.Columns(1).HeaderText = "Staff ID"
            DataGridView1.Columns(2).HeaderText = "Staff Name"
            ' Fill is switched off so that the fixed width of 200 applies, undoing the Fill set by
            ' the non-salary branch.
            DataGridView1.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(2).Width = 200
            DataGridView1.Columns(3).HeaderText = "Basic Salary"
            DataGridView1.Columns(3).Visible = True
            DataGridView1.Columns(4).HeaderText = "HRA"
            DataGridView1.Columns(4).Visible = True
            DataGridView1.Columns(5).HeaderText = "Food A"
            DataGridView1.Columns(5).Visible = True
            DataGridView1.Columns(6).HeaderText = "Transport A"
            DataGridView1.Columns(6).Visible = True
            DataGridView1.Columns(7).HeaderText = "Old Balance"
            DataGridView1.Columns(7).Visible = True
            DataGridView1.Columns(8).HeaderText = "Commission"
            DataGridView1.Columns(8).Visible = True
            DataGridView1.Columns(9).HeaderText = "OT"
            DataGridView1.Columns(9).Visible = True
            DataGridView1.Columns(10).HeaderText = "Total Salary"
            DataGridView1.Columns(10).Visible = True
            DataGridView1.Columns(11).HeaderText = "Salary Deduction"
            DataGridView1.Columns(11).Visible = True
            DataGridView1.Columns(12).HeaderText = "Advance"
            DataGridView1.Columns(12).Visible = True
            DataGridView1.Columns(13).HeaderText = "Loan"
            DataGridView1.Columns(13).Visible = True
            DataGridView1.Columns(14).HeaderText = "Insurnce"
            DataGridView1.Columns(14).Visible = True
            DataGridView1.Columns(15).HeaderText = "Medical"
            DataGridView1.Columns(15).Visible = True
            DataGridView1.Columns(16).HeaderText = "ID Renewal"
            DataGridView1.Columns(16).Visible = True
            DataGridView1.Columns(17).HeaderText = "Misc"
            DataGridView1.Columns(17).Visible = True
            DataGridView1.Columns(18).HeaderText = "Total Deduction"
            DataGridView1.Columns(18).Visible = True
            DataGridView1.Columns(19).HeaderText = "Net Salary"
            DataGridView1.Columns(19).Visible = True
            DataGridView1.Columns(20).HeaderText = "Salary Paid"
            DataGridView1.Columns(20).Visible = True
        ElseIf (acc_type_comb1.Text = "") Then
            ' An empty selection only relabels column 1 and leaves visibility, widths and other
            ' headers as the previous branch set them.
            DataGridView1.Columns(1).HeaderText = "Account Type"
        Else
            ' Any other type shrinks the grid to month, ID, name and one paid amount in column 3,
            ' with the name column filling the spare width.
            DataGridView1.Columns(0).HeaderText = "Month"
            DataGridView1.Columns(1).HeaderText = "Staff ID"
            DataGridView1.Columns(2).HeaderText = "Staff Name"
            DataGridView1.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            DataGridView1.Columns(3).HeaderText = "Paid Amount"
            DataGridView1.Columns(4).Visible = False
            DataGridView1.Columns(5).Visible = False
            DataGridView1.Columns(6).Visible = False
            DataGridView1.Columns(7).Visible = False
            DataGridView1.Columns(8).Visible = False
            DataGridView1.Columns(9).Visible = False
            DataGridView1.Columns(10).Visible = False
            DataGridView1.Columns(11).Visible = False
            DataGridView1.Columns(12).Visible = False
            DataGridView1.Columns(13).Visible = False
            DataGridView1.Columns(14).Visible = False
            DataGridView1.Columns(15).Visible = False
            DataGridView1.Columns(16).Visible = False
            DataGridView1.Columns(17).Visible = False
            DataGridView1.Columns(18).Visible = False
            DataGridView1.Columns(19).Visible = False
            DataGridView1.Columns(20).Visible = False
        End If

    End Sub


    Private Sub staff_name_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles staff_name_comb.SelectedIndexChanged

    End Sub

    Private Sub staff_name_comb_SelectedValueChanged(sender As Object, e As EventArgs) Handles staff_name_comb.SelectedValueChanged
        Try


            If (acc_type_comb.Text = "Salary") Then


                ' Staff are matched on first_name alone, with single quotes doubled for the SQL
                ' literal. If several staff share a first name, only the first returned row is
                ' used.
                obj.gettable("SELECT [staff_id] ,[second_name] ,[third_name], [basic_salary] ,[HRA] ,[food_allowance],[transportation_A],[commision]   ,[overtime_mode]     ,[overtime_rate] FROM [staff_master]   where  first_name='" & Replace(staff_name_comb.Text, "'", "''") & "'")

                If obj.dt.Rows.Count > 0 Then
                    ' Indexes follow the SELECT list: 0 is staff_id, 3 to 6 are the pay parts, 7
                    ' is commision and 9 is overtime_rate. Columns 1, 2 and 8 are not read.
                    staff_id_txt.Text = obj.dt.Rows(0)(0).ToString
                    basic_salary_txt.Text = obj.dt.Rows(0)(3).ToString
                    hra_txt.Text = obj.dt.Rows(0)(4).ToString
                    food_A_txt.Text = obj.dt.Rows(0)(5).ToString
                    transport_A_txt.Text = obj.dt.Rows(0)(6).ToString
                    comm_percent_txt.Text = obj.dt.Rows(0)(7).ToString
                    ' Val turns blank or non-numeric text into 0. For example, basic 1000, HRA
                    ' 200, food 100 and transport 50 with empty commission, overtime and old
                    ' balance give "1350.00". Commission and overtime use whatever the boxes held
                    ' before the calculations below run.
                    total_salary_txt.Text = Format((Val(basic_salary_txt.Text) + Val(hra_txt.Text) + Val(food_A_txt.Text) + Val(transport_A_txt.Text) + Val(commision_amt_txt.Text) + Val(overtime_amt_txt.Text) + Val(old_balace_txt.Text)), "0.00")

                    over_time_rate_txt.Text = obj.dt.Rows(0)(9).ToString
                    ' These three calculations run only when a matching staff row was found.
                    accounts_calc()
                    commission_calc()
                    grand_salary_calc()



                Else

                End If

            ElseIf (acc_type_comb.Text = "Commission") Then

                ' The Commission branch looks up by the current staff_id_txt rather than the
                ' chosen name. It then writes the full name back into the combo.
                obj.gettable("SELECT [first_name] ,[second_name] ,[third_name] FROM [staff_master]   where  staff_id='" & Replace(staff_id_txt.Text, "'", "''") & "'")
                If obj.dt.Rows.Count > 0 Then

                    ' The three name parts are joined with single spaces, so an empty third name
                    ' leaves a trailing space.
                    staff_name_comb.Text = obj.dt.Rows(0)(0).ToString + " " + obj.dt.Rows(0)(1).ToString + " " + obj.dt.Rows(0)(2).ToString


                End If
                ' commission_calc runs whether or not a row matched.
                commission_calc()
            Else
                ' Every other type, including an empty one, repeats the ID lookup without running
                ' any calculation.
                obj.gettable("SELECT [first_name] ,[second_name] ,[third_name] FROM [staff_master]   where  staff_id='" & Replace(staff_id_txt.Text, "'", "''") & "'")
                If obj.dt.Rows.Count > 0 Then

                    staff_name_comb.Text = obj.dt.Rows(0)(0).ToString + " " + obj.dt.Rows(0)(1).ToString + " " + obj.dt.Rows(0)(2).ToString


                End If

            End If
        Catch ex As Exception
            ' Any exception, including a failed query, ends the handler with this message. Fields
            ' set before the failure keep their new values.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try

    End Sub

    Private Sub staff_id_txt_TextChanged(sender As Object, e As EventArgs) Handles staff_id_txt.TextChanged

    End Sub

    Private Sub payment_type_SelectedIndexChanged(sender As Object, e As EventArgs) Handles payment_type.SelectedIndexChanged

    End Sub
End Class
