' Records yearly stock closings. On load the form proposes the next transaction number and lists
' past closings, newest first. The display button totals the stock value for a chosen date range.
' The yearly close marks open transaction and stock rows in that range as closed, then saves a
' closing record with that total. Queries pass their values as parameters on the shared obj.cmd,
' which is cleared before each new set is added.
Imports System.Globalization

Public Class stock_account
    Dim obj As New Class1
    ''' <summary>
    ''' The ar-SA culture formats the closing timestamp in its default Hijri (Um Al-Qura) calendar.
    ''' </summary>
    Dim ar_cultur As New CultureInfo("ar-sa")
    Private Sub stock_account_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        '''''''''''''''''''auto number'''''''''''''''''
        obj.gettable("SELECT MAX(trx_no) FROM stock_account")
        ' When the table has no rows, MAX returns NULL and numbering starts at 1. Otherwise the
        ' next number is the maximum plus one: a stored maximum of 7 gives 8.
        If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
            trx_no_txt.Text = 1
        Else
            trx_no_txt.Text = obj.dt.Rows(0)(0).ToString + 1
        End If
        data_fetch()
    End Sub
    Sub data_fetch()

        Try
            obj.gettable("SELECT  [trx_no],[Entry_date],[begning_date],[end_date],[Stock_amount]  FROM [stock_account] order by entry_date desc")

            ' The grid is rebound only when rows come back. An empty result leaves whatever it
            ' showed before.
            If obj.dt.Rows.Count > 0 Then
                Me.DataGridView1.DataSource = obj.dt
                DataGridView1.Columns(0).Width = 50
                DataGridView1.Columns(1).Width = 100
                DataGridView1.Columns(2).Width = 80
                DataGridView1.Columns(3).Width = 80
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    Private Sub Display_btn_Click(sender As Object, e As EventArgs) Handles Display_btn.Click
        obj.cmd.Parameters.Clear()
        Dim startDate As Date
        ' Only the calendar day of the start picker is used, so the range begins at midnight.
        startDate = Trim(fromdate1.Value.Date.ToString())
        ' Moving the end to 23:59:59 includes rows from anywhere in the last day. The picker
        ' itself also shows the adjusted time.
        todate1.Value = Convert.ToDateTime(todate1.Value.Date.ToLongDateString & " 23:59:59")
        Dim endDate As Date
        endDate = (todate1.Value.ToString())

        obj.cmd.Parameters.AddWithValue("@fromDate", startDate)
        obj.cmd.Parameters.AddWithValue("@toDate", endDate)

        obj.gettable("SELECT sum([total])  FROM [stock_account_view] where [date]>=@fromDate and [date]<= @toDate")
        ' SUM over no matching rows returns NULL, which is shown as 0.
        If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
            stock_amt.Text = 0
        Else
            stock_amt.Text = obj.dt.Rows(0)(0).ToString
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub yearly_close_Click(sender As Object, e As EventArgs) Handles yearly_close.Click
        If trx_no_txt.Text = "" Then
            MessageBox.Show("Trx No Missing..!!")
            trx_no_txt.Focus()
            Exit Sub
        ElseIf stock_amt.Text = "" Or Val(stock_amt.Text) <= 0 Then
            MessageBox.Show("Stock Amount Missing..!!")
            stock_amt.Focus()
            Exit Sub
        End If


        If MsgBox(Class_MessageHelper.SaveMessage, vbOKCancel) = vbOK Then
            ' The parameters are added once and not cleared between the statements below. Every
            ' UPDATE therefore uses the same range and the same "Close" value.
            obj.cmd.Parameters.Clear()
            Dim startDate As Date
            startDate = Trim(fromdate1.Value.Date.ToString())
            todate1.Value = Convert.ToDateTime(todate1.Value.Date.ToLongDateString & " 23:59:59")
            Dim endDate As Date
            endDate = (todate1.Value.ToString())
            obj.cmd.Parameters.AddWithValue("@fromDate", startDate)
            obj.cmd.Parameters.AddWithValue("@toDate", endDate)
            obj.cmd.Parameters.AddWithValue("@Stock_status", "Close")
            ' Only rows whose status is still 'Open' and whose joined header date falls in the
            ' range change. Running the close again over the same range finds nothing left to
            ' update.
            obj.execon("UPDATE [purchase_transaction]  SET  [status] = @Stock_status FROM [purchase_transaction] A inner join    [purchase_invoice] B   on a.Purchase_no=b.Purchase_no where a.status='Open' AND [date]>=@fromDate and [date]<= @toDate")

            obj.execon("UPDATE [Sales_transaction]  SET  [status] = @Stock_status FROM [Sales_transaction] A inner join    [Sales_invoice] B   on a.invoice_no=b.Invoice_no where a.status='Open' AND [date]>=@fromDate and [date]<= @toDate")

            obj.execon("UPDATE [purchase_transaction_return]  SET  [status] = @Stock_status FROM [purchase_transaction_return] A inner join    [purchase_return] B   on a.trx_no=b.trx_no where a.status='Open' AND [date]>=@fromDate and [date]<= @toDate")
            obj.execon("UPDATE [Sales_transaction_return]  SET  [status] = @Stock_status FROM [Sales_transaction_return] A inner join    [Sales_Return] B   on a.trx_no=b.trx_no where a.status='Open' AND [date]>=@fromDate and [date]<= @toDate")


            ' These two tables are filtered on their [year] column against the same date bounds.
            obj.execon("UPDATE [opening_stock]  SET  [status] = @Stock_status  where status='Open' AND [year]>=@fromDate and [year]<= @toDate")
            obj.execon("UPDATE [Stock_Maintanance]  SET  [status] = @Stock_status  where status='Open' AND [year]>=@fromDate and [year]<= @toDate")

            obj.execon("UPDATE [Warehouse_stock]  SET  [status] = @Stock_status  where status='Open' AND [date]>=@fromDate and [date]<= @toDate")

            Dim currentDate As Date = Nothing
            currentDate = DateTime.Now.ToString


            Dim hijriDate As String = DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss.000", ar_cultur)

            obj.cmd.Parameters.AddWithValue("@hijri_date", hijriDate)
            ' The number is recomputed just before the insert, so it does not depend on the value
            ' typed in the box.
            obj.gettable("SELECT MAX(trx_no) FROM stock_account")
            If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
                trx_no_txt.Text = 1
            Else
                trx_no_txt.Text = obj.dt.Rows(0)(0).ToString + 1
            End If
            obj.cmd.Parameters.AddWithValue("@trx_no", trx_no_txt.Text)
            obj.cmd.Parameters.AddWithValue("@entry_date", currentDate)
            obj.cmd.Parameters.AddWithValue("@stock_amt", stock_amt.Text)
            ' The VALUES list has no column names, so these six values must follow the table's
            ' column order. The parameters from the updates above are reused here.
            obj.execon("insert into [stock_account]  values (@trx_no,@entry_date,@hijri_date,@fromDate,@toDate,@stock_amt)")

        End If
        ' The grid is refreshed even when the confirmation is cancelled.
        data_fetch()
    End Sub

    Private Sub rport_btn_Click(sender As Object, e As EventArgs) Handles rport_btn.Click

        Try
            Dim cryRpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            cryRpt.Load(Application.StartupPath & "\reports\Stock_account.rpt")

            ' Logon details are applied before the report is bound to the viewer. Without them the
            ' report could not reach its data.
            ClassCrystalReport.ApplyReportLogon(cryRpt)

            My.Forms.report.CrystalReportViewer1.ReportSource = cryRpt

            My.Forms.report.CrystalReportViewer1.Visible = True

            My.Forms.report.CrystalReportViewer1.RefreshReport()
            My.Forms.report.Show()

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub del_btn_Click(sender As Object, e As EventArgs) Handles del_btn.Click
        Try
            If trx_no_txt.Text = "" Then
                MessageBox.Show("Transaction No Missing..!!")
                trx_no_txt.Focus()
                Exit Sub
            End If
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@trx_no", trx_no_txt.Text)
            ' Deletion is offered only when a row with the entered number exists. The same @trx_no
            ' parameter then drives the DELETE.
            obj.gettable("SELECT [trx_no] FROM [stock_account] WHERE trx_no=@trx_no")
            If obj.dt.Rows.Count > 0 Then
                If MsgBox(Class_MessageHelper.DeleteMessage, vbOKCancel) = vbOK Then
                    obj.execon("delete [stock_account] WHERE trx_no=@trx_no")
                    trx_no_txt.Text = ""

                    Me.ActiveControl = trx_no_txt
                    data_fetch()
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
End Class
