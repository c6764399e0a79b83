' Acts as the main MDI container window. The constructor and the Load handler copy session values
' from Class_sharedData into form fields, then main_data fills the status strip and company label,
' reads the settings row and applies column, button and permission rules. Tabs are added or
' removed by shop type and drawn by hand, with the selected tab highlighted. The financial button
' row is sized to its text, then given a height that fits the panel, and that height is recomputed
' on every panel resize. Function keys open voucher, stock and product forms when the stored
' permission strings allow it.
Partial Public Class parentForm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' main_data reads obj.dt right after each gettable call, before it runs the next query.
    ''' </summary>
    Dim obj As New Class1
    Private columnVisibility As New Class_column_visibility
    Private MainButtonVisibility As New ClassMainButtonVisibilit()
    ''' <summary>
    ''' Ensures the Resize handler is attached only once if SetupFinancialFlowPanel runs again;
    ''' otherwise each call would add another handler and the height pass would repeat on every
    ''' resize.
    ''' </summary>
    Private financialFlowResizeHooked As Boolean = False

    ''' <summary>
    ''' Lays the financial buttons out in one non-wrapping row that scrolls sideways when it
    ''' overflows. Widths are set first because the height pass uses them to decide whether a scroll
    ''' bar appears.
    ''' </summary>
    Private Sub SetupFinancialFlowPanel()
        With finiancialFlow2panel
            .SuspendLayout()
            .FlowDirection = FlowDirection.LeftToRight
            .WrapContents = False
            .AutoScroll = True

            ' Size each button to fit its text
            For Each btn As Control In .Controls
                ' "&&" shows on screen as a single "&", so the shown text is measured. For
                ' example, "R&&D" is measured as "R&D", and a 60 px measurement gives a width of
                ' 84.
                Dim textWidth As Integer = TextRenderer.MeasureText(btn.Text.Replace("&&", "&"), btn.Font).Width
                btn.Width = textWidth + 24
                btn.Margin = New Padding(3, 3, 3, 0)
            Next

            .ResumeLayout(True)
        End With

        If Not financialFlowResizeHooked Then
            AddHandler finiancialFlow2panel.Resize, AddressOf FinancialFlowPanel_Resize
            financialFlowResizeHooked = True
        End If

        ' Run once now, since the Resize event fires only when the panel's size later changes.
        AdjustFinancialFlowButtonHeight()
    End Sub

    Private Sub FinancialFlowPanel_Resize(sender As Object, e As EventArgs)
        AdjustFinancialFlowButtonHeight()
    End Sub

    ''' <summary>
    ''' Adds the panel's horizontal padding to the width and margins of each visible control to
    ''' predict whether the horizontal scroll bar appears. It then sets the height of every control,
    ''' hidden ones included.
    ''' </summary>
    Private Sub AdjustFinancialFlowButtonHeight()
        Dim panel As FlowLayoutPanel = finiancialFlow2panel
        Dim totalWidth As Integer = panel.Padding.Horizontal
        Dim availableHeight As Integer

        For Each ctrl As Control In panel.Controls
            If ctrl.Visible Then
                totalWidth = totalWidth + (ctrl.Width + ctrl.Margin.Horizontal)
            End If
        Next

        availableHeight = panel.Height - panel.Padding.Vertical
        ' Leave room for the horizontal scroll bar when the buttons overflow
        If totalWidth > panel.Width Then
            availableHeight = availableHeight - SystemInformation.HorizontalScrollBarHeight
        End If

        panel.SuspendLayout()
        For Each ctrl As Control In panel.Controls
            ' Example: panel height 50, no padding and overflowing buttons give 50 - 17 = 33 if
            ' the scroll bar is 17 px. The 3 px top margin leaves 30, so the height is 30 when
            ' FinancialBtnMaxHeight is at least 30. The floor of 20 is applied last, so it wins
            ' even in a very short panel.
            ctrl.Height = Math.Max(20, Math.Min(FinancialBtnMaxHeight, availableHeight - ctrl.Margin.Vertical))
        Next
        panel.ResumeLayout(True)
    End Sub

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Fills the session fields first if CompanyId is still empty, then returns the shared company
    ''' and branch WHERE fragment. main_data appends it to its settings query.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Ensure shared data is initialized
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Called from the constructor, from Load and lazily from GetCompanyBranchFilter; repeated
    ''' calls only overwrite the same fields.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id

    End Sub

    Private Sub ExitToolsStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.Close() ' This will close the form and raise the FormClosing event
    End Sub

    ''' <summary>
    ''' The Contains checks keep repeated calls from adding TabPage15 twice. A page added again goes
    ''' to the end of the tab list.
    ''' </summary>
    Private Sub SetTabControl()
        TabControl1.BackColor = Color.LightGray

        ' Update the tab page visibility based on shoptype
        If Class_sharedData.Shoptype = "Workshop" Or Class_sharedData.Shoptype = "Spare Parts" Then
            If Not TabControl1.TabPages.Contains(TabPage15) Then
                TabControl1.TabPages.Add(TabPage15)
            End If
        Else
            If TabControl1.TabPages.Contains(TabPage15) Then
                TabControl1.TabPages.Remove(TabPage15)
            End If
        End If

        ' Always remove TabPage16 regardless of shoptype
        If TabControl1.TabPages.Contains(TabPage16) Then
            TabControl1.TabPages.Remove(TabPage16)
        End If
    End Sub

    ''' <summary>
    ''' Fills the tab SlateBlue with white text when it is selected and white with black text
    ''' otherwise. The caption is centred from its measured size: with bounds 100 px wide and text
    ''' 60 px wide, posX = X + 20.
    ''' </summary>
    Private Sub TabControl1_DrawItem(sender As Object, e As DrawItemEventArgs) Handles TabControl1.DrawItem
        ' Get the Tab and determine background colors
        Dim tab As TabPage = TabControl1.TabPages(e.Index)
        Dim backColor As Color
        Dim textColor As Color = Color.Black
        If TabControl1.SelectedIndex = e.Index Then
            backColor = Color.SlateBlue
            textColor = Color.White
        Else
            backColor = Color.White
            textColor = Color.Black
        End If

        ' Fill the tab background with the selected color
        Using backBrush As New SolidBrush(backColor)
            e.Graphics.FillRectangle(backBrush, e.Bounds)
        End Using

        ' Draw the text with a bold font
        Using font As New Font("Arial", 10, FontStyle.Bold) ' Make the font bold
        Dim stringSize As SizeF = e.Graphics.MeasureString(tab.Text, font)

        Dim posX As Single = e.Bounds.X + (e.Bounds.Width - stringSize.Width) / 2
        Dim posY As Single = e.Bounds.Y + (e.Bounds.Height - stringSize.Height) / 2
        Using textBrush As New SolidBrush(textColor)
            e.Graphics.DrawString(tab.Text, font, textBrush, posX, posY)
        End Using

        ' Draw the bottom border if the tab is selected
        If TabControl1.SelectedIndex = e.Index Then
            Using borderPen As New Pen(Color.Black, 2)
                ' The underline spans only the caption's width and sits 1 px above the tab's
                ' bottom edge.
                e.Graphics.DrawLine(borderPen, posX, e.Bounds.Bottom - 1, posX + stringSize.Width, e.Bounds.Bottom - 1)
            End Using
        End If
        End Using
    End Sub


    ''' <summary>
    ''' Session fields are filled here, before Load runs. MaximizedBounds is limited to the primary
    ''' screen's working area, so maximizing leaves the taskbar visible.
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        InitializeSharedData() ' Call the initialization method
        Me.Text = String.Empty
        Me.ControlBox = False
        Me.DoubleBuffered = True ' Reduce flicker when resizing



        ' Set the maximized size for the form
        Me.MaximizedBounds = Screen.PrimaryScreen.WorkingArea


    End Sub

    ''' <summary>
    ''' Order matters: the tabs depend on the shop type, and main_data sets the labels, settings and
    ''' visibility rules before the login form is hidden.
    ''' </summary>
    Private Sub parentForm1_Load(sender As Object, e As EventArgs) Handles Me.Load
        InitializeSharedData()
        SetTabControl()
        main_data()


        login.Hide()

        ' This check happens after main_data has run its button-visibility and permission steps.
        If dashboard_Btn.Enabled = True Then
            ShowDashboard()
        End If

    End Sub
    Public Sub ShowDashboard()
        DashBoard.ShowInParent(Me)
    End Sub

    Private Sub PictureBox1_Click_Dashboard(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ShowDashboard()
    End Sub



    ''' <summary>
    ''' Returning True marks the key as handled, so the focused control never receives it. If an
    ''' exception is caught, the function falls through and returns False, so the key is treated as
    ''' unhandled.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        Try
            Select Case keyData
                Case Keys.F1
                    ' F1 is checked through ClassPermission against lowercase "deny"; the other
                    ' keys check the strings stored on login.
                    If New ClassPermission().GetPermission("Sales Invoice") <> "deny" Then
                        Class_sharedData.ParentVoucher = "Sales Invoice"
                        Voucherform_open()
                    End If
                    Return True ' Indicate that the key press was processed


                Case Keys.F4
                    ' F4, F10 and F2 return True even when blocked, so the key is consumed anyway.
                    ' "Deny" and "Read" both block; F1 is blocked only by "deny".
                    If shop_type_str = "Travels" Then
                    Else
                        If login.purchase_invoice_f4 = "Deny" Or login.purchase_invoice_f4 = "Read" Then
                        Else
                            Class_sharedData.ParentVoucher = "Purchase Invoice"
                            Voucherform_open()
                        End If
                    End If

                    Return True ' Indicate that the key press was processed

                Case Keys.F10
                    If shop_type_str = "Travels" Then
                    Else
                        If login.stock_f10 = "Deny" Or login.stock_f10 = "Read" Then
                        Else
                            stockForm()
                        End If
                    End If
                    Return True ' Indicate that the key press was processed

                Case Keys.F2
                    If shop_type_str = "Travels" Then
                    Else
                        If login.product_master_f2 = "Deny" Or login.product_master_f2 = "Read" Then
                        Else
                            ' Opens Product_Master as a child window inside this form.
                            Product_Master.MdiParent = Me
                            Product_Master.Show()
                        End If
                    End If
                    Return True ' Indicate that the key press was processed

                Case Keys.Escape
                    Return True ' Indicate that the key press was processed
                Case Else

                    ' Call the base implementation if the key wasn't handled
                    Return MyBase.ProcessCmdKey(msg, keyData)

            End Select

        Catch ex As Exception

            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try

    End Function

    ''' <summary>
    ''' Any exception stops every remaining step, so a failed company query also skips the settings,
    ''' visibility and permission calls. shop_type_str, which ProcessCmdKey reads, is set here.
    ''' </summary>
    Private Sub main_data()


        Try

            ToolStripStatusLabel3.Text = Class_sharedData.Username
            username_label.Text = Class_sharedData.Username

            ToolStripStatusLabel5.Text = Class_sharedData.Language
            language = Class_sharedData.Language

            ' The shortcut text keeps its designer value when the shared value is empty.
            If Class_sharedData.shortcuts <> "" Then
                shotcuts_toolstrip.Text = Class_sharedData.shortcuts.ToUpper
            End If


            company_id = Class_sharedData.company_id
            user_id = Class_sharedData.UserId


            ' company details -----
            obj.gettable("SELECT  [company_name_EN],[company_name_AR]  ,[tax_no]  FROM [company_profile] where [id] =N'" & Replace(company_id, "'", "''") & "' ")
            If obj.dt.Rows.Count > 0 Then
                Dim tax_no As String
                If obj.dt.Rows(0).Item(2).ToString <> "" Then
                    tax_no = " | " & obj.dt.Rows(0).Item(2).ToString
                Else

                    tax_no = ""

                End If

                ' Any language value other than exactly "AR" uses the English name.
                If language = "AR" Then
                    CompanyDetails_label.Text = obj.dt.Rows(0).Item(1).ToString & tax_no
                Else
                    CompanyDetails_label.Text = obj.dt.Rows(0).Item(0).ToString & tax_no
                End If


            End If

            save_msg = Class_MessageHelper.SaveMessage
            del_msg = Class_MessageHelper.DeleteMessage
            shop_type_str = Class_sharedData.Shoptype
            server_name_tool_strip.Text = Class_sharedData.Servername
            vat_status_tool_strip.Text = Class_sharedData.Taxtype
            P_vat_status_str = Class_sharedData.Taxtype
            ClassLicenseManager.UpdateStatusStripExpiry(ToolStripStatusLabel7)
            SetupFinancialFlowPanel()

            clients_data_str = Class_sharedData.Clients_data
            P_stock_keeping_str = Class_sharedData.Stock_keeping
            ' Only the first settings row is used: column 0 is the alert flag, 1 the accounts
            ' type, 2 the keeping status.
            obj.gettable("SELECT [alert_appear], accounts_type, [accounts_keeping_status] FROM [settings] WHERE " & GetCompanyBranchFilter())
            If obj.dt.Rows.Count > 0 Then
                ' The expiry alert opens only when the value is exactly "Yes".
                If obj.dt.Rows(0).Item(0).ToString = "Yes" Then
                    expire_alert.MdiParent = Me
                    expire_alert.Show()
                Else
                End If

                accounts_type_str = obj.dt.Rows(0).Item(1).ToString
                accounts_keeping_status_str = obj.dt.Rows(0).Item(2).ToString

            End If

            ToolStripStatusLabel2.Text = "User :"
            ' Replaces the Username shown at the top of this method with login.U_name.
            ToolStripStatusLabel3.Text = login.U_name
            ToolStripStatusLabel4.Text = "             Language :"
            color_tool_strip.Text = "             Color :"
            ToolStripStatusLabel6.Text = "                                                                                                                                   Server Name : "

            culture_toolstrip.Text = System.Threading.Thread.CurrentThread.CurrentCulture.TwoLetterISOLanguageName
            ' Each control is cast to MdiClient. The cast fails and is ignored for other controls,
            ' so only the MDI client area, behind the child forms, gets the WhiteSmoke background.
            For Each ctl As Control In Me.Controls ' MdiClient is the child container inside MDI form
                Try
                    Dim client As MdiClient = DirectCast(ctl, MdiClient)
                    client.BackColor = Color.WhiteSmoke
                Catch ex As InvalidCastException
                    ' Ignore controls that are not MdiClient
                End Try
            Next

            ' Call the column_visibility method when the form loads
            columnVisibility.column_visibility()
            MainButtonVisibility.mainButton_visibility()
            LoadPermission()

            menu_visibility()


            ' updateBtn is shown only for the exact SuperUsername "superadmin".
            If Class_sharedData.SuperUsername = "superadmin" Then
                updateBtn.Visible = True
            Else
                updateBtn.Visible = False
            End If


        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try

    End Sub
    Private Sub menu_visibility()


    End Sub

    Private Sub LoadPermission()
        Dim permissionsMgr As New ClassPermission
        permissionsMgr.ApplyParentForm1Permissions(Me)
    End Sub



    ''' <summary>
    ''' ParentVoucher is set before either branch, so both the POS form and the voucher form open
    ''' with "Sales Invoice".
    ''' </summary>
    Private Sub saleButton_Click(sender As Object, e As EventArgs) Handles saleButton.Click
        Class_sharedData.ParentVoucher = "Sales Invoice"
        If Class_sharedData.Shoptype = "Vegitables" Then
            sales_POS_form_open()
        Else
            Voucherform_open()

        End If

    End Sub
End Class
