Partial Public Class voucherForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the client combo with active ledger names and, when a name is chosen, loads that
    ''' ledger's id, details and vehicle number into the form; it also removes a product row from
    ''' the item grid after the user confirms. Both loaders choose their SQL by comparing the
    ''' default and selected database servers: bracketed SQL Server syntax filtered through
    ''' GetCompanyBranchFilter, or schema-qualified PostgreSQL tables filtered by CompanyId and
    ''' BranchId. Results come back in obj.dt, which the combo binds to directly and client_search
    ''' reads by column position. clientData detaches the combo's SelectedValueChanged handler while
    ''' it rebinds and reattaches it at the end.
    ''' </summary>
    Sub clientData()


        ' The handler is detached before DataSource is set and SelectedIndex is reset to -1, so
        ' neither step runs client_combobox_SelectedValueChanged.
        RemoveHandler client_combobox.SelectedValueChanged, AddressOf client_combobox_SelectedValueChanged
        ' When the selected server is the default one, the SQL Server queries run; otherwise the
        ' PostgreSQL ones run.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            If language = "AR" Then
                ' Creditor vouchers list Sundry Creditors ledgers and all other vouchers list
                ' Sundry Debtors. Ledgers named Cash A/c are added in both cases, and GROUP BY
                ' collapses duplicate names into one entry.
                If Class_sharedData.parentVouchers_for_Sundry_Creditors.Contains(Parent_Voucher) Then
                    obj.gettable("SELECT   [ledger_name_ar] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where  " & GetCompanyBranchFilter("a") & " and status='1' and (B.[account_group_name]='Sundry Creditors'  or ledger_name like'Cash A/c') group by [ledger_name_ar]")

                Else
                    obj.gettable("SELECT   [ledger_name_ar] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where   " & GetCompanyBranchFilter("a") & " and status='1' and (B.[account_group_name]='Sundry Debtors'  or ledger_name like'Cash A/c') group by [ledger_name_ar]")

                End If
            Else
                If Class_sharedData.parentVouchers_for_Sundry_Creditors.Contains(Parent_Voucher) Then
                    obj.gettable("SELECT   [ledger_name] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where   " & GetCompanyBranchFilter("a") & " and  status='1' and (B.[account_group_name]='Sundry Creditors'  or ledger_name like'Cash A/c') group by [ledger_name]")

                Else
                    obj.gettable("SELECT   [ledger_name] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where   " & GetCompanyBranchFilter("a") & " and  status='1' and (B.[account_group_name]='Sundry Debtors'  or ledger_name like'Cash A/c') group by [ledger_name]")

                End If
            End If

        Else
            ' This branch sets the group name once and uses a single query. Ledgers with no branch
            ' row, where the LEFT JOIN gives NULL, appear together with those linked to BranchId.
            ' Any ledger whose name contains Cash, in any letter case because of ILIKE, is added.
            Dim group As String
            If Class_sharedData.parentVouchers_for_Sundry_Creditors.Contains(Parent_Voucher) Then
                group = "Sundry Creditors"
            Else
                group = "Sundry Debtors"
            End If
            If language = "AR" Then
                obj.gettable("SELECT A.ledger_name_ar FROM public.account_ledger A INNER JOIN public.account_group B ON A.parent_group_id = B.id LEFT JOIN public.account_ledger_branch_name ALB ON A.id = ALB.account_ledger_id WHERE A.company_name_id = '" & CompanyId & "' AND (ALB.branch_profile_id = '" & BranchId & "' OR ALB.branch_profile_id IS NULL) AND A.status = TRUE AND (B.account_group_name = '" & group & "' OR A.ledger_name ILIKE '%Cash%') GROUP BY A.ledger_name_ar")
            Else

                obj.gettable("SELECT A.ledger_name FROM public.account_ledger A INNER JOIN public.account_group B ON A.parent_group_id = B.id LEFT JOIN public.account_ledger_branch_name ALB ON A.id = ALB.account_ledger_id WHERE A.company_name_id = '" & CompanyId & "' AND (ALB.branch_profile_id = '" & BranchId & "' OR ALB.branch_profile_id IS NULL) AND A.status = TRUE AND (B.account_group_name = '" & group & "' OR A.ledger_name ILIKE '%Cash%') GROUP BY A.ledger_name")

            End If

        End If




        ' Clears any parameters left on obj's command so they are not carried into its next query.
        obj.cmd.Parameters.Clear()
        client_combobox.DataSource = obj.dt

        ' The display and value columns must be the column the query returned, ledger_name_ar for
        ' AR and ledger_name otherwise, or the combo cannot show the names.
        Dim nameColumn As String
        nameColumn = If(language = "AR", "ledger_name_ar", "ledger_name")

        client_combobox.DisplayMember = nameColumn ' Column to be displayed
        client_combobox.ValueMember = nameColumn   ' Column to be used as the value

        ' An index of -1 means no client is selected when the list first appears.
        client_combobox.SelectedIndex = -1
        AddHandler client_combobox.SelectedValueChanged, AddressOf client_combobox_SelectedValueChanged


    End Sub
    ''' <summary>
    ''' Looks up one ledger by its exact name, doubling single quotes first, so O'Neil becomes
    ''' O''Neil. The SQL Server path also limits results to ParentGroup and joins vehicle_master.
    ''' The PostgreSQL path turns nulls into '' and returns an empty vehicleNumber.
    ''' </summary>
    Private Sub client_search(ByVal clientcombobox As String)

        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            If language = "AR" Then
                obj.gettable("
                 SELECT [ledger_name_ar]   ,[tax_no]   ,[cr_no]   ,[license_no]   ,[Lan_no]  ,[Mob_no]  ,c.country_ar   ,d.stateName_ar   ,e.cityName_ar  ,[StreetName]    ,[building_no]    ,[PlotIdentification]  ,[CitySubdivisionName] ,[pincode],a.id ,[vehicleNumber] 
                      FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id left outer join [countryMaster]C on A.country=c.id left outer join [stateMaster]D on A.state=D.id  left outer join [cityMaster]E on A.cityName=E.id  
                     	 left outer join [vehicle_master]F on a.id=F.client_id
                    where A.status='1' and [ledger_name_ar] <> '' and B.[account_group_name]=N'" & ParentGroup & "' and ledger_name_ar=N'" & clientcombobox.Replace("'", "''") & "' and   " & GetCompanyBranchFilter("a") & " ")
            Else

                obj.gettable("
                     SELECT [ledger_name]  ,[tax_no]   ,[cr_no]   ,[license_no]   ,[Lan_no]  ,[Mob_no]  ,c.[country]   ,d.[stateName]    ,e.[cityName]   ,[StreetName]    ,[building_no]    ,[PlotIdentification]  ,[CitySubdivisionName] ,[pincode],a.id ,[vehicleNumber] 
                      FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id left outer join [countryMaster]C on A.country=c.id left outer join [stateMaster]D on A.state=D.id  left outer join [cityMaster]E on A.cityName=E.id  
                     		 left outer join [vehicle_master]F on a.id=F.client_id
    				  where A.status='1' and B.[account_group_name]=N'" & ParentGroup & "' and ledger_name=N'" & clientcombobox.Replace("'", "''") & "'  and  " & GetCompanyBranchFilter("a") & "  ")
            End If
        Else
            ' In AR mode the match is made on ledger_name_ar, but the first column returned is
            ' still ledger_name.
            Dim localePrefix As String = If(language = "AR", "A.ledger_name_ar", "A.ledger_name")

            obj.gettable("
                SELECT 
                    COALESCE(A.ledger_name, '') AS ledger_name, 
                    COALESCE(A.tin, '') AS tax_no, 
                    COALESCE(A.""commercialRegisterNo"", '') AS cr_no, 
                    COALESCE(A.license_no, '') AS license_no, 
                    COALESCE(A.""Telephone"", '') AS Lan_no, 
                    COALESCE(A.mobile, '') AS Mob_no, 
                    COALESCE(C.country_name, '') AS country, 
                    COALESCE(D.state_name, '') AS stateName, 
                    COALESCE(E.city_name, '') AS cityName, 
                    COALESCE(A.""StreetName"", '') AS StreetName, 
                    COALESCE(A.bulding_no, '') AS building_no, 
                    COALESCE(A.""PlotIdentification"", '') AS PlotIdentification, 
                    COALESCE(A.""CitySubdivisionName"", '') AS CitySubdivisionName, 
                    COALESCE(A.pincode, '') AS pincode, 
                    A.id, 
                    '' AS vehicleNumber 
                FROM public.account_ledger A 
                INNER JOIN public.account_group B ON A.parent_group_id = B.id 
                LEFT OUTER JOIN public.country_master C ON A.country_id = C.id 
                LEFT OUTER JOIN public.state_master D ON A.state_id = D.id 
                LEFT OUTER JOIN public.city_master E ON A.city_name_id = E.id 
                WHERE A.status = TRUE AND (" & localePrefix & " = '" & clientcombobox.Replace("'", "''") & "') AND A.company_name_id = '" & CompanyId & "'
            ")
        End If

        ' Column positions follow the SELECT order of every branch: 14 is the ledger id and 15 the
        ' vehicle number. The details are columns 1 to 6 joined with commas, e.g. tax 300, empty
        ' CR, license L1, empty landline, mobile 055 and country KSA give 300,,L1,,055,KSA. Only
        ' the first row is used, although the vehicle join can return several rows for one ledger.
        If obj.dt.Rows.Count > 0 Then
            ledgerId = obj.dt.Rows(0)(14).ToString()
            clientIdTxt.Text = ledgerId
            ClientDetails.Text = obj.dt.Rows(0)(1).ToString() + "," + obj.dt.Rows(0)(2).ToString() + "," + obj.dt.Rows(0)(3).ToString() + "," + obj.dt.Rows(0)(4).ToString() + "," + obj.dt.Rows(0)(5).ToString() + "," + obj.dt.Rows(0)(6).ToString()
            VehicleNumber_txt.Text = obj.dt.Rows(0)(15).ToString()

        Else

            ' With no match, every client field and ledgerId are blanked so the previous client
            ' does not stay on the voucher.
            ClientDetails.Text = ""
            clientIdTxt.Text = ""
            VehicleNumber_txt.Text = ""
            ledgerId = ""

        End If
    End Sub


    ''' <summary>
    ''' Acts only on clicks in the del_btn column. The grid's item total must be above zero, the
    ''' current row must have a barcode, and its del_btn cell must not be read-only.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

        ' The label's text is converted to a number for the comparison with 0.
        If total_item.Text > 0 Then
            If Me.DataGridView1.Columns(e.ColumnIndex).Name = "del_btn" Then
                ' Rows with an empty barcode cannot be removed through this button.
                If (DataGridView1.CurrentRow.Cells("barcode").Value <> "") Then
                    If Me.DataGridView1.CurrentRow.Cells("del_btn").ReadOnly = False Then

                        Dim message As String
                        ' The confirmation prompt is in Arabic for AR and in English otherwise.
                        If language = "AR" Then
                            message = "هل تريد إزالة هذا المنتج"
                        Else
                            message = "Do you want Remove this Product"
                        End If

                        If MsgBox(message, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            ' netamount, grid_focus and CheckMinQtyAlert are called after the row
                            ' is removed, so each of them works on the grid without that row.
                            DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
                            netamount()
                            grid_focus()
                            CheckMinQtyAlert("", "")
                        Else
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
            End If
        Else
            Exit Sub
        End If

    End Sub

End Class
