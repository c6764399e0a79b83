' Fills the front-desk report grid on the customer_services form with service tickets, using the
' search controls the user has filled to pick the query. front_data_history first clears the
' shared obj.cmd and loads the date-range parameters onto it. It then picks one SQL statement from
' an If/ElseIf chain, which is written twice: once for Arabic customer names and once for English
' ones. It passes that statement to obj.gettable, which leaves the result in obj.dt. Each row of
' obj.dt is then copied into front_desk_rpt_grig, with balances of zero or less shown as 0 and
' rows coloured by billing and job status. Because obj.cmd and obj.dt are shared state, the
' parameter clearing has to happen before any statement is chosen and run.
Imports System.Data.OleDb
Imports Guna.UI2.WinForms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.DataTable
Imports System.ComponentModel
Imports System.Drawing
Imports System.Timers
Imports System.Drawing.Printing
Partial Public Class customer_services
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works in three stages: set up parameters, choose a query, fill the grid. Filters are never
    ''' combined. Each text branch below runs only when exactly one search box holds text. The date
    ''' branches run only when every text box is empty. The user can therefore narrow the list by
    ''' just one criterion at a time. The two language halves test the same conditions in the same
    ''' order and run the same statements. They differ only in which customer-name column they
    ''' select and search.
    ''' </summary>
    Private Sub front_data_history()
        ' Clears parameters left on the shared command by an earlier call, so they are not still
        ' attached when the new statement runs.
        obj.cmd.Parameters.Clear()
        ' Cuts the picker value down to its date part, turns it into text and converts it back to
        ' Date. This gives midnight at the start of the from day, so a range starting on day D
        ' includes records stamped from D 00:00:00.
        Dim dd1 As Date = Trim(from_date3.Value.Date.ToString)
        ' Rebuilds the to date as its long date text plus 23:59:59 and parses it back. The
        ' inclusive <= comparison below then covers the whole final day: a record stamped 18:30 on
        ' the to day still matches, which a plain midnight value would miss.
        Dim dd2 As Date = Convert.ToDateTime(to_date3.Value.Date.ToLongDateString + " 23:59:59")
        ' Both range parameters are added on every call, including for branches whose statements
        ' never use them.
        obj.cmd.Parameters.AddWithValue("@fromDate", dd1)
        obj.cmd.Parameters.AddWithValue("@toDate", dd2)
        ' Emptying the grid before filling it keeps each grid row's index equal to the loop
        ' counter a further down, which the row colouring relies on.
        front_desk_rpt_grig.Rows.Clear()
        ' Arabic mode reads and searches customer_name_ar, and every other language value uses
        ' customer_name_en. Otherwise the two halves are identical, so an edit to one branch
        ' usually needs the same edit in its twin.
        If language = "AR" Then
            ' With no filter at all (both date boxes unchecked and every text box empty), every
            ' ticket is returned with its advance record, newest entry date first. In every branch
            ' the inner join drops tickets whose ticket_no has no matching trx_no in
            ' customer_advance_view.
            If entry_date3.Checked = False And due_date3.Checked = False And ticket_no3.Text = "" And category_comb3.Text = "" And brand_comb3.Text = "" And product_name3_comb.Text = "" And model3_txt.Text = "" And sn3_txt.Text = "" And tech_name3_txt.Text = "" And complaints3_comb.Text = "" And job_status3_comb.Text = "" And customer_name3_comb.Text = "" And mob_no3_txt.Text = "" And billing_status_comp.Text = "" Then
                ' The loop below reads columns by position, so this select order must be kept: 0
                ' entry date, 1 Due Date, 2 ticket, 3 item, 4 category, 5 brand, 6 product, 7
                ' model, 8 serial, 9 complaints, 10 Username, 11 status, 12 Billing, 13 customer
                ' name, 14 mobile, 15 balance.
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_ar],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no  order by a.[date] desc")
            ElseIf entry_date3.Checked = True And ticket_no3.Text = "" And category_comb3.Text = "" And brand_comb3.Text = "" And product_name3_comb.Text = "" And model3_txt.Text = "" And sn3_txt.Text = "" And tech_name3_txt.Text = "" And complaints3_comb.Text = "" And job_status3_comb.Text = "" And customer_name3_comb.Text = "" And mob_no3_txt.Text = "" And billing_status_comp.Text = "" Then
                ' Entry-date range branch. It is tested before the due-date branch, so if both
                ' boxes are checked the entry-date range is the one applied. The date boxes only
                ' take effect when all text filters are empty. Once any single text box is filled,
                ' its text branch runs and any checked date box is ignored.
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_ar],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no     where  a.[date]>=@fromDate and a.[date]<= @toDate order by a.[date] desc")
            ElseIf due_date3.Checked = True And ticket_no3.Text = "" And category_comb3.Text = "" And brand_comb3.Text = "" And product_name3_comb.Text = "" And model3_txt.Text = "" And sn3_txt.Text = "" And tech_name3_txt.Text = "" And complaints3_comb.Text = "" And job_status3_comb.Text = "" And customer_name3_comb.Text = "" And mob_no3_txt.Text = "" And billing_status_comp.Text = "" Then
                ' Filters and sorts on due_on, latest first, while the grid's second column is
                ' filled from [Due Date].
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_ar],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no    where  due_on>=@fromDate and due_on<= @toDate order by [due_on] desc")
            ElseIf ticket_no3.Text <> "" And category_comb3.Text = "" And brand_comb3.Text = "" And product_name3_comb.Text = "" And model3_txt.Text = "" And sn3_txt.Text = "" And tech_name3_txt.Text = "" And complaints3_comb.Text = "" And job_status3_comb.Text = "" And customer_name3_comb.Text = "" And mob_no3_txt.Text = "" And billing_status_comp.Text = "" Then
                ' Matches the ticket number exactly, with no wildcards, so a partial ticket number
                ' returns no rows.
                obj.cmd.Parameters.AddWithValue("@ticketNo", ticket_no3.Text)
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_ar],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no    where    [ticket_no] =@ticketNo    order by a.[date] desc")
            ElseIf ticket_no3.Text = "" And category_comb3.Text <> "" And brand_comb3.Text = "" And product_name3_comb.Text = "" And model3_txt.Text = "" And sn3_txt.Text = "" And tech_name3_txt.Text = "" And complaints3_comb.Text = "" And job_status3_comb.Text = "" And customer_name3_comb.Text = "" And mob_no3_txt.Text = "" And billing_status_comp.Text = "" Then
                ' The % signs on both sides make this a substring search: typing "lap" becomes
                ' "%lap%" and matches any category containing those letters. Brand, product,
                ' model, serial, technician, complaints, customer name and mobile are wrapped the
                ' same way.
                obj.cmd.Parameters.AddWithValue("@category", "%" & category_comb3.Text & "%")
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_ar],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no where    [category] like @category    order by a.[date] desc")
            ElseIf ticket_no3.Text = "" And category_comb3.Text = "" And brand_comb3.Text <> "" And product_name3_comb.Text = "" And model3_txt.Text = "" And sn3_txt.Text = "" And tech_name3_txt.Text = "" And complaints3_comb.Text = "" And job_status3_comb.Text = "" And customer_name3_comb.Text = "" And mob_no3_txt.Text = "" And billing_status_comp.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@brand", "%" & brand_comb3.Text & "%")
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_ar],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no    where  [brand] like @brand    order by a.[date] desc")
            ElseIf ticket_no3.Text = "" And category_comb3.Text = "" And brand_comb3.Text = "" And product_name3_comb.Text <> "" And model3_txt.Text = "" And sn3_txt.Text = "" And tech_name3_txt.Text = "" And complaints3_comb.Text = "" And job_status3_comb.Text = "" And customer_name3_comb.Text = "" And mob_no3_txt.Text = "" And billing_status_comp.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@productName", "%" & product_name3_comb.Text & "%")
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_ar],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no    where   [product_name] like @productName    order by a.[date] desc")
            ElseIf ticket_no3.Text = "" And category_comb3.Text = "" And brand_comb3.Text = "" And product_name3_comb.Text = "" And model3_txt.Text <> "" And sn3_txt.Text = "" And tech_name3_txt.Text = "" And complaints3_comb.Text = "" And job_status3_comb.Text = "" And customer_name3_comb.Text = "" And mob_no3_txt.Text = "" And billing_status_comp.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@model", "%" & model3_txt.Text & "%")
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_ar],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no   where   [model] like @model    order by a.[date] desc")
            ElseIf ticket_no3.Text = "" And category_comb3.Text = "" And brand_comb3.Text = "" And product_name3_comb.Text = "" And model3_txt.Text = "" And sn3_txt.Text <> "" And tech_name3_txt.Text = "" And complaints3_comb.Text = "" And job_status3_comb.Text = "" And customer_name3_comb.Text = "" And mob_no3_txt.Text = "" And billing_status_comp.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@sn", "%" & sn3_txt.Text & "%")
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_ar],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no   where    [sn] like @sn    order by a.[date] desc")
            ElseIf ticket_no3.Text = "" And category_comb3.Text = "" And brand_comb3.Text = "" And product_name3_comb.Text = "" And model3_txt.Text = "" And sn3_txt.Text = "" And tech_name3_txt.Text <> "" And complaints3_comb.Text = "" And job_status3_comb.Text = "" And customer_name3_comb.Text = "" And mob_no3_txt.Text = "" And billing_status_comp.Text = "" Then
                ' The technician text is searched in the Username column, the same user column the
                ' grid shows at position 10.
                obj.cmd.Parameters.AddWithValue("@techName", "%" & tech_name3_txt.Text & "%")
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_ar],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no where     Username like @techName    order by a.[date] desc")
            ElseIf ticket_no3.Text = "" And category_comb3.Text = "" And brand_comb3.Text = "" And product_name3_comb.Text = "" And model3_txt.Text = "" And sn3_txt.Text = "" And tech_name3_txt.Text = "" And complaints3_comb.Text <> "" And job_status3_comb.Text = "" And customer_name3_comb.Text = "" And mob_no3_txt.Text = "" And billing_status_comp.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@complaints", "%" & complaints3_comb.Text & "%")
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_ar],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no   where   [complaints] like @complaints    order by a.[date] desc")
            ElseIf ticket_no3.Text = "" And category_comb3.Text = "" And brand_comb3.Text = "" And product_name3_comb.Text = "" And model3_txt.Text = "" And sn3_txt.Text = "" And tech_name3_txt.Text = "" And complaints3_comb.Text = "" And job_status3_comb.Text <> "" And customer_name3_comb.Text = "" And mob_no3_txt.Text = "" And billing_status_comp.Text = "" Then
                ' Job status is compared exactly, so the combo text must equal the stored status
                ' value character for character.
                obj.cmd.Parameters.AddWithValue("@status", job_status3_comb.Text)
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_ar],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no where   [status] = @status    order by a.[date] desc")
            ElseIf ticket_no3.Text = "" And category_comb3.Text = "" And brand_comb3.Text = "" And product_name3_comb.Text = "" And model3_txt.Text = "" And sn3_txt.Text = "" And tech_name3_txt.Text = "" And complaints3_comb.Text = "" And job_status3_comb.Text = "" And customer_name3_comb.Text <> "" And mob_no3_txt.Text = "" And billing_status_comp.Text = "" Then
                ' The customer-name search follows the display mode: Arabic names here, English
                ' names in the twin branch further down.
                obj.cmd.Parameters.AddWithValue("@customerName", "%" & customer_name3_comb.Text & "%")
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_ar],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no   where   customer_name_ar like @customerName    order by a.[date] desc")
            ElseIf ticket_no3.Text = "" And category_comb3.Text = "" And brand_comb3.Text = "" And product_name3_comb.Text = "" And model3_txt.Text = "" And sn3_txt.Text = "" And tech_name3_txt.Text = "" And complaints3_comb.Text = "" And job_status3_comb.Text = "" And customer_name3_comb.Text = "" And mob_no3_txt.Text <> "" And billing_status_comp.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@mobile", "%" & mob_no3_txt.Text & "%")
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_ar],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no  where   [mobile] like @mobile    order by a.[date] desc")
            ElseIf ticket_no3.Text = "" And category_comb3.Text = "" And brand_comb3.Text = "" And product_name3_comb.Text = "" And model3_txt.Text = "" And sn3_txt.Text = "" And tech_name3_txt.Text = "" And complaints3_comb.Text = "" And job_status3_comb.Text = "" And customer_name3_comb.Text = "" And mob_no3_txt.Text = "" And billing_status_comp.Text <> "" Then
                ' Billing status is compared exactly, like job status, and results are sorted
                ' newest first by date.
                obj.cmd.Parameters.AddWithValue("@billing", billing_status_comp.Text)
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_ar],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no   where   [Billing] = @billing    order by [date] desc")
            End If
        Else
            ' Non-Arabic half: same conditions in the same order, but customer_name_en fills
            ' position 13.
            If entry_date3.Checked = False And due_date3.Checked = False And ticket_no3.Text = "" And category_comb3.Text = "" And brand_comb3.Text = "" And product_name3_comb.Text = "" And model3_txt.Text = "" And sn3_txt.Text = "" And tech_name3_txt.Text = "" And complaints3_comb.Text = "" And job_status3_comb.Text = "" And customer_name3_comb.Text = "" And mob_no3_txt.Text = "" And billing_status_comp.Text = "" Then
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_en],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no  order by a.[date] desc")
            ElseIf entry_date3.Checked = True And ticket_no3.Text = "" And category_comb3.Text = "" And brand_comb3.Text = "" And product_name3_comb.Text = "" And model3_txt.Text = "" And sn3_txt.Text = "" And tech_name3_txt.Text = "" And complaints3_comb.Text = "" And job_status3_comb.Text = "" And customer_name3_comb.Text = "" And mob_no3_txt.Text = "" And billing_status_comp.Text = "" Then
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_en],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no     where  a.[date]>=@fromDate and a.[date]<= @toDate order by a.[date] desc")
            ElseIf due_date3.Checked = True And ticket_no3.Text = "" And category_comb3.Text = "" And brand_comb3.Text = "" And product_name3_comb.Text = "" And model3_txt.Text = "" And sn3_txt.Text = "" And tech_name3_txt.Text = "" And complaints3_comb.Text = "" And job_status3_comb.Text = "" And customer_name3_comb.Text = "" And mob_no3_txt.Text = "" And billing_status_comp.Text = "" Then
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_en],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no    where  due_on>=@fromDate and due_on<= @toDate order by [due_on] desc")
            ElseIf ticket_no3.Text <> "" And category_comb3.Text = "" And brand_comb3.Text = "" And product_name3_comb.Text = "" And model3_txt.Text = "" And sn3_txt.Text = "" And tech_name3_txt.Text = "" And complaints3_comb.Text = "" And job_status3_comb.Text = "" And customer_name3_comb.Text = "" And mob_no3_txt.Text = "" And billing_status_comp.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@ticketNo", ticket_no3.Text)
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_en],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no    where    [ticket_no] =@ticketNo    order by a.[date] desc")
            ElseIf ticket_no3.Text = "" And category_comb3.Text <> "" And brand_comb3.Text = "" And product_name3_comb.Text = "" And model3_txt.Text = "" And sn3_txt.Text = "" And tech_name3_txt.Text = "" And complaints3_comb.Text = "" And job_status3_comb.Text = "" And customer_name3_comb.Text = "" And mob_no3_txt.Text = "" And billing_status_comp.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@category", "%" & category_comb3.Text & "%")
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_en],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no where    [category] like @category    order by a.[date] desc")
            ElseIf ticket_no3.Text = "" And category_comb3.Text = "" And brand_comb3.Text <> "" And product_name3_comb.Text = "" And model3_txt.Text = "" And sn3_txt.Text = "" And tech_name3_txt.Text = "" And complaints3_comb.Text = "" And job_status3_comb.Text = "" And customer_name3_comb.Text = "" And mob_no3_txt.Text = "" And billing_status_comp.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@brand", "%" & brand_comb3.Text & "%")
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_en],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no    where  [brand] like @brand    order by a.[date] desc")
            ElseIf ticket_no3.Text = "" And category_comb3.Text = "" And brand_comb3.Text = "" And product_name3_comb.Text <> "" And model3_txt.Text = "" And sn3_txt.Text = "" And tech_name3_txt.Text = "" And complaints3_comb.Text = "" And job_status3_comb.Text = "" And customer_name3_comb.Text = "" And mob_no3_txt.Text = "" And billing_status_comp.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@productName", "%" & product_name3_comb.Text & "%")
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_en],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no    where   [product_name] like @productName    order by a.[date] desc")
            ElseIf ticket_no3.Text = "" And category_comb3.Text = "" And brand_comb3.Text = "" And product_name3_comb.Text = "" And model3_txt.Text <> "" And sn3_txt.Text = "" And tech_name3_txt.Text = "" And complaints3_comb.Text = "" And job_status3_comb.Text = "" And customer_name3_comb.Text = "" And mob_no3_txt.Text = "" And billing_status_comp.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@model", "%" & model3_txt.Text & "%")
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_en],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no   where   [model] like @model    order by a.[date] desc")
            ElseIf ticket_no3.Text = "" And category_comb3.Text = "" And brand_comb3.Text = "" And product_name3_comb.Text = "" And model3_txt.Text = "" And sn3_txt.Text <> "" And tech_name3_txt.Text = "" And complaints3_comb.Text = "" And job_status3_comb.Text = "" And customer_name3_comb.Text = "" And mob_no3_txt.Text = "" And billing_status_comp.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@sn", "%" & sn3_txt.Text & "%")
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_en],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no   where    [sn] like @sn    order by a.[date] desc")
            ElseIf ticket_no3.Text = "" And category_comb3.Text = "" And brand_comb3.Text = "" And product_name3_comb.Text = "" And model3_txt.Text = "" And sn3_txt.Text = "" And tech_name3_txt.Text <> "" And complaints3_comb.Text = "" And job_status3_comb.Text = "" And customer_name3_comb.Text = "" And mob_no3_txt.Text = "" And billing_status_comp.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@techName", "%" & tech_name3_txt.Text & "%")
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_en],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no where     Username like @techName    order by a.[date] desc")
            ElseIf ticket_no3.Text = "" And category_comb3.Text = "" And brand_comb3.Text = "" And product_name3_comb.Text = "" And model3_txt.Text = "" And sn3_txt.Text = "" And tech_name3_txt.Text = "" And complaints3_comb.Text <> "" And job_status3_comb.Text = "" And customer_name3_comb.Text = "" And mob_no3_txt.Text = "" And billing_status_comp.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@complaints", "%" & complaints3_comb.Text & "%")
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_en],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no   where   [complaints] like @complaints    order by a.[date] desc")
            ElseIf ticket_no3.Text = "" And category_comb3.Text = "" And brand_comb3.Text = "" And product_name3_comb.Text = "" And model3_txt.Text = "" And sn3_txt.Text = "" And tech_name3_txt.Text = "" And complaints3_comb.Text = "" And job_status3_comb.Text <> "" And customer_name3_comb.Text = "" And mob_no3_txt.Text = "" And billing_status_comp.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@status", job_status3_comb.Text)
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_en],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no where   [status] = @status    order by a.[date] desc")
            ElseIf ticket_no3.Text = "" And category_comb3.Text = "" And brand_comb3.Text = "" And product_name3_comb.Text = "" And model3_txt.Text = "" And sn3_txt.Text = "" And tech_name3_txt.Text = "" And complaints3_comb.Text = "" And job_status3_comb.Text = "" And customer_name3_comb.Text <> "" And mob_no3_txt.Text = "" And billing_status_comp.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@customerName", "%" & customer_name3_comb.Text & "%")
                ' Searches the English name column, which matches the names the grid shows in this
                ' mode.
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_en],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no   where   customer_name_en like @customerName    order by a.[date] desc")
            ElseIf ticket_no3.Text = "" And category_comb3.Text = "" And brand_comb3.Text = "" And product_name3_comb.Text = "" And model3_txt.Text = "" And sn3_txt.Text = "" And tech_name3_txt.Text = "" And complaints3_comb.Text = "" And job_status3_comb.Text = "" And customer_name3_comb.Text = "" And mob_no3_txt.Text <> "" And billing_status_comp.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@mobile", "%" & mob_no3_txt.Text & "%")
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_en],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no  where   [mobile] like @mobile    order by a.[date] desc")
            ElseIf ticket_no3.Text = "" And category_comb3.Text = "" And brand_comb3.Text = "" And product_name3_comb.Text = "" And model3_txt.Text = "" And sn3_txt.Text = "" And tech_name3_txt.Text = "" And complaints3_comb.Text = "" And job_status3_comb.Text = "" And customer_name3_comb.Text = "" And mob_no3_txt.Text = "" And billing_status_comp.Text <> "" Then
                obj.cmd.Parameters.AddWithValue("@billing", billing_status_comp.Text)
                obj.gettable("SELECT a.[date],[Due Date] ,[ticket_no] ,[item_no],[category] ,[brand] ,[product_name],[model],[sn] ,[complaints] ,a.[Username] ,[status] ,[Billing] ,[customer_name_en],mobile,balance FROM [customer_service_status]  A inner join [customer_advance_view] B on a.ticket_no=b.trx_no   where   [Billing] = @billing    order by [date] desc")
            End If
        End If
        ' When the result is empty, nothing is added and the grid stays empty after the clear
        ' above.
        If obj.dt.Rows.Count > 0 Then
            ' Each result row becomes one grid row in the same order, so the grid keeps the
            ' query's newest-first sort.
            For a As Integer = 0 To obj.dt.Rows.Count - 1
                Dim balanceText As String
                ' The balance at position 15 must convert to a number for CDbl. A value above zero
                ' is shown as read, and zero or a negative value is shown as 0. For example, 40.5
                ' stays "40.5", while -12 and 0 both display "0".
                If CDbl(obj.dt.Rows(a)(15).ToString) > 0 Then
                    balanceText = obj.dt.Rows(a)(15).ToString
                Else
                    ' Assigning the integer 0 to a String variable stores the text "0".
                    balanceText = 0

                End If
                ' Sixteen values are added in select-list order, so the grid's columns must be
                ' arranged to match. Every cell except the balance holds the raw text of its
                ' database value.
                front_desk_rpt_grig.Rows.Add(obj.dt.Rows(a)(0).ToString, obj.dt.Rows(a)(1).ToString, obj.dt.Rows(a)(2).ToString, obj.dt.Rows(a)(3).ToString, obj.dt.Rows(a)(4).ToString, obj.dt.Rows(a)(5).ToString, obj.dt.Rows(a)(6).ToString, obj.dt.Rows(a)(7).ToString, obj.dt.Rows(a)(8).ToString, obj.dt.Rows(a)(9).ToString, obj.dt.Rows(a)(10).ToString, obj.dt.Rows(a)(11).ToString, obj.dt.Rows(a)(12).ToString, obj.dt.Rows(a)(13).ToString, obj.dt.Rows(a)(14).ToString, balanceText)
                ' Billed rows turn green whatever their job status, because this test comes before
                ' the red one.
                If obj.dt.Rows(a)(12).ToString = "Billed" Then
                    front_desk_rpt_grig.Rows(a).DefaultCellStyle.BackColor = Color.Green
                ElseIf obj.dt.Rows(a)(11).ToString = completed_str And obj.dt.Rows(a)(12).ToString = pending_str Then
                    front_desk_rpt_grig.Rows(a).DefaultCellStyle.BackColor = Color.Red
                Else

                End If

            Next
        End If

    End Sub

End Class
