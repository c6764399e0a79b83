' Fills the service-center report grid with repair jobs read from the database, choosing one query
' from the state of the search controls. service_data_history loads every search value into the
' shared obj.cmd parameter list. It then picks one SELECT based on which single search field is
' filled or which date radio is checked, and passes the SQL text to obj.gettable. The rows the
' code then reads from obj.dt are copied column by column into service_center_report_grig. The
' language setting decides whether Arabic or English customer names are both shown and matched.
' Because obj.cmd and obj.dt are shared with other code, parameters are cleared first and the grid
' fill is skipped when no query is issued.
Imports System.Data.SqlTypes
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.OleDb
Imports CrystalDecisions.Shared
Imports Newtonsoft.Json


Partial Public Class customer_services
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the report grid from the current filter controls; the grid ends up empty when the
    ''' filter combination has no matching branch or the query returns no rows.
    ''' </summary>
    Private Sub service_data_history()

        ' obj.cmd is reused across calls, so parameters left from an earlier query are removed
        ' before this method adds its own; adding the same names again would leave duplicates on
        ' the command.
        obj.cmd.Parameters.Clear()

        ' Only the calendar day of the start picker is kept, dropping whatever time of day the
        ' picker holds, so a date range always begins at midnight.
        Dim fromDay As Date = job_date_from.Value.Date
        ' fromDay goes to text and back to a Date through implicit conversion; this relies on the
        ' current culture parsing the text it just produced, and the value stays midnight of the
        ' start day.
        Dim fromDate As Date = Trim(fromDay.ToString)
        ' The end picker is cut to its calendar day as well, before the end-of-day time is
        ' attached below.
        Dim todate_last As Date = job_date_to.Value.Date
        ' Appending 23:59:59 to the long date text and parsing it makes the range cover the whole
        ' end day: with both pickers on the same day, the range runs from 00:00:00 to 23:59:59 of
        ' that day. Parsing again depends on the current culture reading its own long date format.
        Dim toDate As Date = Convert.ToDateTime(todate_last.ToLongDateString + " 23:59:59")
        ' The range bounds are added as Date values, not text, so the server compares them as
        ' dates rather than as strings.
        obj.cmd.Parameters.AddWithValue("@fromDate", fromDate)
        obj.cmd.Parameters.AddWithValue("@toDate", toDate)
        ' Every search value is added whatever query is chosen below, and each query names only
        ' the parameters it needs. A filter's parameter is used only by the branch that requires
        ' that field to be non-empty, so an empty box's empty string never reaches a WHERE clause.
        obj.cmd.Parameters.AddWithValue("@ticket_no4", ticket_no4_txt.Text)
        obj.cmd.Parameters.AddWithValue("@category4", category4_comb.Text)
        obj.cmd.Parameters.AddWithValue("@brand4", brand4_comb.Text)
        obj.cmd.Parameters.AddWithValue("@product_name4", product_name4_comb.Text)
        obj.cmd.Parameters.AddWithValue("@model4", model4_txt.Text)
        obj.cmd.Parameters.AddWithValue("@sn4", sn4_txt.Text)
        obj.cmd.Parameters.AddWithValue("@tech_name4", tech_name4_txt.Text)
        obj.cmd.Parameters.AddWithValue("@job_done4", job_done4_comb.Text)
        obj.cmd.Parameters.AddWithValue("@job_status4", job_status4_comb.Text)
        ' This one value is compared against the Arabic or the English customer name, depending on
        ' which language block runs below.
        obj.cmd.Parameters.AddWithValue("@customer4", customer4_comp.Text)
        ' Mobile text is passed as typed; the query compares it for exact equality, so spacing or
        ' formatting must match the stored value.
        obj.cmd.Parameters.AddWithValue("@mobile4", mobile4_txt.Text)


        ' The grid is cleared before a branch is chosen, so each Exit Sub path below leaves an
        ' empty grid instead of the previous results.
        service_center_report_grig.Rows.Clear()


        ' With language "AR" the displayed customer column and the customer filter both use
        ' customer_name_ar. The Else block repeats the same branches against customer_name_en, and
        ' nothing else differs between the two blocks.
        If language = "AR" Then
            ' Branch order decides which filter wins. The two date-range branches run only when
            ' every search field is empty, so a filled field takes over and a checked date radio
            ' is ignored. If two or more fields are filled, no branch matches, no query is issued
            ' here, and the grid is left empty as cleared above.
            If job_date_rad.Checked = False And due_date_rad.Checked = False And ticket_no4_txt.Text = "" And category4_comb.Text = "" And brand4_comb.Text = "" And product_name4_comb.Text = "" And model4_txt.Text = "" And sn4_txt.Text = "" And tech_name4_txt.Text = "" And job_done4_comb.Text = "" And job_status4_comb.Text = "" And customer4_comp.Text = "" And mobile4_txt.Text = "" Then
                ' With no field filled and neither date radio checked, every job is listed, newest
                ' job date first. The inner joins drop any service_center row whose ticket has no
                ' front-desk record, whose front-desk customer has no customer_master row, or
                ' whose tech_name matches no userID.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]    , c.customer_name_ar  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID     order by [date] desc")

            ElseIf job_date_rad.Checked = True And ticket_no4_txt.Text = "" And category4_comb.Text = "" And brand4_comb.Text = "" And product_name4_comb.Text = "" And model4_txt.Text = "" And sn4_txt.Text = "" And tech_name4_txt.Text = "" And job_done4_comb.Text = "" And job_status4_comb.Text = "" And customer4_comp.Text = "" And mobile4_txt.Text = "" Then
                ' Job-date range on service_center's own date column, inclusive at both ends,
                ' using the midnight and 23:59:59 bounds built above.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]    , c.customer_name_ar  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID     where  a.[date]>=@fromDate and a.[date]<= @toDate order by [date] desc")

            ElseIf due_date_rad.Checked = True And ticket_no4_txt.Text = "" And category4_comb.Text = "" And brand4_comb.Text = "" And product_name4_comb.Text = "" And model4_txt.Text = "" And sn4_txt.Text = "" And tech_name4_txt.Text = "" And job_done4_comb.Text = "" And job_status4_comb.Text = "" And customer4_comp.Text = "" And mobile4_txt.Text = "" Then
                ' Due-date range on the front-desk due_on column, ordered by due_on instead of job
                ' date. The second column casts due_on to a date, so it carries no time of day.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]    , c.customer_name_ar  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID   where  b.due_on>=@fromDate and b.due_on<= @toDate order by [due_on] desc")

            ElseIf ticket_no4_txt.Text <> "" And category4_comb.Text = "" And brand4_comb.Text = "" And product_name4_comb.Text = "" And model4_txt.Text = "" And sn4_txt.Text = "" And tech_name4_txt.Text = "" And job_done4_comb.Text = "" And job_status4_comb.Text = "" And customer4_comp.Text = "" And mobile4_txt.Text = "" Then
                ' Ticket filter is exact equality, not a pattern match, so a partial ticket number
                ' returns no rows.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]    , c.customer_name_ar  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID    where   a.[ticket_no] =@ticket_no4    order by [date] desc")

            ElseIf ticket_no4_txt.Text = "" And category4_comb.Text <> "" And brand4_comb.Text = "" And product_name4_comb.Text = "" And model4_txt.Text = "" And sn4_txt.Text = "" And tech_name4_txt.Text = "" And job_done4_comb.Text = "" And job_status4_comb.Text = "" And customer4_comp.Text = "" And mobile4_txt.Text = "" Then
                ' Category filter, exact match against the service_center category column.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]    , c.customer_name_ar  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID   where   a.[category] =@category4    order by [date] desc")

            ElseIf ticket_no4_txt.Text = "" And category4_comb.Text = "" And brand4_comb.Text <> "" And product_name4_comb.Text = "" And model4_txt.Text = "" And sn4_txt.Text = "" And tech_name4_txt.Text = "" And job_done4_comb.Text = "" And job_status4_comb.Text = "" And customer4_comp.Text = "" And mobile4_txt.Text = "" Then
                ' Brand filter, exact match against the service_center brand column.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]    , c.customer_name_ar  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID     where   a.[brand] =@brand4    order by [date] desc")

            ElseIf ticket_no4_txt.Text = "" And category4_comb.Text = "" And brand4_comb.Text = "" And product_name4_comb.Text <> "" And model4_txt.Text = "" And sn4_txt.Text = "" And tech_name4_txt.Text = "" And job_done4_comb.Text = "" And job_status4_comb.Text = "" And customer4_comp.Text = "" And mobile4_txt.Text = "" Then
                ' Product filter, exact match against the service_center product_name column.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]    , c.customer_name_ar  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID   where  a.[product_name] =@product_name4    order by [date] desc")

            ElseIf ticket_no4_txt.Text = "" And category4_comb.Text = "" And brand4_comb.Text = "" And product_name4_comb.Text = "" And model4_txt.Text <> "" And sn4_txt.Text = "" And tech_name4_txt.Text = "" And job_done4_comb.Text = "" And job_status4_comb.Text = "" And customer4_comp.Text = "" And mobile4_txt.Text = "" Then
                ' Model filter, exact match; only the spacing of the SELECT list differs from the
                ' other branches, not its columns.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]   , c.customer_name_ar  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID    where   a.[model] =@model4    order by [date] desc")


            ElseIf ticket_no4_txt.Text = "" And category4_comb.Text = "" And brand4_comb.Text = "" And product_name4_comb.Text = "" And model4_txt.Text = "" And sn4_txt.Text <> "" And tech_name4_txt.Text = "" And job_done4_comb.Text = "" And job_status4_comb.Text = "" And customer4_comp.Text = "" And mobile4_txt.Text = "" Then
                ' Serial-number filter, exact match against the service_center sn column.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]    , c.customer_name_ar  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID  where    a.[sn] =@sn4    order by [date] desc")

            ElseIf ticket_no4_txt.Text = "" And category4_comb.Text = "" And brand4_comb.Text = "" And product_name4_comb.Text = "" And model4_txt.Text = "" And sn4_txt.Text = "" And tech_name4_txt.Text <> "" And job_done4_comb.Text = "" And job_status4_comb.Text = "" And customer4_comp.Text = "" And mobile4_txt.Text = "" Then
                ' service_center.tech_name holds a user id, joined to user_master.userID, so the
                ' typed technician name is compared with user_master.Username rather than with
                ' tech_name itself.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]    , c.customer_name_ar  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID    where  d.Username =@tech_name4    order by [date] desc")

            ElseIf ticket_no4_txt.Text = "" And category4_comb.Text = "" And brand4_comb.Text = "" And product_name4_comb.Text = "" And model4_txt.Text = "" And sn4_txt.Text = "" And tech_name4_txt.Text = "" And job_done4_comb.Text <> "" And job_status4_comb.Text = "" And customer4_comp.Text = "" And mobile4_txt.Text = "" Then
                ' job_done is not qualified by a table alias, so the query is accepted only while
                ' exactly one of the four joined tables has a column of that name; the same holds
                ' for job_status, job_no and mobile.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]    , c.customer_name_ar  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID   where    [job_done] =@job_done4    order by [date] desc")

            ElseIf ticket_no4_txt.Text = "" And category4_comb.Text = "" And brand4_comb.Text = "" And product_name4_comb.Text = "" And model4_txt.Text = "" And sn4_txt.Text = "" And tech_name4_txt.Text = "" And job_done4_comb.Text = "" And job_status4_comb.Text <> "" And customer4_comp.Text = "" And mobile4_txt.Text = "" Then
                ' Status filter, exact match on the unqualified job_status column.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]    , c.customer_name_ar  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID    where   [job_status] =@job_status4    order by [date] desc")

            ElseIf ticket_no4_txt.Text = "" And category4_comb.Text = "" And brand4_comb.Text = "" And product_name4_comb.Text = "" And model4_txt.Text = "" And sn4_txt.Text = "" And tech_name4_txt.Text = "" And job_done4_comb.Text = "" And job_status4_comb.Text = "" And customer4_comp.Text <> "" And mobile4_txt.Text = "" Then
                ' Compares with the Arabic customer name, so a name typed in another script
                ' matches nothing unless the stored Arabic name is identical text.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]    , c.customer_name_ar  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID    where  c.customer_name_ar=@customer4    order by [date] desc")

            ElseIf ticket_no4_txt.Text = "" And category4_comb.Text = "" And brand4_comb.Text = "" And product_name4_comb.Text = "" And model4_txt.Text = "" And sn4_txt.Text = "" And tech_name4_txt.Text = "" And job_done4_comb.Text = "" And job_status4_comb.Text = "" And customer4_comp.Text = "" And mobile4_txt.Text <> "" Then
                ' Mobile filter on the unqualified mobile column, exact match, ordered newest job
                ' date first.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]    , c.customer_name_ar  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID    where    [mobile]=@mobile4    order by [date] desc")

            Else
                ' Leaving here also skips the copy loop at the end, which would otherwise reload
                ' whatever obj.dt still holds from an earlier query into the just-cleared grid.
                Exit Sub
            End If

        Else
            ' Same branch order and conditions as the Arabic block; a filled field wins over a
            ' checked date radio, and two or more filled fields reach the final Exit Sub.
            If job_date_rad.Checked = False And due_date_rad.Checked = False And ticket_no4_txt.Text = "" And category4_comb.Text = "" And brand4_comb.Text = "" And product_name4_comb.Text = "" And model4_txt.Text = "" And sn4_txt.Text = "" And tech_name4_txt.Text = "" And job_done4_comb.Text = "" And job_status4_comb.Text = "" And customer4_comp.Text = "" And mobile4_txt.Text = "" Then
                ' Unfiltered listing as in the Arabic block, with customer_name_en as the last
                ' column the grid shows.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]    , c.customer_name_en  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID     order by [date] desc")

            ElseIf job_date_rad.Checked = True And ticket_no4_txt.Text = "" And category4_comb.Text = "" And brand4_comb.Text = "" And product_name4_comb.Text = "" And model4_txt.Text = "" And sn4_txt.Text = "" And tech_name4_txt.Text = "" And job_done4_comb.Text = "" And job_status4_comb.Text = "" And customer4_comp.Text = "" And mobile4_txt.Text = "" Then
                ' Inclusive job-date range on service_center.date, newest first.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]    , c.customer_name_en  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID     where  a.[date]>=@fromDate and a.[date]<= @toDate order by [date] desc")

            ElseIf due_date_rad.Checked = True And ticket_no4_txt.Text = "" And category4_comb.Text = "" And brand4_comb.Text = "" And product_name4_comb.Text = "" And model4_txt.Text = "" And sn4_txt.Text = "" And tech_name4_txt.Text = "" And job_done4_comb.Text = "" And job_status4_comb.Text = "" And customer4_comp.Text = "" And mobile4_txt.Text = "" Then
                ' Inclusive due-date range on due_on, ordered by due_on.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]    , c.customer_name_en  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID   where  b.due_on>=@fromDate and b.due_on<= @toDate order by [due_on] desc")

            ElseIf ticket_no4_txt.Text <> "" And category4_comb.Text = "" And brand4_comb.Text = "" And product_name4_comb.Text = "" And model4_txt.Text = "" And sn4_txt.Text = "" And tech_name4_txt.Text = "" And job_done4_comb.Text = "" And job_status4_comb.Text = "" And customer4_comp.Text = "" And mobile4_txt.Text = "" Then
                ' Exact ticket-number match.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]    , c.customer_name_en  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID    where   a.[ticket_no] =@ticket_no4    order by [date] desc")

            ElseIf ticket_no4_txt.Text = "" And category4_comb.Text <> "" And brand4_comb.Text = "" And product_name4_comb.Text = "" And model4_txt.Text = "" And sn4_txt.Text = "" And tech_name4_txt.Text = "" And job_done4_comb.Text = "" And job_status4_comb.Text = "" And customer4_comp.Text = "" And mobile4_txt.Text = "" Then
                ' Exact category match.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]    , c.customer_name_en  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID   where   a.[category] =@category4    order by [date] desc")

            ElseIf ticket_no4_txt.Text = "" And category4_comb.Text = "" And brand4_comb.Text <> "" And product_name4_comb.Text = "" And model4_txt.Text = "" And sn4_txt.Text = "" And tech_name4_txt.Text = "" And job_done4_comb.Text = "" And job_status4_comb.Text = "" And customer4_comp.Text = "" And mobile4_txt.Text = "" Then
                ' Exact brand match.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]    , c.customer_name_en  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID     where   a.[brand] =@brand4    order by [date] desc")

            ElseIf ticket_no4_txt.Text = "" And category4_comb.Text = "" And brand4_comb.Text = "" And product_name4_comb.Text <> "" And model4_txt.Text = "" And sn4_txt.Text = "" And tech_name4_txt.Text = "" And job_done4_comb.Text = "" And job_status4_comb.Text = "" And customer4_comp.Text = "" And mobile4_txt.Text = "" Then
                ' Exact product-name match.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]    , c.customer_name_en  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID   where  a.[product_name] =@product_name4    order by [date] desc")

            ElseIf ticket_no4_txt.Text = "" And category4_comb.Text = "" And brand4_comb.Text = "" And product_name4_comb.Text = "" And model4_txt.Text <> "" And sn4_txt.Text = "" And tech_name4_txt.Text = "" And job_done4_comb.Text = "" And job_status4_comb.Text = "" And customer4_comp.Text = "" And mobile4_txt.Text = "" Then
                ' Exact model match.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]   , c.customer_name_en  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID    where   a.[model] =@model4    order by [date] desc")


            ElseIf ticket_no4_txt.Text = "" And category4_comb.Text = "" And brand4_comb.Text = "" And product_name4_comb.Text = "" And model4_txt.Text = "" And sn4_txt.Text <> "" And tech_name4_txt.Text = "" And job_done4_comb.Text = "" And job_status4_comb.Text = "" And customer4_comp.Text = "" And mobile4_txt.Text = "" Then
                ' Exact serial-number match.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]    , c.customer_name_en  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID  where    a.[sn] =@sn4    order by [date] desc")

            ElseIf ticket_no4_txt.Text = "" And category4_comb.Text = "" And brand4_comb.Text = "" And product_name4_comb.Text = "" And model4_txt.Text = "" And sn4_txt.Text = "" And tech_name4_txt.Text <> "" And job_done4_comb.Text = "" And job_status4_comb.Text = "" And customer4_comp.Text = "" And mobile4_txt.Text = "" Then
                ' Technician is matched by user_master.Username through the userID join, as in the
                ' Arabic block.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]    , c.customer_name_en  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID    where  d.Username =@tech_name4    order by [date] desc")

            ElseIf ticket_no4_txt.Text = "" And category4_comb.Text = "" And brand4_comb.Text = "" And product_name4_comb.Text = "" And model4_txt.Text = "" And sn4_txt.Text = "" And tech_name4_txt.Text = "" And job_done4_comb.Text <> "" And job_status4_comb.Text = "" And customer4_comp.Text = "" And mobile4_txt.Text = "" Then
                ' Exact match on the unqualified job_done column.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]    , c.customer_name_en  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID   where    [job_done] =@job_done4    order by [date] desc")

            ElseIf ticket_no4_txt.Text = "" And category4_comb.Text = "" And brand4_comb.Text = "" And product_name4_comb.Text = "" And model4_txt.Text = "" And sn4_txt.Text = "" And tech_name4_txt.Text = "" And job_done4_comb.Text = "" And job_status4_comb.Text <> "" And customer4_comp.Text = "" And mobile4_txt.Text = "" Then
                ' Exact match on the unqualified job_status column.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]    , c.customer_name_en  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID    where   [job_status] =@job_status4    order by [date] desc")

            ElseIf ticket_no4_txt.Text = "" And category4_comb.Text = "" And brand4_comb.Text = "" And product_name4_comb.Text = "" And model4_txt.Text = "" And sn4_txt.Text = "" And tech_name4_txt.Text = "" And job_done4_comb.Text = "" And job_status4_comb.Text = "" And customer4_comp.Text <> "" And mobile4_txt.Text = "" Then
                ' The customer filter compares with customer_name_en here, the same column the
                ' grid displays in this language.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]    , c.customer_name_en  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID    where  c.customer_name_en=@customer4    order by [date] desc")

            ElseIf ticket_no4_txt.Text = "" And category4_comb.Text = "" And brand4_comb.Text = "" And product_name4_comb.Text = "" And model4_txt.Text = "" And sn4_txt.Text = "" And tech_name4_txt.Text = "" And job_done4_comb.Text = "" And job_status4_comb.Text = "" And customer4_comp.Text = "" And mobile4_txt.Text <> "" Then
                ' Exact match on the unqualified mobile column.
                obj.gettable("SELECT a.[date]  ,cast( b.due_on as date), [job_no] ,a.[ticket_no]  ,a.[category] ,a.[brand] ,a.[product_name],a.[model],a.[sn],d.Username ,[job_done],[job_status]    , c.customer_name_en  FROM [service_center] A inner join services_front_desk B on A.[ticket_no]=b.ticket_no   inner join customer_master c on c.Customer_id=b.customer INNER JOIN user_master D ON A.tech_name   = D.userID    where    [mobile]=@mobile4    order by [date] desc")
            Else
                ' As in the Arabic block, returning here leaves the grid empty and keeps stale
                ' obj.dt rows out of it.
                Exit Sub
            End If
        End If

        ' The loop reads obj.dt after gettable, so it relies on gettable having put this query's
        ' result there; with zero rows the grid stays empty from the clear above.
        If obj.dt.Rows.Count > 0 Then
            Dim i As Integer
            ' Walks rows 0 through Count - 1; the order the rows are added is the ORDER BY order
            ' from the query.
            For i = 0 To obj.dt.Rows.Count - 1
                ' Values are copied by position, so the grid's columns must follow the SELECT
                ' order: job date, due date, job_no, ticket_no, category, brand, product_name,
                ' model, sn, technician Username, job_done, job_status, customer name, thirteen in
                ' all. ToString turns a database null into empty text, and dates are shown in the
                ' current culture's format.
                service_center_report_grig.Rows.Add(obj.dt.Rows(i)(0).ToString, obj.dt.Rows(i)(1).ToString, obj.dt.Rows(i)(2).ToString, obj.dt.Rows(i)(3).ToString, obj.dt.Rows(i)(4).ToString, obj.dt.Rows(i)(5).ToString, obj.dt.Rows(i)(6).ToString, obj.dt.Rows(i)(7).ToString, obj.dt.Rows(i)(8).ToString, obj.dt.Rows(i)(9).ToString, obj.dt.Rows(i)(10).ToString, obj.dt.Rows(i)(11).ToString, obj.dt.Rows(i)(12).ToString())

            Next

        End If


    End Sub


End Class
