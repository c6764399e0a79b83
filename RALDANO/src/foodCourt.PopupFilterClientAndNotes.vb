' Drives several parts of a point-of-sale form: a modal-style input filter, the kitchen-order
' print page, customer ledger creation and search, a floating notes panel, and the switch between
' walk-in and ledger clients. When added as an application message filter, the nested filter class
' swallows input aimed outside one target control and runs a callback on Escape. The notes panel
' is moved onto the form and centered. Its Ok button and text changes keep the Notes button colour
' matched to whether notes exist. Serve type and customer group are read from UI state: which mode
' button is red, and whether Parent_Voucher is in the shared creditor list.
Partial Public Class foodCourt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returning True from PreFilterMessage drops a message before dispatch, so controls outside
    ''' the target get no mouse or key input while it is registered.
    ''' </summary>
    Private Class VariantPopupModalFilter
        Implements IMessageFilter

        Private ReadOnly _target As Control
        Private ReadOnly _onEscape As Action

        Public Sub New(target As Control, onEscape As Action)
            _target = target
            _onEscape = onEscape
        End Sub

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            ' A missing or disposed target blocks nothing, so input flows normally.
            If _target Is Nothing OrElse _target.IsDisposed Then
                Return False
            End If

            Dim wm = m.Msg
            ' Mouse-button and wheel range plus the other listed pointer and click codes. These
            ' pass only when aimed at the target or a control inside it.
            If (wm >= &H201 AndAlso wm <= &H20A) OrElse (wm = &HA1 OrElse wm = &HA2 OrElse wm = &H246 OrElse wm = &H247) OrElse wm = &H240 Then
                If IsChildOfTarget(m.HWnd) Then
                    Return False
                End If

                Return True
            End If

            If wm = &H100 OrElse wm = &H101 OrElse wm = &H102 OrElse wm = &H104 Then
                ' Escape key-down runs the callback and is consumed even when it is aimed inside
                ' the target.
                If wm = &H100 AndAlso m.WParam.ToInt32() = Keys.Escape Then
                    If _onEscape IsNot Nothing Then
                        _onEscape()
                    End If
                    Return True
                End If

                ' Other key messages reach only the target's own controls.
                If IsChildOfTarget(m.HWnd) Then
                    Return False
                End If

                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Matches the target's own handle, or a managed control that the target contains or whose
        ''' parent chain reaches the target. Handles with no managed control return False.
        ''' </summary>
        Private Function IsChildOfTarget(hWnd As IntPtr) As Boolean
            If _target Is Nothing OrElse _target.IsDisposed OrElse hWnd = IntPtr.Zero Then
                Return False
            End If

            If hWnd = _target.Handle Then
                Return True
            End If

            Dim ctrl As Control = Control.FromHandle(hWnd)
            If ctrl IsNot Nothing Then
                If ctrl Is _target OrElse _target.Contains(ctrl) Then
                    Return True
                End If

                Dim parent = ctrl.Parent
                Do While parent IsNot Nothing
                    If parent Is _target Then
                        Return True
                    End If
                    parent = parent.Parent
                Loop
            End If

            Return False
        End Function
    End Class

    Private Sub Ksa_kitchen_sample_1_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles Ksa_kitchen_sample_1.PrintPage
        ' The first red button wins, checked in the order Delivery, Parcel, dine-in, online.
        ' Online uses paytype_str instead of button text, and mode stays empty if no button is
        ' red.
        Dim mode As String = ""
        If Delivery_btn.BackColor = Color.Red Then
            mode = Delivery_btn.Text
        ElseIf Parcel_btn.BackColor = Color.Red Then
            mode = Parcel_btn.Text
        ElseIf dine_in_btn.BackColor = Color.Red Then
            mode = dine_in_btn.Text
        ElseIf online_btn.BackColor = Color.Red Then
            mode = paytype_str
        End If

        Dim cls = New RALDANO.ClassPrintKOT()
        cls.VoucherNo = VoucherNo
        cls._PrintFrom = _PrintFrom
        cls.invoiceFormat = invoice_format2
        cls.serveType = mode
        cls.TableNo = table_no_lable.Text
        cls.tokenNo = token_no.Text
        ' PrintInvoice draws onto this page's graphics, using the values copied just above.
        cls.PrintInvoice(e)
    End Sub

    Private Sub new_customer_btn_Click(sender As Object, e As EventArgs) Handles new_customer_btn.Click
        accountLedgerForm.MdiParent = MainFormShared
        accountLedgerForm.Show()
        ' Vouchers in the creditor list open the ledger under the creditors group, and all others
        ' under debtors. When language is "AR" the Arabic label is set instead. The combo is then
        ' locked so the group cannot be changed.
        If Class_sharedData.parentVouchers_for_Sundry_Creditors.Contains(Parent_Voucher) Then
            If language = "AR" Then
                accountLedgerForm.parentGroupCombo.Text = "دائنين متنوعين"
            Else
                accountLedgerForm.parentGroupCombo.Text = "Sundry Creditors"
            End If
        Else
            If language = "AR" Then
                accountLedgerForm.parentGroupCombo.Text = "المدينون المتنوعون"
            Else
                accountLedgerForm.parentGroupCombo.Text = "Sundry Debtors"
            End If
        End If
        accountLedgerForm.parentGroupCombo.Enabled = False
    End Sub

    Private Sub clientSearchbtn_Click(sender As Object, e As EventArgs) Handles clientSearchbtn.Click
        Dim SenderType As String = "Foodcourt"

        Dim ParentGroup_String As String
        ' The group is sent as the English name only, whatever the language.
        If Class_sharedData.parentVouchers_for_Sundry_Creditors.Contains(Parent_Voucher) Then
            ParentGroup_String = "Sundry Creditors"
        Else
            ParentGroup_String = "Sundry Debtors"
        End If

        Using detailForm As New ClientDetailForm
            detailForm.ParentGroup_String = ParentGroup_String
            detailForm.to_form = SenderType
            detailForm.Owner = Me


            Dim ParentLeft As Integer = Screen.PrimaryScreen.WorkingArea.Left ' X position
            Dim ParentTop As Integer = Screen.PrimaryScreen.WorkingArea.Top ' Y position
            Dim ParentWidth As Integer = Screen.PrimaryScreen.WorkingArea.Width
            Dim ParentHeight As Integer = Screen.PrimaryScreen.WorkingArea.Height


            ' Fills the primary working area less margins. For example, a 1920x1040 area at 0,0
            ' gives x 5, y 0, width 1905 and height 790.
            detailForm.SetBounds(ParentLeft + 5, ParentTop, ParentWidth - 15, ParentHeight - 250)

            detailForm.ShowDialog()
        End Using

    End Sub

    Private Sub NotesBtn_Click(sender As Object, e As EventArgs) Handles NotesBtn.Click
        Try
            ' Moves the panel onto the form itself if it lives in another container, so it can
            ' float above every other control.
            If NotesPanel.Parent Is Nothing OrElse Not NotesPanel.Parent Is Me Then
                If NotesPanel.Parent IsNot Nothing Then
                    NotesPanel.Parent.Controls.Remove(NotesPanel)
                End If
                Me.Controls.Add(NotesPanel)
            End If

            NotesPanel.Size = New Size(250, 200)
            NotesPanel.BackColor = Color.WhiteSmoke
            NotesPanel.BorderStyle = BorderStyle.FixedSingle

            notes_richtext.Size = New Size(240, 125)
            NotesOkbtn.Location = New Point(10, 160)
            NotesOkbtn.Size = New Size(110, 30)
            Notescancelbtn.Location = New Point(130, 160)
            Notescancelbtn.Size = New Size(110, 30)


            NotesPanel.Visible = True
            NotesPanel.BringToFront()


            ' --- CENTER THE PANEL ---
            displayPanel = NotesPanel
            ' Use parent if available, otherwise use the form itself
            Dim container As Control = If(displayPanel.Parent, Me)
            If container IsNot Nothing Then
                ' Integer centering: with a 1000x700 client area and the 250x200 panel, Left is
                ' 375 and Top is 250.
                displayPanel.Left = (container.ClientSize.Width - displayPanel.Width) \ 2
                displayPanel.Top = (container.ClientSize.Height - displayPanel.Height) \ 2

            End If

            notes_richtext.Focus()
        Catch ex As Exception
            ' Any layout failure is shown to the user instead of propagating.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub NotesOkbtn_Click(sender As Object, e As EventArgs) Handles NotesOkbtn.Click
        NotesPanel.Visible = False
        ' Hiding alone would not refresh the colour, so it is recomputed here.
        UpdateNotesButtonColor()
    End Sub

    Private Sub UpdateNotesButtonColor()
        Try
            If NotesBtn IsNot Nothing Then
                ' Whitespace-only notes count as empty and keep the default colour.
                If Not String.IsNullOrWhiteSpace(notes_richtext.Text) Then
                    NotesBtn.BackColor = Color.Red
                    NotesBtn.ForeColor = Color.White
                Else
                    NotesBtn.BackColor = notesBtnDefaultBackColor
                    NotesBtn.ForeColor = Color.White
                End If
            End If
        Catch
        End Try
    End Sub

    Private Sub notes_richtext_TextChanged(sender As Object, e As EventArgs) Handles notes_richtext.TextChanged
        UpdateNotesButtonColor()
    End Sub

    ''' <summary>
    ''' Hides the panel but keeps the typed text, so notes survive a cancel.
    ''' </summary>
    Private Sub Notescancelbtn_Click(sender As Object, e As EventArgs) Handles Notescancelbtn.Click
        NotesPanel.Visible = False
    End Sub


    Private Sub walk_in_client_radio_button_CheckedChanged(sender As Object, e As EventArgs) Handles walk_in_client_radio_button.CheckedChanged
        ClientDetails.ReadOnly = False
        ClientDetails.Focus()
        ClientDetails.Text = ""
    End Sub

    Private Sub client_ledger_radio_button_CheckedChanged(sender As Object, e As EventArgs) Handles client_ledger_radio_button.CheckedChanged
        ' Ledger mode enables picking or creating a customer and makes the free-text details
        ' read-only. Leaving ledger mode reverses this.
        If client_ledger_radio_button.Checked Then
            client_combobox.Enabled = True
            ClientDetails.ReadOnly = True
            ClientDetails.Text = ""
            clientSearchbtn.Enabled = True
            new_customer_btn.Enabled = True
        Else
            client_combobox.Enabled = False
            ClientDetails.ReadOnly = False
            clientSearchbtn.Enabled = False
            new_customer_btn.Enabled = False
        End If
    End Sub

End Class
