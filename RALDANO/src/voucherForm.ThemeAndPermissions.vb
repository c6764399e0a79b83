' Styles and arranges the voucher form and sets its buttons according to the user's permission for
' the current voucher type. theme_color picks five colours from Parent_Voucher and applies them to
' the caption, labels, action buttons and grid. addional_column places the entry date and time
' fields according to language. summaryflowTable can replace the built-in summary table with the
' panel borrowed from voucherSummaryPanelForm. LoadPermission reads a permission string through
' one of two helpers, chosen by database server, and stores it in userPermission and permission.
' Both theme_color and LoadPermission read Parent_Voucher, so it must be set before either runs.
Partial Public Class voucherForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passes Class_db_selection.DataSharing through unchanged, so the form itself keeps no copy of
    ''' it.
    ''' </summary>
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' An empty tableAlias is passed through as it is, and the filter text comes entirely from
    ''' Class_db_selection.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Matches Parent_Voucher against exact strings, and any value without its own branch, an empty
    ''' one included, gets the turquoise scheme in the Else branch.
    ''' </summary>
    Private Sub theme_color()

        ' Sales Invoice color scheme
        If Parent_Voucher = "Sales Invoice" Then

            ' Sales Invoice gets dark blue headers and buttons with white text over a light gray
            ' form.
            formbackcolor = Color.FromArgb(226, 232, 240) ' Light gray background
            backgrount_color = Color.FromArgb(30, 58, 138)
            font_color = Color.White
            grid_headercolor = Color.FromArgb(30, 58, 138)
            Grid_header_font_color = Color.White

            ' Credit note voucher

        ElseIf Parent_Voucher = "Credit Note" Then

            formbackcolor = Color.FromArgb(226, 232, 240) ' Light gray background
            backgrount_color = Color.FromArgb(0, 128, 128) 'Color.Teal
            font_color = Color.White
            grid_headercolor = Color.FromArgb(0, 128, 128) 'Color.Teal
            Grid_header_font_color = Color.White

        Else ' General color scheme for purchase, requisition, purchase_order and other vouchers

            ' Purchase, requisition, order and every other voucher type share this scheme, with
            ' black text on turquoise.
            formbackcolor = Color.AliceBlue
            backgrount_color = Color.MediumTurquoise
            font_color = Color.Black
            grid_headercolor = Color.MediumTurquoise
            Grid_header_font_color = Color.Black

        End If

        ' Form background color and grid-header color

        ' Form background color
        Me.BackColor = formbackcolor
        ' The caption, price-list switches, editing label, user label and hijri label all take the
        ' grid header colour, so they read as one band with the grid's column headers.
        VoucherCaptionLabel.BackColor = grid_headercolor
        VoucherCaptionLabel.ForeColor = Grid_header_font_color

        ' wholesale and retail Pricelist Switch checkbox
        retail_rad.BackColor = grid_headercolor
        wholesale_rad.BackColor = grid_headercolor
        inclusiveTaxPrice_checkbox.BackColor = grid_headercolor


        Editing_Label.BackColor = grid_headercolor
        'voucher enterd user
        userlabel.BackColor = grid_headercolor
        userlabel.ForeColor = Grid_header_font_color

        'hijiri label
        hijriDateLabel.BackColor = grid_headercolor
        hijriDateLabel.ForeColor = Grid_header_font_color

        '--------------------
        'button color
        net_amt_label.BackColor = backgrount_color
        ' These two labels take the button colour rather than the header colour, so they match the
        ' action buttons.
        Label36.BackColor = backgrount_color
        below_min_qty.BackColor = backgrount_color

        ' Every action button is given the same background here and the same font colour below, so
        ' all of them change together when the scheme changes.
        Search_btn.BackColor = backgrount_color

        history_btn.BackColor = backgrount_color
        exitbtn.BackColor = backgrount_color
        Clearbtn.BackColor = backgrount_color
        deletebtn.BackColor = backgrount_color
        holdbtn.BackColor = backgrount_color
        recallbtn.BackColor = backgrount_color
        savebtn.BackColor = backgrount_color

        'font color
        Search_btn.ForeColor = font_color

        history_btn.ForeColor = font_color
        exitbtn.ForeColor = font_color
        Clearbtn.ForeColor = font_color
        deletebtn.ForeColor = font_color
        holdbtn.ForeColor = font_color
        recallbtn.ForeColor = font_color
        savebtn.ForeColor = font_color

        ' dgw refers to the same grid object, so each setting below changes DataGridView1 itself.
        Dim dgw = DataGridView1

        dgw.BackgroundColor = Color.White

        dgw.BorderStyle = BorderStyle.None
        dgw.RowHeadersVisible = False
        dgw.GridColor = Color.LightGray
        ' Without this, Windows visual styles draw the column headers and the BackColor and
        ' ForeColor set on the next two lines would not show.
        dgw.EnableHeadersVisualStyles = False
        dgw.ColumnHeadersDefaultCellStyle.BackColor = grid_headercolor
        dgw.ColumnHeadersDefaultCellStyle.ForeColor = Grid_header_font_color
        dgw.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgw.ColumnHeadersHeight = 30
        dgw.RowTemplate.Height = 30
        ' The selection colours stay fixed whatever the scheme, so a selected row looks the same
        ' on every voucher type.
        dgw.DefaultCellStyle.SelectionBackColor = Color.FromArgb(204, 236, 230)
        dgw.DefaultCellStyle.SelectionForeColor = Color.Black
        dgw.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke

    End Sub

    ''' <summary>
    ''' For "AR" the time field goes on the left (x=6) and the date to its right (x=105), a
    ''' right-to-left order. Any other language puts the date at x=4 and the time at x=110. Only the
    ''' non-AR branch moves Label9, Label5, order_date_label and returnvoucher_label to the origin
    ''' and places order_no_txt at (3,18).
    ''' </summary>
    Private Sub addional_column()

        If language = "AR" Then

            Me.Label4.Location = New System.Drawing.Point(110, 2)
            Me.entrydate.Location = New System.Drawing.Point(105, 18)
            Me.entrydate.Width = 100

            Me.Label35.Location = New System.Drawing.Point(6, 2)
            Me.entryTime.Location = New System.Drawing.Point(6, 18)
            Me.entryTime.Width = 95

        Else

            Me.Label9.Location = New System.Drawing.Point(0, 0)
            Me.Label5.Location = New System.Drawing.Point(0, 0)
            Me.order_date_label.Location = New System.Drawing.Point(0, 0)
            Me.returnvoucher_label.Location = New System.Drawing.Point(0, 0)
            Me.order_no_txt.Location = New System.Drawing.Point(3, 18)

            Me.Label4.Location = New System.Drawing.Point(4, 2)
            Me.entrydate.Location = New System.Drawing.Point(4, 18)
            Me.entrydate.Width = 100

            Me.Label35.Location = New System.Drawing.Point(110, 2)
            Me.entryTime.Location = New System.Drawing.Point(110, 18)
            Me.entryTime.Width = 95
        End If

        ' Anchoring to Left and Top keeps these four controls at the positions set above when the
        ' form is resized.
        entrydate.Anchor = AnchorStyles.Left Or AnchorStyles.Top
        entryTime.Anchor = AnchorStyles.Left Or AnchorStyles.Top
        Label4.Anchor = AnchorStyles.Left Or AnchorStyles.Top
        Label35.Anchor = AnchorStyles.Left Or AnchorStyles.Top

    End Sub

    Private Sub summaryflowTable()

        ' Runs only when the setting is exactly "Yes"; otherwise the built-in summary table and
        ' netamtPanel stay as they are.
        If Class_column_visibility.AdditionalSummaryPanel = "Yes" Then

            Summary_TableLayoutPanel3.Visible = False

            ' Adding the panel to summary_panel takes it out of its previous parent container on
            ' voucherSummaryPanelForm, as WinForms allows a control only one parent.
            summary_panel.Controls.Add(voucherSummaryPanelForm.additional_summaryPanel)

            With voucherSummaryPanelForm.additional_summaryPanel.ColumnStyles

                ' Column 0 is fixed at 200 pixels and the percentage columns share the rest of the
                ' width: 50 and 40 on a POS computer, otherwise 60 and 30.
                .Item(0).SizeType = SizeType.Absolute ' proportianal Sizetyp
                .Item(0).Width = 200

                If computertype = "POS" Then

                    .Item(1).SizeType = SizeType.Percent ' proportianal Sizetyp
                    .Item(1).Width = 50                 '50 % 40% 10%

                    .Item(2).SizeType = SizeType.Percent ' proportianal Sizetyp
                    .Item(2).Width = 40

                    ' On POS the total is enlarged to 40 points, keeping its font family and
                    ' style, and the currency picture is hidden.
                    voucherSummaryPanelForm.total_label.Font = New Font(voucherSummaryPanelForm.total_label.Font.FontFamily, 40, voucherSummaryPanelForm.total_label.Font.Style)
                    voucherSummaryPanelForm.currencySymbol_pic.Visible = False

                Else

                    .Item(1).SizeType = SizeType.Percent ' proportianal Sizetyp
                    .Item(1).Width = 60              '60 % 30% 10%

                    .Item(2).SizeType = SizeType.Percent ' proportianal Sizetyp
                    .Item(2).Width = 30

                End If


                voucherSummaryPanelForm.additional_summaryPanel.Dock = DockStyle.Fill

            End With

            netamtPanel.Visible = False

        End If

    End Sub

#Region "Used to load availability of permission in the form"

    ''' <summary>
    ''' When the default and selected database servers match, ClassPermission is used; otherwise
    ''' ClassPermissionPostgresql is used. With "modify", delete and history are disabled in both
    ''' branches, but only the second branch also sets permission to "Full Permission".
    ''' </summary>
    Private Sub LoadPermission()
        Try
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                Dim permissionHelper As New ClassPermission()
                userPermission = permissionHelper.GetPermission(Parent_Voucher)

                ' Any string not listed here leaves the buttons and permission unchanged before
                ' the helper is applied.
                Select Case userPermission
                    Case "deny", "read"
                        DisableEditing()
                    Case "modify"
                        deletebtn.Enabled = False
                        history_btn.Enabled = False

                    Case "full permission"
                        permission = "Full Permission"

                End Select

                ' The helper is applied after the Select for every result, including deny and
                ' read, so it can change button states further.
                permissionHelper.ApplyVoucherFormPermissions(Me)
            Else

                Dim postgresqlPermissionHelper As New ClassPermissionPostgresql()
                userPermission = postgresqlPermissionHelper.GetPermission(Parent_Voucher)

                Select Case userPermission
                    Case "deny", "read"
                        DisableEditing()

                    Case "modify"
                        deletebtn.Enabled = False
                        history_btn.Enabled = False
                        permission = "Full Permission"

                    Case "full permission"
                        permission = "Full Permission"

                End Select

                postgresqlPermissionHelper.ApplyVoucherFormPermissions(Me)
            End If
        Catch ex As Exception
            ' Any exception from either lookup or either helper leaves the form in the same locked
            ' state as a deny or read user.
            DisableEditing()
        End Try
    End Sub
    ''' <summary>
    ''' The button states of a "deny" or "read" user, and of a permission lookup that failed:
    ''' nothing can be saved, deleted, held, recalled or edited, and earlier vouchers can't be
    ''' browsed.
    ''' </summary>
    Private Sub DisableEditing()
        savebtn.Enabled = False
        deletebtn.Enabled = False
        holdbtn.Enabled = False
        recallbtn.Enabled = False
        edit.Enabled = False
        backbtn.Enabled = False
        forwardbtn.Enabled = False
        history_btn.Enabled = False
    End Sub

#End Region

End Class
