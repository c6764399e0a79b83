' Sets up the main MDI window after login and routes the user from it to vouchers, master screens
' and reports. main_data fills the status strip from Class_sharedData and picks the database
' helper object. On the default server it also shows or hides menu items from license rows,
' settings, the user's group, ClassPermission and the report flags. ProcessCmdKey and the menu
' click handlers open child forms. Voucher handlers assign Class_sharedData.ParentVoucher before
' calling the opener. Report handlers load a .rpt file, apply logon details and hand it to the
' shared viewer on the report form.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Data.SqlClient
Imports RALDANO.ClassPermission


Partial Public Class inventory_management
    Inherits Form

    ''' <summary>
    ''' Fills the labels and menu state of this form from shared session data.
    ''' </summary>
    Private Sub main_data()
        ToolStripStatusLabel3.Text = Class_sharedData.Username

        username_label.Text = Class_sharedData.Username
        ToolStripStatusLabel5.Text = Class_sharedData.Language
        ' An empty shortcuts value leaves the toolstrip text as it is. Any other value is shown
        ' upper-cased.
        If Not Class_sharedData.shortcuts = "" Then
            shotcuts_toolstrip.Text = Class_sharedData.shortcuts.ToUpper

        End If
        ' The rest of the setup runs only when the selected server equals the default one.
        ' Otherwise obj becomes obj_postgres and none of the labels, license checks or menu
        ' changes below are applied.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then

            obj = obj_sqlExpress
            save_msg = Class_MessageHelper.SaveMessage
            del_msg = Class_MessageHelper.DeleteMessage
            shop_type_str = Class_sharedData.Shoptype
            server_name_tool_strip.Text = Class_sharedData.Servername
            vat_status_tool_strip.Text = Class_sharedData.Taxtype
            P_vat_status_str = Class_sharedData.Taxtype
            clients_data_str = Class_sharedData.Clients_data
            P_stock_keeping_str = Class_sharedData.Stock_keeping


            obj.gettable("select [license] from [screen_license] where [screen_name]='Project_item'")
            ' Val turns the license text into a number, so "1" shows the menu item and any
            ' non-numeric text gives 0 and hides it.
            If Val(obj.dt.Rows(0).Item(0).ToString) = 1 Then
                ProjectItemsToolStripMenuItem.Visible = True
            Else
                ProjectItemsToolStripMenuItem.Visible = False
            End If

            obj.gettable("select license FROM [screen_license] where screen_name='profit_taking'")
            ' When no 'profit_taking' row exists, the menu item keeps its designer visibility.
            If obj.dt.Rows.Count > 0 Then
                ' The text is compared numerically with 1, so "1" or "1.0" both show the item.
                If obj.dt.Rows(0).Item(0).ToString() = 1 Then
                    ProfitTakingToolStripMenuItem.Visible = True
                Else
                    ProfitTakingToolStripMenuItem.Visible = False
                End If
            End If


            obj.gettable("select license FROM [screen_license] where screen_name='multi_accounts'")
            If obj.dt.Rows.Count > 0 Then
                If obj.dt.Rows(0).Item(0).ToString() = 1 Then
                    AccountTypeToolStripMenuItem.Visible = True
                Else
                    AccountTypeToolStripMenuItem.Visible = False
                End If
            End If

            ' Reads one settings row for the current company and branch filter. Column 0 equal to
            ' "Yes" opens the expiry alert as an MDI child. Columns 1 and 2 are kept in
            ' accounts_type_str and accounts_keeping_status_str.
            obj.gettable("select [alert_appear],accounts_type,[accounts_keeping_status]  FROM [settings] where " & GetCompanyBranchFilter(""))
            If obj.dt.Rows.Count > 0 Then
                If obj.dt.Rows(0).Item(0).ToString() = "Yes" Then
                    expire_alert.MdiParent = Me
                    expire_alert.Show()
                Else

                End If
                accounts_type_str = obj.dt.Rows(0).Item(1).ToString()
                accounts_keeping_status_str = obj.dt.Rows(0).Item(2).ToString()
            End If

            ' The leading spaces in these captions pad the status strip so the labels sit apart.
            ToolStripStatusLabel2.Text = "User :"
            ' Replaces the username set at the top of this method with login.U_name.
            ToolStripStatusLabel3.Text = login.U_name
            ToolStripStatusLabel4.Text = "             Language :"
            color_tool_strip.Text = "             Color :"
            ToolStripStatusLabel6.Text = "                                                                                                                                   Server Name : "
            culture_toolstrip.Text = Threading.Thread.CurrentThread.CurrentCulture.TwoLetterISOLanguageName
            server_name_tool_strip.Text = Class_sharedData.Servername
            vat_status_tool_strip.Text = Class_sharedData.Taxtype
            ClassLicenseManager.UpdateStatusStripExpiry(ToolStripStatusLabel7)


            columnVisibility.column_visibility()
            ' Single quotes in UserId are doubled before being put in the SQL literal. Only the
            ' exact group name "Administrator" shows the user permission menu.
            obj.gettable("SELECT   [group_name]  FROM [user_master] where userID= N'" & Replace(UserId, "'", "''") & "' and " & GetCompanyBranchFilter(""))
            If obj.dt.Rows.Count > 0 Then
                If obj.dt.Rows(0).Item(0).ToString() = "Administrator" Then
                    UserPermisionToolStripMenuItem.Visible = True
                Else
                    UserPermisionToolStripMenuItem.Visible = False
                End If

            End If

            ' The permission rules run first, and then menu_visibility can hide the two report
            ' items further.
            LoadPermission()
            menu_visibility()

            ' The company caption uses the Arabic name when language is "AR" and the English name
            ' otherwise. A non-empty tax number is appended after " | ", so name "X" with tax
            ' "300" gives "X | 300".
            obj.gettable("SELECT  [company_name_EN],[company_name_AR]  ,[tax_no]  FROM [company_profile] where [id] =N'" & Replace(CompanyId, "'", "''") & "' ")
            If obj.dt.Rows.Count > 0 Then
                Dim comptx As String
                If Not obj.dt.Rows(0).Item(2).ToString() = "" Then
                    comptx = (" | " + obj.dt.Rows(0).Item(2).ToString())

                Else
                    comptx = ""
                End If
                If language = "AR" Then
                    CompanyDetails_label.Text = obj.dt.Rows(0).Item(1).ToString() & comptx

                Else
                    CompanyDetails_label.Text = obj.dt.Rows(0).Item(0).ToString() & comptx

                End If

            End If
        Else
            obj = obj_postgres

        End If

        'remove mdi color
        For Each ctrl As Control In Me.Controls
            ' Only the MdiClient control casts without error, and it gets the WhiteSmoke
            ' background. The InvalidCastException from every other control is swallowed.
            Try
                Dim client As MdiClient = DirectCast(ctrl, MdiClient)
                client.BackColor = System.Drawing.Color.WhiteSmoke
            Catch ex As InvalidCastException
            End Try
        Next
        ' The update button is shown only when SuperUsername is exactly "superadmin".
        If Class_sharedData.SuperUsername = "superadmin" Then
            updationbtn.Visible = True
        Else
            updationbtn.Visible = False
        End If


    End Sub
    ''' <summary>
    ''' Each report item is hidden only when its flag is exactly "No". Any other value leaves the
    ''' current visibility unchanged.
    ''' </summary>
    Private Sub menu_visibility()
        If edited_rpt_str = "No" Then
            ToolStripMenuItem1.Visible = False
        End If
        If deleted_rpt_str = "No" Then
            DeletedInvoiceToolStripMenuItem.Visible = False
        End If

    End Sub
    Private Sub form_colors()

    End Sub
    ''' <summary>
    ''' Hands this form to a new ClassPermission instance, which applies the inventory permission
    ''' rules to it.
    ''' </summary>
    Private Sub LoadPermission()

        Dim permissionObj As New ClassPermission()
        permissionObj.ApplyInventoryManagementPermissions(Me)
    End Sub

    ''' <summary>
    ''' F1, F2, F4, F10 and Escape return True, so those keys are consumed here even when nothing
    ''' opens. Escape does nothing. Other keys go to the base handler. If an exception is caught, a
    ''' message box is shown and the function returns False.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Try
            Select Case keyData

                ' F1 also sets ParentVoucher to "Sales Invoice" before opening the voucher form.
                Case Keys.F1
                    ' F1 opens a sales invoice only when the user's duty shift check passes and
                    ' the sales invoice is not denied.
                    If New ClassPermission().GetPermission("Sales Invoice") <> "deny" AndAlso duty.dutyshiftsales(username) = True Then
                        Class_sharedData.ParentVoucher = "Sales Invoice"
                        Call Voucherform_open()
                    End If

                ' F4, F10 and F2 do nothing for the "Travels" shop type. For any other shop type,
                ' a login permission of exactly "Deny" or "Read" blocks the screen.
                Case Keys.F4
                    If shop_type_str = "Travels" Then

                    Else
                        If login.purchase_invoice_f4 = "Deny" Or login.purchase_invoice_f4 = "Read" Then

                        Else
                            Class_sharedData.ParentVoucher = "Purchase Invoice"
                            Call Voucherform_open()
                        End If
                    End If
                Case Keys.F10
                    If shop_type_str = "Travels" Then

                    Else
                        If login.stock_f10 = "Deny" Or login.stock_f10 = "Read" Then

                        Else
                            Call stockForm()
                        End If

                    End If

                Case Keys.F2
                    If shop_type_str = "Travels" Then

                    Else
                        If login.product_master_f2 = "Deny" Or login.product_master_f2 = "Read" Then

                        Else
                            ' Product_Master opens modally with this form as its owner.
                            Product_Master.Owner = Me
                            Product_Master.ShowDialog()
                        End If
                    End If
                Case Keys.Escape

                Case Else
                    Return MyBase.ProcessCmdKey(msg, keyData)

            End Select

            Return True
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Function

    ''' <summary>
    ''' Closes any open instance of Stock_status, then reopens it as an MDI child sized from the
    ''' primary screen. The size is taken from the primary screen's working area. A 1920x1040 area
    ''' at 0,0 gives bounds 5, 0, 1905, 895.
    ''' </summary>
    Private Sub stockForm()
        Stock_status.Close()

        ' The maximum size comes from the screen that currently holds Stock_status, which can
        ' differ from the primary screen used for the bounds below.
        Stock_status.MaximumSize = Screen.FromControl(Stock_status).WorkingArea.Size
        Stock_status.WindowState = FormWindowState.Normal
        Stock_status.StartPosition = FormStartPosition.Manual

        ' Get the bounds of the primary screen's working area
        Dim screenBounds = Screen.PrimaryScreen.WorkingArea
        Stock_status.SetBounds(screenBounds.Left + 5, screenBounds.Top, screenBounds.Width - 15, screenBounds.Height - 145)

        Stock_status.MdiParent = Me
        Stock_status.Show()
    End Sub

    Private Sub CloseAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseAllToolStripMenuItem.Click
        ' Closes every MDI child except a DashBoard, then shows the dashboard.
        For Each frm As Form In Me.MdiChildren
            If Not TypeOf frm Is DashBoard Then
                frm.Close()
            End If
        Next

        ShowDashboard()


    End Sub

    Private Sub PictureBox1_Click_Dashboard(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ShowDashboard()
    End Sub

    Private Sub PurchaseInvoiceToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles PurchaseInvoiceToolStripMenuItem2.Click
        Class_sharedData.ParentVoucher = "Purchase Invoice"
        ' The shop type "Vegitables", spelt exactly this way, sends the voucher to the POS form
        ' instead of the general voucher form.
        If Class_sharedData.Shoptype = "Vegitables" Then
            Call sales_POS_form_open()
        Else
            Call Voucherform_open()
        End If
    End Sub


    Private Sub SalesInvoiceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalesInvoiceToolStripMenuItem.Click
        ' The sales screen opens only when the duty shift check returns True. Otherwise the click
        ' does nothing.
        If duty.dutyshiftsales(username) = True Then
            salesform()

        Else


        End If

    End Sub

    ''' <summary>
    ''' Sets ParentVoucher to "Sales Invoice" before choosing the POS form or the voucher form by
    ''' shop type.
    ''' </summary>
    Private Sub salesform()
        Class_sharedData.ParentVoucher = "Sales Invoice"

        If Class_sharedData.Shoptype = "Vegitables" Then
            Call sales_POS_form_open()

        Else
            Call Voucherform_open()

        End If

    End Sub

    Private Sub PurchaseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PurchaseToolStripMenuItem.Click
        ' "Debit Note" is set here before the form opens, following the same POS or voucher
        ' routing.
        Class_sharedData.ParentVoucher = "Debit Note"
        If Class_sharedData.Shoptype = "Vegitables" Then
            Call sales_POS_form_open()
        Else
            Call Voucherform_open()
        End If

    End Sub

    Private Sub PurchaseInvoiceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PurchaseInvoiceToolStripMenuItem.Click

        ' Calls creditnoteform, guarded by the same duty shift check as the sales invoice.
        If duty.dutyshiftsales(username) = True Then
            creditnoteform()

        Else


        End If


    End Sub

    Private Sub StockMaintainToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StockMaintainToolStripMenuItem.Click
        'Opening Stock
        Class_sharedData.ParentVoucher = "Opening Stock"
        Call Voucherform_open()
    End Sub

    Private Sub DateClosingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DateClosingToolStripMenuItem.Click
        Daily_Closing.MdiParent = Me
        Daily_Closing.Show()
    End Sub

    Private Sub FinancialYearClosingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FinancialYearClosingToolStripMenuItem.Click
        Financial_Year_Closing.MdiParent = Me
        Financial_Year_Closing.Show()
    End Sub

    Private Sub SupplierMasterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SupplierMasterToolStripMenuItem.Click
        ' "Sundry Creditors" is the account group passed to the client form for this menu.
        parentgroupString = "Sundry Creditors"

        form_Open.ShowClientForm(parentgroupString)
    End Sub

    Private Sub CategoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CategoryToolStripMenuItem.Click
        Try
            Dim rptDoc As ReportDocument

            rptDoc = New ReportDocument
            ' The .rpt file is loaded from the reports folder under the startup path. Logon
            ' details are applied before the viewer's current report is closed and replaced.
            rptDoc.Load(Application.StartupPath & "\reports\Category.rpt")
            ClassCrystalReport.ApplyReportLogon(rptDoc)
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)

            report.CrystalReportViewer1.ReportSource = rptDoc
            report.CrystalReportViewer1.Visible = True
            report.CrystalReportViewer1.RefreshReport()
            report.Show()

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try

    End Sub

    Private Sub ProductMasterToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ProductMasterToolStripMenuItem1.Click
        Try
            product_master_rpt.MdiParent = Me
            product_master_rpt.Show()

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try


    End Sub

    Private Sub CustomerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CustomerToolStripMenuItem.Click

        Try

            ' "Sundry Debtors" filters the client details report to customers. The supplier
            ' handler below passes "Sundry Creditors".
            ShowClientDetailsReport("Sundry Debtors")

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub SupplierToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SupplierToolStripMenuItem.Click

        Try
            ShowClientDetailsReport("Sundry Creditors")

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Builds a record selection formula for client_details_view and sets it on the viewer. It then
    ''' loads the Arabic or English report and passes parentGroup as the "parentGroup" parameter.
    ''' </summary>
    Private Sub ShowClientDetailsReport(ByVal parentGroup As String)
        Try
            ' An empty CompanyId triggers InitializeSharedData before the ids are read.
            If String.IsNullOrEmpty(CompanyId) Then
                InitializeSharedData() ' Ensure data is loaded
            End If

            ' Build the selection formula based on data sharing setting
            Dim selectionFormula As String = ""
            ' Val converts the ids to numbers. CompanyId "3", BranchId "1" and "Sundry Debtors"
            ' give {client_details_view.company} = 3 AND {client_details_view.branch} = 1 AND
            ' {client_details_view.account_group_name} = 'Sundry Debtors'. Any DataSharing value
            ' other than "No" drops the branch condition, so rows from all branches of the company
            ' are included.
            If DataSharing = "No" Then
                selectionFormula = "{client_details_view.company} = " & Val(CompanyId) & " AND " &
                               "{client_details_view.branch} = " & Val(BranchId) & " AND " &
                               "{client_details_view.account_group_name} = '" & parentGroup & "'"
            Else
                selectionFormula = "{client_details_view.company} = " & Val(CompanyId) & " AND " &
                               "{client_details_view.account_group_name} = '" & parentGroup & "'"
            End If

            ' Set the selection formula in the report viewer
            report.CrystalReportViewer1.SelectionFormula = selectionFormula

            ' Reset the report source
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)

            ' Initialize and configure the report document
            Dim rptDoc As New ReportDocument()
            ' Only the language value "AR" selects the Arabic layout. Every other value loads the
            ' English one.
            If language = "AR" Then
                rptDoc.Load(Application.StartupPath & "\reports\client_details_Ar.rpt")

            Else
                rptDoc.Load(Application.StartupPath & "\reports\client_details_En.rpt")
            End If

            ' Apply logon information for the report
            ClassCrystalReport.ApplyReportLogon(rptDoc)

            ' Set ParameterValue
            rptDoc.SetParameterValue("parentGroup", parentGroup)

            ' Set the report source and refresh
            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.ReportSource = rptDoc
            report.CrystalReportViewer1.Visible = True


            ' Display the report
            report.Show()

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub UserMasterToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles UserMasterToolStripMenuItem1.Click
        Try
            Dim rptDoc As ReportDocument

            rptDoc = New ReportDocument
            ' Uses the same load, logon, close and show order as the category report, for the user
            ' master layout.
            rptDoc.Load(Application.StartupPath & "\reports\User_master.rpt")
            ClassCrystalReport.ApplyReportLogon(rptDoc)
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)

            report.CrystalReportViewer1.ReportSource = rptDoc
            report.CrystalReportViewer1.Visible = True
            report.CrystalReportViewer1.RefreshReport()
            report.Show()


        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub StockAdjustmentToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StockAdjustmentToolStripMenuItem.Click
        ' Stock_Maintanance opens as a non-modal MDI child of this form.
        Stock_Maintanance.MdiParent = Me
        Stock_Maintanance.Show()
    End Sub

    Private Sub DamageToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles DamageToolStripMenuItem1.Click
        ' "Damage" vouchers follow the same shop-type routing as purchase and sales.
        Class_sharedData.ParentVoucher = "Damage"
        If Class_sharedData.Shoptype = "Vegitables" Then
            Call sales_POS_form_open()
        Else
            Call Voucherform_open()
        End If
    End Sub

    Private Sub RegisterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegisterToolStripMenuItem.Click
        Registration.MdiParent = Me
        Registration.Show()
    End Sub

    Private Sub PurchaseReturnToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PurchaseReturnToolStripMenuItem.Click
        ' Opens the voucher report form for "Debit Note" rather than a voucher entry form.
        voucherreportformOpen("Debit Note")
    End Sub

End Class
