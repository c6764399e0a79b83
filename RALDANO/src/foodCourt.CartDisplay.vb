' Renders the cart as a scrolling list of row panels and refreshes the totals labels, in Arabic
' right-to-left or left-to-right depending on `language`. `UpdateCartUI` keeps a header panel at
' index 0 of `CartFlowLayoutPanel` and one item panel per `CartList` entry after it. It reuses
' existing panels by position and only creates or disposes the difference. Each control's event
' handlers read row indices from `Tag` values that every refresh rewrites. `RestoreCartRowColor`
' resolves hover against the shared `selectedCartIdx`. `IncrementCartRow` changes the model and
' then calls `UpdateCartUI` to redraw.
Imports System.Linq
Imports Newtonsoft.Json
Imports MessagingToolkit.QRCode.Codec
Imports Barcode

Partial Public Class foodCourt
    Inherits System.Windows.Forms.Form

    '────────────────────────────────────────────────────────────────────────────
    '  Global Collections
    '────────────────────────────────────────────────────────────────────────────

    '────────────────────────────────────────────────────────────
    '  Build & Populate the Cart Panel (flat list - no grouping)
    '────────────────────────────────────────────────────────────
    Private Sub UpdateCartUI()
        ' Nothing can be drawn before the flow panel exists, so the method returns without
        ' touching the totals either.
        If CartFlowLayoutPanel Is Nothing Then Exit Sub

        ' Layout is suspended until every row has been added and positioned, and resumed after the
        ' loop, so the panel relays out once instead of after every change.
        CartFlowLayoutPanel.SuspendLayout()

        ' Use actual FlowLayoutPanel client width minus a small margin
        ' to avoid horizontal scrollbar — 4px is just enough breathing room
        Dim panelWidth As Integer = CartFlowLayoutPanel.ClientSize.Width - 4
        ' Before the flow panel has a usable client width (4 px or less), the outer `CartPanel`
        ' width minus 25 is used instead.
        If panelWidth <= 0 Then panelWidth = CartPanel.Width - 25

        ' ── COLUMN HEADERS ──────────────────────────────────────
        Dim isRTL As Boolean = (language = "AR")
        ' The header labels, every item row and the currency text below switch on this flag, so
        ' the whole list follows the current language.
        Dim headerPanel As Panel = Nothing

        ' The header is reused only if index 0 holds a `Panel` named "headerPanel". In any other
        ' case the list is cleared and rebuilt, which also makes every item panel below be created
        ' fresh.
        If CartFlowLayoutPanel.Controls.Count > 0 AndAlso
           TypeOf CartFlowLayoutPanel.Controls(0) Is Panel AndAlso
           CartFlowLayoutPanel.Controls(0).Name = "headerPanel" Then

            headerPanel = DirectCast(CartFlowLayoutPanel.Controls(0), Panel)
            headerPanel.Width = panelWidth

            ' Children are found by the `Name` values given when the header was built, so those
            ' names must stay in step with the creation branch.
            Dim lblDesc As Label = DirectCast(headerPanel.Controls("lblDescHeader"), Label)
            Dim lblQty As Label = DirectCast(headerPanel.Controls("lblQtyHeader"), Label)

            ' The texts are rewritten on every call, so switching the language takes effect
            ' without rebuilding the header.
            lblDesc.Text = If(isRTL, "المنتج", "Item")
            lblQty.Text = If(isRTL, "المجموع", "Total")

            ' Swap column positions based on RTL/LTR
            If isRTL Then
                ' Item (description) on RIGHT, Total on LEFT
                lblDesc.Location = New Point(headerPanel.Width - lblDesc.PreferredWidth - 36, 10)
                ' In RTL the total sits 36 px from the left, and the description is right-aligned
                ' 36 px from the right edge. For example, in a 376 px header a 40 px wide label
                ' lands at x 300.
                lblQty.Location = New Point(36, 10)
            Else
                ' Item (description) on LEFT, Total on RIGHT
                lblDesc.Location = New Point(36, 10)
                ' In LTR the total column starts 110 px from the right edge, for example at x 266
                ' in a 376 px header.
                lblQty.Location = New Point(headerPanel.Width - 110, 10)
            End If

        Else
            ' Clear everything and rebuild header at position 0
            If CartFlowLayoutPanel.Controls.Count > 0 Then
                ' Removing the stale controls here lets the new header be added at index 0, which
                ' every `+1` offset below assumes.
                CartFlowLayoutPanel.Controls.Clear()
            End If

            ' The first-time header is built with the same names and positions that the reuse
            ' branch above looks up and adjusts.
            headerPanel = New Panel()
            headerPanel.Name = "headerPanel"
            headerPanel.Width = panelWidth
            headerPanel.Height = 36
            headerPanel.BackColor = Color.FromArgb(248, 250, 252)

            Dim lblDesc As New Label()
            lblDesc.Name = "lblDescHeader"
            lblDesc.Text = If(isRTL, "المنتج", "Item")
            lblDesc.Font = New Font("Segoe UI", 9.5, FontStyle.Bold)
            lblDesc.ForeColor = Color.FromArgb(100, 116, 139)
            lblDesc.AutoSize = True

            Dim lblQty As New Label()
            lblQty.Name = "lblQtyHeader"
            lblQty.Text = If(isRTL, "المجموع", "Total")
            lblQty.Font = New Font("Segoe UI", 9.5, FontStyle.Bold)
            lblQty.ForeColor = Color.FromArgb(100, 116, 139)
            lblQty.AutoSize = True

            If isRTL Then
                ' `AutoSize` is on and the text is set first, so `PreferredWidth` already reflects
                ' the text when the RTL position is worked out.
                lblDesc.Location = New Point(headerPanel.Width - lblDesc.PreferredWidth - 36, 10)
                lblQty.Location = New Point(36, 10)
            Else
                lblDesc.Location = New Point(36, 10)
                lblQty.Location = New Point(headerPanel.Width - 110, 10)
            End If

            ' The divider is a 1 px label docked to the bottom, drawn as a thin rule under the
            ' headers.
            Dim hDiv As New Label()
            hDiv.Height = 1
            hDiv.Dock = DockStyle.Bottom
            hDiv.BackColor = Color.FromArgb(226, 232, 240)

            headerPanel.Controls.Add(lblDesc)
            headerPanel.Controls.Add(lblQty)
            headerPanel.Controls.Add(hDiv)
            ' Added to an empty collection, the header becomes index 0.
            CartFlowLayoutPanel.Controls.Add(headerPanel)
        End If

        ' ── REMOVE EXCESS CART ITEM PANELS ──────────────────────
        While CartFlowLayoutPanel.Controls.Count > CartList.Count + 1 ' +1 for header
            ' Surplus rows are removed from the end until only header plus one per cart entry
            ' remain. For example, 5 controls with 2 cart items drop to 3.
            Dim ctrl = CartFlowLayoutPanel.Controls(CartFlowLayoutPanel.Controls.Count - 1)
            CartFlowLayoutPanel.Controls.Remove(ctrl)
            ' The removed row is disposed so its window handles and child controls are released,
            ' not just detached.
            ctrl.Dispose()
        End While

        ' ── ADD / UPDATE CART ITEM PANELS ───────────────────────
        Dim currentIdx As Integer = 0
        For Each cartItemRow As CartItem In CartList
            ' `idx` is the row's position in `CartList`. It is written into `Tag` values so the
            ' handlers can find their row later.
            Dim idx As Integer = currentIdx
            Dim itemPanel As Panel = Nothing

            ' Reuse existing item panel at index + 1 (because index 0 is header)
            If CartFlowLayoutPanel.Controls.Count > currentIdx + 1 Then
                ' Reuse relies on every control after the header being an item panel built below,
                ' with the named children looked up after this branch.
                itemPanel = DirectCast(CartFlowLayoutPanel.Controls(currentIdx + 1), Panel)
            Else
                ' The panel's children and handlers are created only once. Later refreshes only
                ' retext and reposition them.
                itemPanel = New Panel()
                itemPanel.Name = "itemPanel"
                itemPanel.Height = 85
                itemPanel.Margin = New Padding(0)
                itemPanel.Padding = New Padding(0)

                AddHandler itemPanel.MouseEnter, Sub(sender, ev)
                                                     DirectCast(sender, Panel).BackColor = Color.FromArgb(248, 250, 252)
                                                 End Sub
                AddHandler itemPanel.MouseLeave, Sub(sender, ev)
                                                     Dim p As Panel = DirectCast(sender, Panel)
                                                     ' The index is read from `Tag` when the event fires,
                                                     ' not captured in the lambda, so a reused panel
                                                     ' always acts on whatever row it currently shows.
                                                     Dim rowIdx As Integer = CInt(p.Tag)
                                                     If rowIdx <> selectedCartIdx Then
                                                         p.BackColor = Color.White
                                                     Else
                                                         p.BackColor = Color.FromArgb(219, 234, 254)
                                                     End If
                                                 End Sub
                ' Clicking the row body only changes the shared selection. `UpdateSelectionUI` is
                ' then called to repaint.
                AddHandler itemPanel.Click, Sub(sender, ev)
                                                Dim p As Panel = DirectCast(sender, Panel)
                                                selectedCartIdx = CInt(p.Tag)
                                                UpdateSelectionUI()
                                            End Sub

                ' [DELETE BUTTON]
                Dim btnDelete As New Label()
                btnDelete.Name = "btnDelete"
                btnDelete.Text = "🗑"
                btnDelete.Font = New Font("Segoe UI", 11)
                btnDelete.ForeColor = Color.FromArgb(244, 63, 94)
                btnDelete.Cursor = Cursors.Hand
                btnDelete.Size = New Size(24, 24)
                btnDelete.TextAlign = ContentAlignment.MiddleCenter
                ' Hovering the bin also tints the parent row, so the row stays highlighted while
                ' the pointer is over a child control.
                AddHandler btnDelete.MouseEnter, Sub(sender, ev)
                                                     Dim b As Label = DirectCast(sender, Label)
                                                     b.ForeColor = Color.FromArgb(225, 29, 72)
                                                     b.Parent.BackColor = Color.FromArgb(248, 250, 252)
                                                 End Sub
                AddHandler btnDelete.MouseLeave, Sub(sender, ev)
                                                     Dim b As Label = DirectCast(sender, Label)
                                                     b.ForeColor = Color.FromArgb(244, 63, 94)
                                                     ' `RestoreCartRowColor` decides whether the row
                                                     ' drops back to white, selected blue, or keeps its
                                                     ' hover color.
                                                     RestoreCartRowColor(b.Parent)
                                                 End Sub
                AddHandler btnDelete.Click, Sub(sender, ev)
                                                Dim b As Label = DirectCast(sender, Label)
                                                ' The bin carries its own row index in `Tag`,
                                                ' refreshed on every update, and passes it to
                                                ' `DeleteCartRow`.
                                                Dim rowIdx As Integer = CInt(b.Tag)
                                                DeleteCartRow(rowIdx)
                                            End Sub

                ' [ITEM NAME]
                Dim lblName As New Label()
                lblName.Name = "lblName"
                lblName.Font = New Font("Segoe UI", 10, FontStyle.Bold)
                lblName.ForeColor = Color.FromArgb(15, 23, 42)
                lblName.Height = 20
                ' `AutoEllipsis` truncates long item names within the fixed width set during
                ' refresh, instead of overflowing into the bin button.
                lblName.AutoEllipsis = True
                AddHandler lblName.MouseEnter, Sub(sender, ev)
                                                   Dim l As Label = DirectCast(sender, Label)
                                                   l.Parent.BackColor = Color.FromArgb(248, 250, 252)
                                               End Sub
                AddHandler lblName.MouseLeave, Sub(sender, ev)
                                                   RestoreCartRowColor(DirectCast(sender, Label).Parent)
                                               End Sub
                AddHandler lblName.Click, Sub(sender, ev)
                                              Dim l As Label = DirectCast(sender, Label)
                                              ' The name label has no `Tag` of its own, so it
                                              ' takes the row index from its parent panel.
                                              selectedCartIdx = CInt(l.Parent.Tag)
                                              UpdateSelectionUI()
                                          End Sub

                ' [UNIT / MODIFIER TEXT]
                Dim lblUnit As New Label()
                lblUnit.Name = "lblUnit"
                lblUnit.Font = New Font("Segoe UI", 8.5, FontStyle.Regular)
                lblUnit.Height = 16
                lblUnit.AutoEllipsis = True
                AddHandler lblUnit.MouseEnter, Sub(sender, ev)
                                                   Dim l As Label = DirectCast(sender, Label)
                                                   Dim rowIdx As Integer = CInt(l.Tag)
                                                   Dim ci As CartItem = CartList(rowIdx)
                                                   ' The blue hover color is applied only for items
                                                   ' that have a modifier group, matching the hand
                                                   ' cursor set during refresh.
                                                   If ci.ModifierGroupId <> "" Then l.ForeColor = Color.FromArgb(37, 99, 235)
                                                   l.Parent.BackColor = Color.FromArgb(248, 250, 252)
                                               End Sub
                AddHandler lblUnit.MouseLeave, Sub(sender, ev)
                                                   Dim l As Label = DirectCast(sender, Label)
                                                   ' On leave, the color is restored by the same rule
                                                   ' as the refresh: blue for the "+ Add Modifiers"
                                                   ' prompt, grey for unit or modifier text.
                                                   If l.Text = "+ Add Modifiers" Then
                                                       l.ForeColor = Color.FromArgb(37, 99, 235)
                                                   Else
                                                       l.ForeColor = Color.FromArgb(100, 116, 139)
                                                   End If
                                                   RestoreCartRowColor(l.Parent)
                                               End Sub
                AddHandler lblUnit.Click, Sub(sender, ev)
                                              Dim l As Label = DirectCast(sender, Label)
                                              Dim rowIdx As Integer = CInt(l.Tag)
                                              Dim ci As CartItem = CartList(rowIdx)
                                              selectedCartIdx = rowIdx
                                              UpdateSelectionUI()
                                              ' The row is selected first. The modifier popup
                                              ' opens only for items with a modifier group, and it
                                              ' receives the row index so it can target this cart
                                              ' line.
                                              If ci.ModifierGroupId <> "" Then
                                                  ShowModifierPopup(ci.ItemName, ci.BaseUnitPrice, ci.ItemId,
                                                                    ci.TaxPercentage, ci.UnitName,
                                                                    ci.ModifierGroupId, rowIdx)
                                              End If
                                          End Sub

                ' [QTY MATH STRING (e.g. 1 x SR 5.00)]
                Dim lblMath As New Label()
                lblMath.Name = "lblMath"
                lblMath.Font = New Font("Segoe UI", 9)
                lblMath.ForeColor = Color.FromArgb(71, 85, 105)
                ' `AutoSize` gives the label a `PreferredWidth`, which the RTL layout uses to
                ' right-align it.
                lblMath.AutoSize = True
                AddHandler lblMath.MouseEnter, Sub(sender, ev)
                                                   Dim l As Label = DirectCast(sender, Label)
                                                   l.Parent.BackColor = Color.FromArgb(248, 250, 252)
                                               End Sub
                AddHandler lblMath.MouseLeave, Sub(sender, ev)
                                                   RestoreCartRowColor(DirectCast(sender, Label).Parent)
                                               End Sub
                AddHandler lblMath.Click, Sub(sender, ev)
                                              Dim l As Label = DirectCast(sender, Label)
                                              selectedCartIdx = CInt(l.Parent.Tag)
                                              UpdateSelectionUI()
                                          End Sub

                ' [SUBTOTAL]
                Dim lblSubtotal As New Label()
                lblSubtotal.Name = "lblSubtotal"
                lblSubtotal.Font = New Font("Segoe UI", 10.5, FontStyle.Bold)
                lblSubtotal.ForeColor = Color.FromArgb(15, 23, 42)
                ' The fixed 100 px width lets the right-aligned subtotal end just before the
                ' quantity pill in LTR.
                lblSubtotal.Width = 100
                lblSubtotal.Height = 26
                AddHandler lblSubtotal.MouseEnter, Sub(sender, ev)
                                                       Dim l As Label = DirectCast(sender, Label)
                                                       l.Parent.BackColor = Color.FromArgb(248, 250, 252)
                                                   End Sub
                AddHandler lblSubtotal.MouseLeave, Sub(sender, ev)
                                                       RestoreCartRowColor(DirectCast(sender, Label).Parent)
                                                   End Sub
                AddHandler lblSubtotal.Click, Sub(sender, ev)
                                                  Dim l As Label = DirectCast(sender, Label)
                                                  selectedCartIdx = CInt(l.Parent.Tag)
                                                  UpdateSelectionUI()
                                              End Sub

                ' [PILL QTY CONTROLS]
                Dim qtyPanel As New Panel()
                qtyPanel.Name = "qtyPanel"
                ' The pill is 85 px wide: two 24 px buttons docked to its sides and the quantity
                ' label filling the middle.
                qtyPanel.Width = 85
                qtyPanel.Height = 26
                qtyPanel.BackColor = Color.FromArgb(241, 245, 249)
                AddHandler qtyPanel.Click, Sub(sender, ev)
                                               Dim p As Panel = DirectCast(sender, Panel)
                                               selectedCartIdx = CInt(p.Parent.Tag)
                                               UpdateSelectionUI()
                                           End Sub

                Dim btnPlus As New Label()
                btnPlus.Name = "btnPlus"
                btnPlus.Text = "+"
                btnPlus.Font = New Font("Segoe UI", 10, FontStyle.Bold)
                btnPlus.ForeColor = Color.FromArgb(71, 85, 105)
                btnPlus.TextAlign = ContentAlignment.MiddleCenter
                btnPlus.Width = 24
                btnPlus.Cursor = Cursors.Hand
                AddHandler btnPlus.MouseEnter, Sub(sender, ev)
                                                   Dim b As Label = DirectCast(sender, Label)
                                                   b.BackColor = Color.FromArgb(226, 232, 240)
                                                   ' The buttons sit inside `qtyPanel`, which sits
                                                   ' inside the row, so the row is two parents up.
                                                   b.Parent.Parent.BackColor = Color.FromArgb(248, 250, 252)
                                               End Sub
                AddHandler btnPlus.MouseLeave, Sub(sender, ev)
                                                   Dim b As Label = DirectCast(sender, Label)
                                                   b.BackColor = Color.Transparent
                                                   RestoreCartRowColor(b.Parent.Parent)
                                               End Sub
                AddHandler btnPlus.Click, Sub(sender, ev)
                                              Dim b As Label = DirectCast(sender, Label)
                                              Dim rowIdx As Integer = CInt(b.Tag)
                                              ' The plus button reads its own `Tag` and hands the
                                              ' index to `IncrementCartRow`, which updates the
                                              ' model and redraws.
                                              IncrementCartRow(rowIdx)
                                          End Sub

                Dim btnMinus As New Label()
                btnMinus.Name = "btnMinus"
                btnMinus.Text = "–"
                btnMinus.Font = New Font("Segoe UI", 10, FontStyle.Bold)
                btnMinus.ForeColor = Color.FromArgb(71, 85, 105)
                btnMinus.TextAlign = ContentAlignment.MiddleCenter
                btnMinus.Width = 24
                btnMinus.Cursor = Cursors.Hand
                AddHandler btnMinus.MouseEnter, Sub(sender, ev)
                                                    Dim b As Label = DirectCast(sender, Label)
                                                    b.BackColor = Color.FromArgb(226, 232, 240)
                                                    b.Parent.Parent.BackColor = Color.FromArgb(248, 250, 252)
                                                End Sub
                AddHandler btnMinus.MouseLeave, Sub(sender, ev)
                                                    Dim b As Label = DirectCast(sender, Label)
                                                    b.BackColor = Color.Transparent
                                                    RestoreCartRowColor(b.Parent.Parent)
                                                End Sub
                AddHandler btnMinus.Click, Sub(sender, ev)
                                               Dim b As Label = DirectCast(sender, Label)
                                               Dim rowIdx As Integer = CInt(b.Tag)
                                               ' The minus button passes its own `Tag` index to
                                               ' `DecrementCartRow`.
                                               DecrementCartRow(rowIdx)
                                           End Sub

                Dim lblQty As New Label()
                lblQty.Name = "lblQty"
                lblQty.Font = New Font("Segoe UI", 9.5, FontStyle.Bold)
                lblQty.ForeColor = Color.FromArgb(15, 23, 42)
                lblQty.TextAlign = ContentAlignment.MiddleCenter
                lblQty.Dock = DockStyle.Fill
                AddHandler lblQty.MouseEnter, Sub(sender, ev)
                                                  Dim l As Label = DirectCast(sender, Label)
                                                  l.Parent.Parent.BackColor = Color.FromArgb(248, 250, 252)
                                              End Sub
                AddHandler lblQty.MouseLeave, Sub(sender, ev)
                                                  RestoreCartRowColor(DirectCast(sender, Label).Parent.Parent)
                                              End Sub
                AddHandler lblQty.Click, Sub(sender, ev)
                                             Dim l As Label = DirectCast(sender, Label)
                                             ' The quantity label is inside the pill, so the row
                                             ' index comes from the grandparent's `Tag`.
                                             selectedCartIdx = CInt(l.Parent.Parent.Tag)
                                             UpdateSelectionUI()
                                         End Sub

                ' `lblQty` is added first, so it is frontmost and docks last. It fills what the
                ' two 24 px buttons leave: 85 − 48 = 37 px.
                qtyPanel.Controls.Add(lblQty)
                qtyPanel.Controls.Add(btnPlus)
                qtyPanel.Controls.Add(btnMinus)

                Dim itemDivider As New Label()
                itemDivider.Name = "divider"
                itemDivider.Height = 1
                itemDivider.Dock = DockStyle.Bottom
                itemDivider.BackColor = Color.FromArgb(241, 245, 249)

                itemPanel.Controls.Add(lblName)
                itemPanel.Controls.Add(lblUnit)
                itemPanel.Controls.Add(lblMath)
                itemPanel.Controls.Add(lblSubtotal)
                itemPanel.Controls.Add(qtyPanel)
                itemPanel.Controls.Add(btnDelete)
                ' The 1 px divider docks to the bottom of each 85 px row, separating consecutive
                ' items.
                itemPanel.Controls.Add(itemDivider)

                CartFlowLayoutPanel.Controls.Add(itemPanel)
            End If

            ' Width, color and `Tag` are reapplied on every pass, because a reused panel may now
            ' display a different cart line.
            itemPanel.Width = panelWidth
            ' Selected rows get the light blue fill. This is the same color `RestoreCartRowColor`
            ' and the `MouseLeave` handlers restore.
            itemPanel.BackColor = If(idx = selectedCartIdx, Color.FromArgb(219, 234, 254), Color.White)
            ' After a deletion, indices shift. For example, the panel that showed row 3 now shows
            ' row 2, so its `Tag` must be rewritten here.
            itemPanel.Tag = idx

            Dim btnDeleteRef = DirectCast(itemPanel.Controls("btnDelete"), Label)
            Dim lblNameRef = DirectCast(itemPanel.Controls("lblName"), Label)
            Dim lblUnitRef = DirectCast(itemPanel.Controls("lblUnit"), Label)
            Dim lblMathRef = DirectCast(itemPanel.Controls("lblMath"), Label)
            Dim lblSubtotalRef = DirectCast(itemPanel.Controls("lblSubtotal"), Label)

            Dim qtyPanelRef = DirectCast(itemPanel.Controls("qtyPanel"), Panel)
            Dim lblQtyRef = DirectCast(qtyPanelRef.Controls("lblQty"), Label)
            Dim btnPlusRef = DirectCast(qtyPanelRef.Controls("btnPlus"), Label)
            Dim btnMinusRef = DirectCast(qtyPanelRef.Controls("btnMinus"), Label)

            ' Only these four controls hold the index directly. The others read it from the row or
            ' pill parent.
            btnDeleteRef.Tag = idx
            lblUnitRef.Tag = idx
            btnPlusRef.Tag = idx
            btnMinusRef.Tag = idx

            If isRTL Then
                btnDeleteRef.Location = New Point(8, 8)
            Else
                ' In LTR the bin sits 32 px from the right edge, for example at x 344 in a 376 px
                ' row.
                btnDeleteRef.Location = New Point(itemPanel.Width - 32, 8)
            End If

            lblNameRef.Text = cartItemRow.ItemName
            If isRTL Then
                lblNameRef.Location = New Point(36, 10)
                ' Subtracting 44 leaves room for the 24 px bin plus the side insets in both
                ' directions.
                lblNameRef.Width = itemPanel.Width - 44
                lblNameRef.RightToLeft = RightToLeft.Yes
            Else
                lblNameRef.Location = New Point(8, 10)
                lblNameRef.Width = itemPanel.Width - 44
                lblNameRef.RightToLeft = RightToLeft.No
            End If

            ' The unit name is shown in parentheses, or omitted when empty.
            Dim unitTxt As String = If(cartItemRow.UnitName <> "", "(" & cartItemRow.UnitName & ")", "")
            Dim modTxt As String = ""
            If Not cartItemRow.Modifiers Is Nothing AndAlso cartItemRow.Modifiers.Count > 0 Then
                ' Modifier names are joined with commas. For example, unit "Large" with modifiers
                ' "Cheese" and "Onion" gives "(Large) (Cheese, Onion)".
                modTxt = "(" & String.Join(", ", cartItemRow.Modifiers.Select(Function(m) m.ModifierName)) & ")"
            End If
            Dim unitModifierTxt As String = unitTxt
            If modTxt <> "" Then
                If unitModifierTxt <> "" Then
                    unitModifierTxt &= " " & modTxt
                Else
                    unitModifierTxt = modTxt
                End If
            End If
            ' When there is neither unit nor modifier text but the item accepts modifiers, the
            ' line becomes a clickable prompt instead.
            If unitModifierTxt = "" AndAlso cartItemRow.ModifierGroupId <> "" Then
                unitModifierTxt = "+ Add Modifiers"
            End If

            lblUnitRef.Text = unitModifierTxt
            If unitModifierTxt = "+ Add Modifiers" Then
                lblUnitRef.ForeColor = Color.FromArgb(37, 99, 235)
            Else
                lblUnitRef.ForeColor = Color.FromArgb(100, 116, 139)
            End If
            ' With no unit, no modifiers and no modifier group, the line is hidden and the row
            ' shows only name, math and controls.
            lblUnitRef.Visible = (unitModifierTxt <> "")
            If cartItemRow.ModifierGroupId <> "" Then
                lblUnitRef.Cursor = Cursors.Hand
            Else
                lblUnitRef.Cursor = Cursors.Default
            End If
            If isRTL Then
                lblUnitRef.Location = New Point(36, 32)
                lblUnitRef.Width = itemPanel.Width - 44
                lblUnitRef.RightToLeft = RightToLeft.Yes
            Else
                lblUnitRef.Location = New Point(8, 32)
                ' In LTR the unit line may run almost the full width. In RTL it keeps the 44 px
                ' reserve used by the name.
                lblUnitRef.Width = itemPanel.Width - 16
                lblUnitRef.RightToLeft = RightToLeft.No
            End If

            Dim curSym As String = If(isRTL, "ريال", "SR")
            Dim unitPriceStr As String = cartItemRow.UnitPrice.ToString("0.00")

            If isRTL Then
                ' The Arabic layout puts the currency after the price. Quantity uses "0.##", so 2
                ' shows as "2" and 1.5 as "1.5". LTR gives "2 × SR 5.00".
                lblMathRef.Text = cartItemRow.Quantity.ToString("0.##") & " × " & unitPriceStr & " " & curSym
                lblMathRef.RightToLeft = RightToLeft.Yes
                ' The text is set before reading `PreferredWidth`, so the line is right-aligned
                ' with an 8 px margin.
                lblMathRef.Location = New Point(itemPanel.Width - lblMathRef.PreferredWidth - 8, 54)
            Else
                lblMathRef.Text = cartItemRow.Quantity.ToString("0.##") & " × " & curSym & " " & unitPriceStr
                lblMathRef.RightToLeft = RightToLeft.No
                lblMathRef.Location = New Point(8, 54)
            End If

            If isRTL Then
                lblSubtotalRef.Text = cartItemRow.Subtotal.ToString("0.00") & " " & curSym
                lblSubtotalRef.Location = New Point(100, 48)
                lblSubtotalRef.TextAlign = ContentAlignment.MiddleLeft
            Else
                lblSubtotalRef.Text = curSym & " " & cartItemRow.Subtotal.ToString("0.00")
                ' In LTR the subtotal starts 205 px from the right. In a 376 px row it spans
                ' 171–271, ending 10 px before the pill at 281.
                lblSubtotalRef.Location = New Point(itemPanel.Width - 205, 48)
                lblSubtotalRef.TextAlign = ContentAlignment.MiddleRight
            End If

            If isRTL Then
                ' RTL mirrors the pill to the left edge and swaps the buttons, so plus is on the
                ' left and minus on the right.
                qtyPanelRef.Location = New Point(8, 48)
                btnPlusRef.Dock = DockStyle.Left
                btnMinusRef.Dock = DockStyle.Right
            Else
                ' In LTR the pill starts 95 px from the right, for example at 281–366 in a 376 px
                ' row.
                qtyPanelRef.Location = New Point(itemPanel.Width - 95, 48)
                btnPlusRef.Dock = DockStyle.Right
                btnMinusRef.Dock = DockStyle.Left
            End If
            ' The pill shows the same "0.##" quantity as the math line.
            lblQtyRef.Text = cartItemRow.Quantity.ToString("0.##")

            ' The counter advances in step with `CartList`, keeping the panel index at `currentIdx
            ' + 1`.
            currentIdx += 1
        Next

        ' All rows are placed, so one layout pass now arranges the whole list.
        CartFlowLayoutPanel.ResumeLayout()

        ' ── TOTALS ────────────────────────────────────────────────
        Dim totalSum As Decimal = CartList.Sum(Function(x) x.Subtotal)
        ' Prices are treated as tax-inclusive. Each row's tax is `Subtotal × rate / (100 + rate)`,
        ' rounded to 2 decimals before summing. For example, 115.00 at 15 gives 15.00.
        Dim vatSum As Decimal = CDec(CartList.Sum(Function(x) Val(Format((x.Subtotal * x.TaxPercentage) / (100 + x.TaxPercentage), "0.00"))))
        ' The pre-tax amount is the inclusive total minus the extracted tax. In the example above,
        ' 115.00 − 15.00 = 100.00.
        Dim grossSum As Decimal = totalSum - vatSum

        ' The whole pre-tax amount is recorded as taxable and the non-taxable share as zero.
        taxable_total_str = grossSum
        nontaxable_total_str = 0

        ' Any exception while writing these labels is swallowed, and the labels after the failing
        ' one keep their old text.
        Try
            gross_amt.Text = Format(grossSum, "0.00")
            ' Only `SubTotal_txt` is checked for `Nothing`. The other labels are used directly.
            If SubTotal_txt IsNot Nothing Then SubTotal_txt.Text = Format(grossSum, "0.00")
            vattext.Text = Format(vatSum, "0.00")
            net_amt_label.Text = Format(totalSum, "0.00")
        Catch
        End Try

        ' The item count is the number of cart lines, while the quantity label sums quantities,
        ' for example 2 lines of 3 and 1.5 gives "4.5".
        total_item.Text = CartList.Count.ToString()
        tot_qty_lbl.Text = CartList.Sum(Function(x) x.Quantity).ToString("0.##")
    End Sub

    ''' <summary>
    ''' Chooses a row's background when the pointer leaves the row or one of its children, using the
    ''' shared selection index.
    ''' </summary>
    Private Sub RestoreCartRowColor(ByVal row As Control)
        ' Without a row or a `Tag` there is no index to compare, so the color is left unchanged.
        If row Is Nothing OrElse row.Tag Is Nothing Then Exit Sub
        ' The pointer is still over the row, so the hover color stays.
        If row.ClientRectangle.Contains(row.PointToClient(Control.MousePosition)) Then Exit Sub
        ' A row other than the selected one returns to white. The selected row returns to light
        ' blue.
        If CInt(row.Tag) <> selectedCartIdx Then
            row.BackColor = Color.White
        Else
            row.BackColor = Color.FromArgb(219, 234, 254)
        End If
    End Sub

    ''' <summary>
    ''' Adds one to a cart line's quantity, recomputes its subtotal, optionally notifies the display
    ''' board, and redraws the cart.
    ''' </summary>
    Private Sub IncrementCartRow(ByVal rowIdx As Integer)
        Try
            ' Indices outside `CartList` are ignored, so a stale `Tag` cannot raise here.
            If rowIdx < 0 OrElse rowIdx >= CartList.Count Then Exit Sub
            Dim itm = CartList(rowIdx)
            itm.Quantity += 1D
            ' The subtotal is recomputed from the unit price and rounded to 2 decimals. For
            ' example, 5.00 × 3 = 15.00.
            itm.Subtotal = CDec(Format(itm.UnitPrice * itm.Quantity, "0.00"))

            ' The display board is sent an update only when its status is "Enable".
            ' `button_clicked_str` is set first.
            If display_board_status_str = "Enable" Then
                button_clicked_str = "New Item"
                sent_data_to_display_board()
            End If

            ' The full redraw picks up the new quantity, subtotal and totals. Any exception in
            ' this method is swallowed by the empty `Catch`.
            UpdateCartUI()
        Catch ex As Exception
        End Try
    End Sub

End Class
