' Fills recordGrid with cashier register rows joined to the user who entered them, filtered by
' company and branch, financial year, user name and an optional opening-date range, newest first.
' The filters are collected as separate conditions and appended with AND after the company and
' branch filter, and the query result is read from obj.dt.
Partial Public Class counterOpeningBalance
    Inherits System.Windows.Forms.Form

    Private Sub recordsget()
        ' Shared data is loaded first when CompanyId is empty, before the company and branch
        ' filter is built.
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Dim financialYearValue As Integer = Val(Class_sharedData.financialYear)
        Dim query As String = ""
        Dim whereConditions As New List(Of String)


        obj.cmd.Parameters.Clear()
        LoadPermission()
        ' Clearing the grid makes each call replace the rows rather than add to them.
        recordGrid.Rows.Clear()
        query = "
               SELECT  a.[Id]   ,a.[company]   ,a.[branch] ,[openingDate]   ,[openingBalance]    ,[closingBalance]       ,[total_cash_sales]     ,[total_bank_sales]   ,[total_online_sales]    ,[total_credit_sales]       ,[total_sales]   ,[total_cash_sales_return]
              ,[totalAmount]      ,[differenceAmount]      ,d.[username]   ,a.[entryDate]
          FROM [cashier_register]A 
inner join user_master D on a.username=D.userID
 where " & GetCompanyBranchFilter("a") & "

                    "

        Dim fy As Integer = Val(Class_sharedData.financialYear)
        ' A financial year that Val reads as 0, such as a non-numeric value, adds no year filter;
        ' otherwise rows with no year stored are also kept.
        If fy > 0 Then whereConditions.Add($"(A.financial_year = {fy} OR A.financial_year IS NULL)")

        ' Doubling single quotes keeps a name such as O'Neil inside one N'...' literal.
        If Not String.IsNullOrEmpty(user_comp.Text) Then whereConditions.Add($"d.username= N'{user_comp.Text.Replace("'", "''")}'")

        If fromdate.Checked Then
            Dim fromDateValue As String = fromdate.Value.ToString("yyyy-MM-dd")
            whereConditions.Add($"[openingDate] >= '{fromDateValue}'")
        End If

        If todate.Checked Then
            Dim toDateValue As String = todate.Value.ToString("yyyy-MM-dd")
            whereConditions.Add($"[openingDate] <= '{toDateValue}'")
        End If

        If whereConditions.Count > 0 Then
            ' The base query already ends in a WHERE filter, so the extra conditions join it with
            ' AND.
            query &= " AND " & String.Join(" AND ", whereConditions)
        End If
        query &= " order by  id desc"
        obj.gettable(query)
        If obj.dt.Rows.Count > 0 Then
            For p = 0 To obj.dt.Rows.Count - 1

                Dim registerRow As Object = obj.dt.Rows(p)
                Dim formattedDate As String = CDate(registerRow(3)).ToString("yyyy-MM-dd")
                ' Amounts pass through Val, so "12.5" shows as "12.50" and an empty value shows as
                ' "0.00".
                recordGrid.Rows.Add(obj.dt.Rows(p)(0).ToString, obj.dt.Rows(p)(1).ToString, obj.dt.Rows(p)(2).ToString,
                                   formattedDate,
                                 Format(Val(obj.dt.Rows(p)(4).ToString), "0.00"),
                                 Format(Val(obj.dt.Rows(p)(5).ToString), "0.00"),
                                 Format(Val(obj.dt.Rows(p)(6).ToString), "0.00"),
                                 Format(Val(obj.dt.Rows(p)(7).ToString), "0.00"),
                                 Format(Val(obj.dt.Rows(p)(8).ToString), "0.00"),
                                 Format(Val(obj.dt.Rows(p)(9).ToString), "0.00"),
                                 Format(Val(obj.dt.Rows(p)(10).ToString), "0.00"),
                                 Format(Val(obj.dt.Rows(p)(11).ToString), "0.00"),
                                 Format(Val(obj.dt.Rows(p)(12).ToString), "0.00")
                                 )
            Next
        End If
    End Sub
End Class
