' Shows pay-slip history from staff_pay_slip joined to staff_master in DataGridView1, filtered by
' account type, staff first name and an optional month range. The click handler builds a
' first-of-month to last-of-month range from the two month pickers and puts four named parameters
' on the shared obj.cmd. It then picks one SQL text by account-type mode and by which of the name
' and date filters are set, calls obj.gettable, and reads the result back from obj.dt. The
' parameters must be on obj.cmd before gettable runs. Each result row is copied into the grid by
' column position.
Imports System.Data.SqlClient

Partial Public Class staff_salary_slip
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' There are three result layouts. "Salary" loads the full salary breakdown with staff_id in
    ''' the second column. A blank account type loads the same breakdown with account_type in that
    ''' column. Any other text loads only month, staff id, first name and paid amount.
    ''' </summary>
    Private Sub hist_btn_Click(sender As Object, e As EventArgs) Handles hist_btn.Click

        ' obj.cmd is reused on every click, so its parameter list is emptied first; otherwise the
        ' same four names below would be added again on each search.
        obj.cmd.Parameters.Clear()
        ' One counter serves all three copy loops; only one of them runs per click.
        Dim i As Integer

        ' Rows are appended with Rows.Add, so the grid is emptied up front; without this, each
        ' search would stack its rows under the previous results.
        DataGridView1.Rows.Clear()

        Dim f_date As Date
        Dim t_date As Date
        ' Holds the day count as text: the Integer from DaysInMonth is converted on assignment and
        ' turned back into a number by CInt when t_date is built.
        Dim lastDayMonth As String
        ' The day is set to 1, so the range always starts on the first
        ' day of the chosen month. March 2024 gives 1 March 2024.
        f_date = New Date(from_month.Value.Year, from_month.Value.Month, 1)
        ' Only the year and month of to_month are read, and its day is ignored. Picking 10 April
        ' 2024 still ends the range on 30 April 2024, so a whole month is always covered.
        lastDayMonth = DateTime.DaysInMonth(to_month.Value.Year, to_month.Value.Month)
        ' The day count is used as the day of the month, so February 2024
        ' gives 29 February 2024.
        t_date = New Date(to_month.Value.Year, to_month.Value.Month, CInt(lastDayMonth))


        ' All four parameters are added whatever branch runs. Queries that do not name one of
        ' them, such as the blank account type ones, simply leave it unused.
        obj.cmd.Parameters.AddWithValue("@fromDate", f_date)
        obj.cmd.Parameters.AddWithValue("@toDate", t_date)
        ' The account type is taken from the combo text as shown, so typed text works as well as a
        ' picked item.
        obj.cmd.Parameters.AddWithValue("@accType", acc_type_comb1.Text)
        ' The name is matched against first_name by exact equality in the queries that use it; it
        ' is not a partial or pattern match.
        obj.cmd.Parameters.AddWithValue("@staffName", staff_name_comb1.Text)

        ' The account-type text selects the layout: exactly "Salary", exactly blank, or anything
        ' else. Each layout has its own query column list and its own copy loop.
        If acc_type_comb1.Text = "Salary" Then

            ' Each block tests the eight combinations of name blank or filled, from_month checked
            ' or not, and to_month checked or not. Every combination has one branch, so exactly
            ' one query runs per click.
            If staff_name_comb1.Text = "" And from_month.Checked = False And to_month.Checked = False Then
                ' No name or date filter, only the account type. Rows come grouped by staff_id
                ' and, inside each staff member, sorted by month_and_year cast to a date.
                obj.gettable("SELECT [month_and_year],A.[staff_id],b.first_name    ,A.[basic_salary]      ,A.[HRA]      ,A.[food_allowance]      ,A.[transportation_A]	    ,[old_balance]      ,A.[commision]              ,[ot_amount]      ,[total_salary]            ,[salary_deduction]      ,[advance]      ,[loan]      ,[insurance]      ,[Medical]      ,[ID_Renewal]      ,[Miscellaneous]      ,[total_deduction]      ,[net_salary]          ,[paid_amount]            FROM [staff_pay_slip]A inner join  [staff_master]B on a.staff_id=b.staff_id   where account_type=@accType order by a.staff_id  asc,cast([month_and_year] as date) asc ")

            ElseIf staff_name_comb1.Text = "" And from_month.Checked = True And to_month.Checked = True Then
                ' Both ends are inclusive. From March 2024 to May 2024 covers 1 March to 31 May.
                ' If the from month is after the to month, no row can pass both tests and the grid
                ' stays empty.
                obj.gettable("SELECT [month_and_year],A.[staff_id],b.first_name    ,A.[basic_salary]      ,A.[HRA]      ,A.[food_allowance]      ,A.[transportation_A]	    ,[old_balance]      ,A.[commision]              ,[ot_amount]      ,[total_salary]            ,[salary_deduction]      ,[advance]      ,[loan]      ,[insurance]      ,[Medical]      ,[ID_Renewal]      ,[Miscellaneous]      ,[total_deduction]      ,[net_salary]          ,[paid_amount]            FROM [staff_pay_slip]A inner join  [staff_master]B on a.staff_id=b.staff_id   where account_type=@accType and  [month_and_year]>=@fromDate and [month_and_year]<= @toDate order by a.staff_id  asc,cast([month_and_year] as date) asc ")

            ElseIf staff_name_comb1.Text <> "" And from_month.Checked = False And to_month.Checked = False Then

                ' When two staff share a first name, both match. The staff_id ordering keeps each
                ' person's slips together.
                obj.gettable("SELECT [month_and_year],A.[staff_id],b.first_name    ,A.[basic_salary]      ,A.[HRA]      ,A.[food_allowance]      ,A.[transportation_A]	    ,[old_balance]      ,A.[commision]              ,[ot_amount]      ,[total_salary]            ,[salary_deduction]      ,[advance]      ,[loan]      ,[insurance]      ,[Medical]      ,[ID_Renewal]      ,[Miscellaneous]      ,[total_deduction]      ,[net_salary]          ,[paid_amount]            FROM [staff_pay_slip]A inner join  [staff_master]B on a.staff_id=b.staff_id   where account_type=@accType and b.first_name=@staffName order by a.staff_id  asc,cast([month_and_year] as date) asc ")


            ElseIf staff_name_comb1.Text <> "" And from_month.Checked = True And to_month.Checked = False Then
                ' Only a lower bound. From March 2024 returns that person's slips dated 1 March
                ' 2024 or later.
                obj.gettable("SELECT [month_and_year],A.[staff_id],b.first_name    ,A.[basic_salary]      ,A.[HRA]      ,A.[food_allowance]      ,A.[transportation_A]	    ,[old_balance]      ,A.[commision]              ,[ot_amount]      ,[total_salary]            ,[salary_deduction]      ,[advance]      ,[loan]      ,[insurance]      ,[Medical]      ,[ID_Renewal]      ,[Miscellaneous]      ,[total_deduction]      ,[net_salary]          ,[paid_amount]            FROM [staff_pay_slip]A inner join  [staff_master]B on a.staff_id=b.staff_id   where account_type=@accType and b.first_name=@staffName and [month_and_year]>=@fromDate order by a.staff_id  asc,cast([month_and_year] as date) asc ")


            ElseIf staff_name_comb1.Text <> "" And from_month.Checked = False And to_month.Checked = True Then
                ' Only an upper bound. To May 2024 returns slips dated up to and including 31 May
                ' 2024.
                obj.gettable("SELECT [month_and_year],A.[staff_id],b.first_name    ,A.[basic_salary]      ,A.[HRA]      ,A.[food_allowance]      ,A.[transportation_A]	    ,[old_balance]      ,A.[commision]              ,[ot_amount]      ,[total_salary]            ,[salary_deduction]      ,[advance]      ,[loan]      ,[insurance]      ,[Medical]      ,[ID_Renewal]      ,[Miscellaneous]      ,[total_deduction]      ,[net_salary]          ,[paid_amount]            FROM [staff_pay_slip]A inner join  [staff_master]B on a.staff_id=b.staff_id   where account_type=@accType and b.first_name=@staffName and  [month_and_year]<= @toDate order by a.staff_id  asc,cast([month_and_year] as date) asc ")

            ElseIf staff_name_comb1.Text <> "" And from_month.Checked = True And to_month.Checked = True Then
                ' Name and both month bounds together, the narrowest salary search.
                obj.gettable("SELECT [month_and_year],A.[staff_id],b.first_name    ,A.[basic_salary]      ,A.[HRA]      ,A.[food_allowance]      ,A.[transportation_A]	    ,[old_balance]      ,A.[commision]              ,[ot_amount]      ,[total_salary]            ,[salary_deduction]      ,[advance]      ,[loan]      ,[insurance]      ,[Medical]      ,[ID_Renewal]      ,[Miscellaneous]      ,[total_deduction]      ,[net_salary]          ,[paid_amount]            FROM [staff_pay_slip]A inner join  [staff_master]B on a.staff_id=b.staff_id   where account_type=@accType and b.first_name=@staffName and [month_and_year]>=@fromDate and [month_and_year]<= @toDate order by a.staff_id  asc,cast([month_and_year] as date) asc ")

            ElseIf staff_name_comb1.Text = "" And from_month.Checked = True And to_month.Checked = False Then
                ' Everyone with this account type from the first day of the from month onward.
                obj.gettable("SELECT [month_and_year],A.[staff_id],b.first_name    ,A.[basic_salary]      ,A.[HRA]      ,A.[food_allowance]      ,A.[transportation_A]	    ,[old_balance]      ,A.[commision]              ,[ot_amount]      ,[total_salary]            ,[salary_deduction]      ,[advance]      ,[loan]      ,[insurance]      ,[Medical]      ,[ID_Renewal]      ,[Miscellaneous]      ,[total_deduction]      ,[net_salary]          ,[paid_amount]            FROM [staff_pay_slip]A inner join  [staff_master]B on a.staff_id=b.staff_id   where account_type=@accType and [month_and_year]>=@fromDate order by a.staff_id  asc,cast([month_and_year] as date) asc ")
            ElseIf staff_name_comb1.Text = "" And from_month.Checked = False And to_month.Checked = True Then
                ' Everyone with this account type up to the last day of the to month.
                obj.gettable("SELECT [month_and_year],A.[staff_id],b.first_name    ,A.[basic_salary]      ,A.[HRA]      ,A.[food_allowance]      ,A.[transportation_A]	    ,[old_balance]      ,A.[commision]              ,[ot_amount]      ,[total_salary]            ,[salary_deduction]      ,[advance]      ,[loan]      ,[insurance]      ,[Medical]      ,[ID_Renewal]      ,[Miscellaneous]      ,[total_deduction]      ,[net_salary]          ,[paid_amount]            FROM [staff_pay_slip]A inner join  [staff_master]B on a.staff_id=b.staff_id   where account_type=@accType and [month_and_year]<= @toDate order by a.staff_id  asc,cast([month_and_year] as date) asc ")

            End If


            ' With no rows nothing is added, and the grid stays as it was cleared at the start of
            ' the handler.
            If obj.dt.Rows.Count > 0 Then

                ' Rows are copied in the order the query returned them, so the staff_id then date
                ' ordering carries over to the grid.
                For i = 0 To obj.dt.Rows.Count - 1
                    ' Values fill grid cells by position, so the grid's columns must follow the
                    ' SELECT order. Items 0 to 4 go in as their text, and that includes
                    ' basic_salary and HRA. Items 5 to 20 go through Val and then Format "0.00". A
                    ' stored 1500 shows as "1500.00" and 12.345 as "12.35". A NULL becomes an
                    ' empty string, which Val turns into 0, so it shows as "0.00".
                    DataGridView1.Rows.Add(obj.dt.Rows(i).Item(0).ToString, obj.dt.Rows(i).Item(1).ToString, obj.dt.Rows(i).Item(2).ToString, obj.dt.Rows(i).Item(3).ToString, obj.dt.Rows(i).Item(4).ToString, Format(Val(obj.dt.Rows(i).Item(5).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(6).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(7).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(8).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(9).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(10).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(11).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(12).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(13).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(14).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(15).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(16).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(17).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(18).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(19).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(20).ToString), "0.00"))
                Next
            Else
                DataGridView1.Rows.Clear()

            End If
        ElseIf acc_type_comb1.Text = "" Then
            ' In this layout the query puts account_type in the second column instead of staff_id,
            ' so the header is renamed to match.
            DataGridView1.Columns(1).HeaderText = "Account Type"
            ' Column 20 receives paid_amount in this layout, so it is given its header and made
            ' visible before the rows are added.
            With DataGridView1.Columns(20)
                .HeaderText = "Paid Amount"
                .Visible = True

            End With

            ' These eight branches mirror the salary ones. The only differences are that none
            ' tests account_type, and the second selected column is account_type.
            If staff_name_comb1.Text = "" And from_month.Checked = False And to_month.Checked = False Then
                ' The widest search: every pay slip of every type and every staff member. Rows are
                ' still ordered by staff_id and date even though staff_id is not shown.
                obj.gettable("SELECT [month_and_year],A.[account_type],b.first_name    ,A.[basic_salary]      ,A.[HRA]      ,A.[food_allowance]      ,A.[transportation_A]	    ,[old_balance]      ,A.[commision]              ,[ot_amount]      ,[total_salary]            ,[salary_deduction]      ,[advance]      ,[loan]      ,[insurance]      ,[Medical]      ,[ID_Renewal]      ,[Miscellaneous]      ,[total_deduction]      ,[net_salary]          ,[paid_amount]            FROM [staff_pay_slip]A inner join  [staff_master]B on a.staff_id=b.staff_id    order by a.staff_id  asc,cast([month_and_year] as date) asc ")

            ElseIf staff_name_comb1.Text = "" And from_month.Checked = True And to_month.Checked = True Then
                ' The month range alone, across all account types.
                obj.gettable("SELECT [month_and_year],A.[account_type],b.first_name    ,A.[basic_salary]      ,A.[HRA]      ,A.[food_allowance]      ,A.[transportation_A]	    ,[old_balance]      ,A.[commision]              ,[ot_amount]      ,[total_salary]            ,[salary_deduction]      ,[advance]      ,[loan]      ,[insurance]      ,[Medical]      ,[ID_Renewal]      ,[Miscellaneous]      ,[total_deduction]      ,[net_salary]          ,[paid_amount]            FROM [staff_pay_slip]A inner join  [staff_master]B on a.staff_id=b.staff_id   where  [month_and_year]>=@fromDate and [month_and_year]<= @toDate order by a.staff_id  asc,cast([month_and_year] as date) asc ")

            ElseIf staff_name_comb1.Text <> "" And from_month.Checked = False And to_month.Checked = False Then

                ' Every slip of every type for staff with this first name.
                obj.gettable("SELECT [month_and_year],A.[account_type],b.first_name    ,A.[basic_salary]      ,A.[HRA]      ,A.[food_allowance]      ,A.[transportation_A]	    ,[old_balance]      ,A.[commision]              ,[ot_amount]      ,[total_salary]            ,[salary_deduction]      ,[advance]      ,[loan]      ,[insurance]      ,[Medical]      ,[ID_Renewal]      ,[Miscellaneous]      ,[total_deduction]      ,[net_salary]          ,[paid_amount]            FROM [staff_pay_slip]A inner join  [staff_master]B on a.staff_id=b.staff_id   where b.first_name=@staffName order by a.staff_id  asc,cast([month_and_year] as date) asc ")


            ElseIf staff_name_comb1.Text <> "" And from_month.Checked = True And to_month.Checked = False Then
                obj.gettable("SELECT [month_and_year],A.[account_type],b.first_name    ,A.[basic_salary]      ,A.[HRA]      ,A.[food_allowance]      ,A.[transportation_A]	    ,[old_balance]      ,A.[commision]              ,[ot_amount]      ,[total_salary]            ,[salary_deduction]      ,[advance]      ,[loan]      ,[insurance]      ,[Medical]      ,[ID_Renewal]      ,[Miscellaneous]      ,[total_deduction]      ,[net_salary]          ,[paid_amount]            FROM [staff_pay_slip]A inner join  [staff_master]B on a.staff_id=b.staff_id   where  b.first_name=@staffName and [month_and_year]>=@fromDate order by a.staff_id  asc,cast([month_and_year] as date) asc ")


            ElseIf staff_name_comb1.Text <> "" And from_month.Checked = False And to_month.Checked = True Then
                obj.gettable("SELECT [month_and_year],A.[account_type],b.first_name    ,A.[basic_salary]      ,A.[HRA]      ,A.[food_allowance]      ,A.[transportation_A]	    ,[old_balance]      ,A.[commision]              ,[ot_amount]      ,[total_salary]            ,[salary_deduction]      ,[advance]      ,[loan]      ,[insurance]      ,[Medical]      ,[ID_Renewal]      ,[Miscellaneous]      ,[total_deduction]      ,[net_salary]          ,[paid_amount]            FROM [staff_pay_slip]A inner join  [staff_master]B on a.staff_id=b.staff_id   where  b.first_name=@staffName and  [month_and_year]<= @toDate order by a.staff_id  asc,cast([month_and_year] as date) asc ")

            ElseIf staff_name_comb1.Text <> "" And from_month.Checked = True And to_month.Checked = True Then
                obj.gettable("SELECT [month_and_year],A.[account_type],b.first_name    ,A.[basic_salary]      ,A.[HRA]      ,A.[food_allowance]      ,A.[transportation_A]	    ,[old_balance]      ,A.[commision]              ,[ot_amount]      ,[total_salary]            ,[salary_deduction]      ,[advance]      ,[loan]      ,[insurance]      ,[Medical]      ,[ID_Renewal]      ,[Miscellaneous]      ,[total_deduction]      ,[net_salary]          ,[paid_amount]            FROM [staff_pay_slip]A inner join  [staff_master]B on a.staff_id=b.staff_id   where b.first_name=@staffName and [month_and_year]>=@fromDate and [month_and_year]<= @toDate order by a.staff_id  asc,cast([month_and_year] as date) asc ")

            ElseIf staff_name_comb1.Text = "" And from_month.Checked = True And to_month.Checked = False Then
                obj.gettable("SELECT [month_and_year],A.[account_type],b.first_name    ,A.[basic_salary]      ,A.[HRA]      ,A.[food_allowance]      ,A.[transportation_A]	    ,[old_balance]      ,A.[commision]              ,[ot_amount]      ,[total_salary]            ,[salary_deduction]      ,[advance]      ,[loan]      ,[insurance]      ,[Medical]      ,[ID_Renewal]      ,[Miscellaneous]      ,[total_deduction]      ,[net_salary]          ,[paid_amount]            FROM [staff_pay_slip]A inner join  [staff_master]B on a.staff_id=b.staff_id   where  [month_and_year]>=@fromDate order by a.staff_id  asc,cast([month_and_year] as date) asc ")
            ElseIf staff_name_comb1.Text = "" And from_month.Checked = False And to_month.Checked = True Then
                obj.gettable("SELECT [month_and_year],A.[account_type],b.first_name    ,A.[basic_salary]      ,A.[HRA]      ,A.[food_allowance]      ,A.[transportation_A]	    ,[old_balance]      ,A.[commision]              ,[ot_amount]      ,[total_salary]            ,[salary_deduction]      ,[advance]      ,[loan]      ,[insurance]      ,[Medical]      ,[ID_Renewal]      ,[Miscellaneous]      ,[total_deduction]      ,[net_salary]          ,[paid_amount]            FROM [staff_pay_slip]A inner join  [staff_master]B on a.staff_id=b.staff_id   where  [month_and_year]<= @toDate order by a.staff_id  asc,cast([month_and_year] as date) asc ")

            End If


            ' The same copy rule as the salary layout. Only the meaning of the second cell
            ' changes.
            If obj.dt.Rows.Count > 0 Then

                For i = 0 To obj.dt.Rows.Count - 1
                    ' The cell positions match the salary loop, with item 1 now holding the
                    ' account type text. Items 5 to 20 are again shown with two decimals, and
                    ' empty values show as "0.00".
                    DataGridView1.Rows.Add(obj.dt.Rows(i).Item(0).ToString, obj.dt.Rows(i).Item(1).ToString, obj.dt.Rows(i).Item(2).ToString, obj.dt.Rows(i).Item(3).ToString, obj.dt.Rows(i).Item(4).ToString, Format(Val(obj.dt.Rows(i).Item(5).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(6).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(7).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(8).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(9).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(10).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(11).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(12).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(13).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(14).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(15).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(16).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(17).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(18).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(19).ToString), "0.00"), Format(Val(obj.dt.Rows(i).Item(20).ToString), "0.00"))
                Next
            Else
                DataGridView1.Rows.Clear()

            End If

        Else

            ' Any account type other than "Salary" or blank gets this reduced layout of month,
            ' staff id, first name and paid amount. A type with no slips returns no rows.
            If staff_name_comb1.Text = "" And from_month.Checked = False And to_month.Checked = False Then
                ' Filtered by the typed account type only, grouped by staff and sorted by date
                ' like the other layouts.
                obj.gettable("SELECT [month_and_year],A.[staff_id],b.first_name    ,[paid_amount]            FROM [staff_pay_slip]A inner join  [staff_master]B on a.staff_id=b.staff_id   where account_type=@accType order by a.staff_id  asc,cast([month_and_year] as date) asc ")

            ElseIf staff_name_comb1.Text = "" And from_month.Checked = True And to_month.Checked = True Then
                ' Account type plus both month bounds, each inclusive.
                obj.gettable("SELECT [month_and_year],A.[staff_id],b.first_name    ,[paid_amount]            FROM [staff_pay_slip]A inner join  [staff_master]B on a.staff_id=b.staff_id   where account_type=@accType and  [month_and_year]>=@fromDate and [month_and_year]<= @toDate order by a.staff_id  asc,cast([month_and_year] as date) asc ")

            ElseIf staff_name_comb1.Text <> "" And from_month.Checked = False And to_month.Checked = False Then

                ' Account type plus exact first-name match, with no date limit.
                obj.gettable("SELECT [month_and_year],A.[staff_id],b.first_name    ,[paid_amount]         FROM [staff_pay_slip]A inner join  [staff_master]B on a.staff_id=b.staff_id   where account_type=@accType and b.first_name=@staffName order by a.staff_id  asc,cast([month_and_year] as date) asc ")


            ElseIf staff_name_comb1.Text <> "" And from_month.Checked = True And to_month.Checked = False Then
                obj.gettable("SELECT [month_and_year],A.[staff_id],b.first_name    ,[paid_amount]     FROM [staff_pay_slip]A inner join  [staff_master]B on a.staff_id=b.staff_id   where account_type=@accType and b.first_name=@staffName and [month_and_year]>=@fromDate order by a.staff_id  asc,cast([month_and_year] as date) asc ")


            ElseIf staff_name_comb1.Text <> "" And from_month.Checked = False And to_month.Checked = True Then
                obj.gettable("SELECT [month_and_year],A.[staff_id],b.first_name    ,[paid_amount]         FROM [staff_pay_slip]A inner join  [staff_master]B on a.staff_id=b.staff_id   where account_type=@accType and b.first_name=@staffName and  [month_and_year]<= @toDate order by a.staff_id  asc,cast([month_and_year] as date) asc ")

            ElseIf staff_name_comb1.Text <> "" And from_month.Checked = True And to_month.Checked = True Then
                ' All three filters together for the reduced layout.
                obj.gettable("SELECT [month_and_year],A.[staff_id],b.first_name    ,[paid_amount]       FROM [staff_pay_slip]A inner join  [staff_master]B on a.staff_id=b.staff_id   where account_type=@accType and b.first_name=@staffName and [month_and_year]>=@fromDate and [month_and_year]<= @toDate order by a.staff_id  asc,cast([month_and_year] as date) asc ")

            ElseIf staff_name_comb1.Text = "" And from_month.Checked = True And to_month.Checked = False Then
                obj.gettable("SELECT [month_and_year],A.[staff_id],b.first_name    ,[paid_amount]     FROM [staff_pay_slip]A inner join  [staff_master]B on a.staff_id=b.staff_id   where account_type=@accType and [month_and_year]>=@fromDate order by a.staff_id  asc,cast([month_and_year] as date) asc ")
            ElseIf staff_name_comb1.Text = "" And from_month.Checked = False And to_month.Checked = True Then
                obj.gettable("SELECT [month_and_year],A.[staff_id],b.first_name    ,[paid_amount]        FROM [staff_pay_slip]A inner join  [staff_master]B on a.staff_id=b.staff_id   where account_type=@accType and [month_and_year]<= @toDate order by a.staff_id  asc,cast([month_and_year] as date) asc ")

            End If


            ' An empty result adds nothing, so the grid keeps the empty state it got at the start
            ' of the click.
            If obj.dt.Rows.Count > 0 Then

                For i = 0 To obj.dt.Rows.Count - 1
                    ' Only four values are passed, so only the first four grid cells of each row
                    ' are filled and the rest stay empty. paid_amount is the only value formatted:
                    ' 250 shows as "250.00", and a NULL shows as "0.00".
                    DataGridView1.Rows.Add(obj.dt.Rows(i).Item(0).ToString, obj.dt.Rows(i).Item(1).ToString, obj.dt.Rows(i).Item(2).ToString, Format(Val(obj.dt.Rows(i).Item(3).ToString), "0.00"))
                Next
            Else
                DataGridView1.Rows.Clear()

            End If

        End If

    End Sub
    ''' <summary>
    ''' The handler has no body, so changing the account type does not refresh the grid. Results
    ''' change only when hist_btn is clicked.
    ''' </summary>
    Private Sub acc_type_comb1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles acc_type_comb1.SelectedIndexChanged

    End Sub
End Class
