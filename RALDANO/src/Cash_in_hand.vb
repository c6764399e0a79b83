''' <summary>
''' Loads cash-in-hand transactions into a grid, newest first, when the form opens, and shows the
''' net balance in a label. The load handler calls the fill routine, which runs two queries through
''' the shared helper object: first the transaction rows, whose mode column chooses both the party
''' text and the amount colour, then a sum of credits minus debits. The helper keeps only the latest
''' result in its dt, so the balance query must run after the row loop has finished reading it.
''' </summary>
Public Class Cash_in_hand
    Dim obj As New Class1
    ''' <summary>
    ''' Kept between rows, so a row whose mode is neither Cr nor Dr shows the previous row's party
    ''' text.
    ''' </summary>
    Private trx_owner_name As String
    Private Sub cash_in_hand()
        With DataGridView4
            .Rows.Clear()
            obj.gettable("SELECT [trx_no] ,[transfer_money_by]  ,[From] ,[To_ac],[amount],date ,[mode] FROM [cash_in_hand_view] order by date desc ")
            If obj.dt.Rows.Count > 0 Then
                For i = 0 To obj.dt.Rows.Count - 1 Step 1
                    ' Column 6 is the mode: Cr rows name the From account (column 2), Dr rows name
                    ' the To account (column 3).
                    If obj.dt.Rows(i)(6).ToString = "Cr" Then
                        trx_owner_name = "From  : " & obj.dt.Rows(i)(2).ToString
                    ElseIf obj.dt.Rows(i)(6).ToString = "Dr" Then
                        trx_owner_name = "To  : " & obj.dt.Rows(i)(3).ToString
                    Else
                    End If
                    Dim str_date = obj.dt.Rows(i)(5).ToString
                    Dim trx_date = CDate(str_date)
                    trx_date.ToShortDateString()
                    .Rows.Add(obj.dt.Rows(i)(0).ToString, obj.dt.Rows(i)(1).ToString, trx_owner_name, trx_date.ToShortDateString(), obj.dt.Rows(i)(4).ToString)
                    .Rows(i).Height = 40
                    .CurrentRow.Selected = False
                    Dim total As Integer = .RowCount - 1
                    ' Grid rows line up with dt rows because the grid was cleared and filled in
                    ' query order. Each outer pass recolours every row added so far, with Dr
                    ' amounts in red and Cr amounts in green.
                    For total = 0 To .RowCount - 1 Step 1
                        If obj.dt.Rows(total)(6).ToString = "Dr" Then
                            .CurrentRow.DataGridView.RowsDefaultCellStyle.SelectionForeColor = .RowsDefaultCellStyle.SelectionForeColor
                            .CurrentRow.DataGridView.AlternatingRowsDefaultCellStyle.SelectionForeColor = .RowsDefaultCellStyle.SelectionForeColor
                            .Rows(total).Cells(4).Style.ForeColor = Color.Red
                        ElseIf obj.dt.Rows(total)(6).ToString = "Cr" Then
                            .CurrentRow.DataGridView.RowsDefaultCellStyle.SelectionForeColor = .RowsDefaultCellStyle.SelectionForeColor
                            .CurrentRow.DataGridView.AlternatingRowsDefaultCellStyle.SelectionForeColor = .RowsDefaultCellStyle.SelectionForeColor
                            .Rows(total).Cells(4).Style.ForeColor = Color.Green
                        End If
                    Next
                Next
                ' Net balance is total Cr minus total Dr. For example, Cr 500 and Dr 200 gives
                ' 300.
                obj.gettable("select 'Balance' = SUM(Cr)-SUM(Dr) FROM (SELECT sum([amount]) as Cr,0 as Dr  FROM cash_in_hand_view where mode='Cr'  union all  SELECT 0 as Cr,sum([amount]) as Dr FROM cash_in_hand_view where mode='Dr' ) as a ")
                If obj.dt.Rows.Count > 0 Then
                    amt_lbl.Text = obj.dt.Rows(0)(0).ToString
                    ' A balance of zero or less is shown in red.
                    If Val(amt_lbl.Text) <= 0 Then
                        amt_lbl.ForeColor = Color.Red
                    Else
                        amt_lbl.ForeColor = Color.Green
                    End If
                End If
            End If
        End With
    End Sub
    Private Sub Cash_in_hand_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call cash_in_hand()
    End Sub
End Class
