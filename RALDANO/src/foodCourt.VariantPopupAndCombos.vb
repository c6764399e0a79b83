' Routes clicks on menu tiles to the cart. A tag starting with "PARENT:" opens a popup listing
' that item's variations, and any other tag goes straight to insert_grig. insert_grig looks up one
' menu row and then does one of two things: it hands the row to the modifier popup, or it adds the
' row to the shared CartList (merging with an existing line), refreshes the cart UI and optionally
' notifies the display board. The open popup, its shadow overlay and its message filter live in
' three form fields that CloseVariantPopup tears down. ShowVariantPopup, HandleItemClick and the
' popup's Add button each call CloseVariantPopup before going on. A separate drinks panel builds
' one tile per drinks row, and every drink click stores the drink name before calling
' drink_insert_grig.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Imports Newtonsoft.Json
Imports System.Drawing.Imaging
Imports System.Security.Cryptography
Imports System.Management
Imports System.Data.OleDb
Imports Guna.UI.WinForms
Imports MessagingToolkit.QRCode.Codec
Imports System.Drawing.Drawing2D

Partial Public Class foodCourt
    Inherits System.Windows.Forms.Form


    ' Track the currently open variation popup so toggles don't stack
    ' Second panel — solid shadow drawn behind the popup

    ''' <summary>
    ''' Shared by all instances of the form; insert_grig searches and adds to it.
    ''' </summary>
    Public Shared CartList As New List(Of CartItem)

    ' Closes any open variation popup, overlay, and filter
    Private Sub CloseVariantPopup()
        ' Teardown runs filter, then popup, then overlay, and resets each field to Nothing. A
        ' repeated call therefore does nothing, which matters because the close button, Cancel,
        ' Add, HandleItemClick, ShowVariantPopup and the filter callback can all reach it.
        Try
            If currentVariantFilter IsNot Nothing Then
                Application.RemoveMessageFilter(currentVariantFilter)
                currentVariantFilter = Nothing
            End If
            If currentVariantPopup IsNot Nothing Then
                ' A popup with no parent is removed from both itemPanel and the form. In WinForms,
                ' Controls.Remove on a control that is not in the collection simply does nothing.
                If currentVariantPopup.Parent IsNot Nothing Then
                    currentVariantPopup.Parent.Controls.Remove(currentVariantPopup)
                Else
                    itemPanel.Controls.Remove(currentVariantPopup)
                    Me.Controls.Remove(currentVariantPopup)
                End If
                ' Disposing the panel also disposes its child controls (title, buttons, grid and
                ' cards), so their handlers and the captured selection state go with it.
                currentVariantPopup.Dispose()
                currentVariantPopup = Nothing
            End If
            If currentVariantOverlay IsNot Nothing Then
                If currentVariantOverlay.Parent IsNot Nothing Then
                    currentVariantOverlay.Parent.Controls.Remove(currentVariantOverlay)
                Else
                    itemPanel.Controls.Remove(currentVariantOverlay)
                    Me.Controls.Remove(currentVariantOverlay)
                End If
                currentVariantOverlay.Dispose()
                currentVariantOverlay = Nothing
            End If
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Null or empty tags are ignored. For "PARENT:15", Substring(7) skips the seven characters of
    ''' "PARENT:" and passes "15" as the parent id. Any other tag is treated as an item_menu itemId
    ''' and inserted directly.
    ''' </summary>
    Private Sub HandleItemClick(tagVal As String)
        If String.IsNullOrEmpty(tagVal) Then Return
        If tagVal.StartsWith("PARENT:") Then
            Dim parentId As String = tagVal.Substring(7)
            ShowVariantPopup(parentId)
        Else
            CloseVariantPopup()
            insert_grig(tagVal)
        End If
    End Sub

    ' Show variation chooser popup when an item with variations is clicked
    Private Sub ShowVariantPopup(parentId As String)
        ' The popup is built only when the parent has real choices. With zero rows nothing
        ' happens, and a lone row whose variation is blank or "0" is added straight to the cart.
        Try
            CloseVariantPopup()
            Dim db As New Class1

            ' The tax-inclusive price is computed in SQL as effective price × (1 + tax/100) and
            ' formatted with N2. For example, 10 at 15% gives "11.50", and larger values can carry
            ' a thousands separator such as "1,150.00". Quotes in parentId are doubled. Rows are
            ' sorted by itemId, so card order and the default selection follow itemId.
            Dim effectivePrice = GetEffectivePriceSqlExpr()
            Dim qVariants As String = "SELECT M.itemId, M.variation, M.unit, " &
                                      $"FORMAT({effectivePrice} * (1 + C.tax_percentage / 100.0), 'N2') AS [price_Withtax], " &
                                      "A.item_name_EN, A.item_name_ar " &
                                      "FROM [item_menu] M " &
                                      "INNER JOIN [item_master] A ON M.parrent_item = A.Id " &
                                      "INNER JOIN Item_group_master B ON A.[group_id] = B.[id] " &
                                      "INNER JOIN tax_master C ON B.vat_cgst_tax_id = C.id " &
                                      $"WHERE M.parrent_item = '{Replace(parentId, "'", "''")}' " &
                                      "AND (M.stock_status = '1' OR M.stock_status IS NULL) " &
                                      "AND (A.status = '1' OR A.status IS NULL) " &
                                      $"AND {GetCompanyBranchFilter("A")} " &
                                      $"AND {GetCompanyBranchFilter("M")} " &
                                      "ORDER BY M.itemId ASC"
            ' gettable fills db.dt, which every step below reads from.
            db.gettable(qVariants)

            If db.dt.Rows.Count = 0 Then Return

            If db.dt.Rows.Count = 1 Then

                Dim varStr As String = db.dt.Rows(0)("variation").ToString().Trim()
                If String.IsNullOrEmpty(varStr) OrElse varStr = "0" Then
                    insert_grig(db.dt.Rows(0)("itemId").ToString())
                    Return
                End If
            End If


            ' Grid: up to 4 variations in one row without scrolling; more wrap three per row.
            Dim variantCount = db.dt.Rows.Count
            ' For example, 3 variations give 3·140 + 2·12 = 444, so gridW is 460, the popup width
            ' is max(508, 420) = 508 and gridH is 86. With 6 variations there are 2 rows, so gridH
            ' = 2·88 + 10 = 186. With 10 variations there are 4 rows, giving 362, which is capped
            ' at 280 so the grid scrolls.
            Dim cardW As Integer = 140
            Dim cardH As Integer = 76
            Dim cardGap As Integer = 12
            Dim gridW As Integer
            Dim gridH As Integer
            Dim popupW2 As Integer
            If variantCount <= 4 Then
                Dim totalCardsW = variantCount * cardW + (variantCount - 1) * cardGap
                gridW = totalCardsW + 16
                ' minimum popup width so footer buttons always fit
                popupW2 = Math.Max(gridW + 48, 420)
                gridH = cardH + 10
            Else
                Dim totalCardsW = 3 * cardW + 2 * cardGap
                gridW = totalCardsW + 16
                popupW2 = gridW + 48
                Dim rowsCount = CInt(Math.Ceiling(variantCount / 3.0))
                gridH = Math.Min(rowsCount * (cardH + cardGap) + 10, 280)
            End If

            ' Popup height is the 56-pixel header plus the grid plus a 60-pixel footer, so an
            ' 86-pixel grid gives 202. When itemPanel is larger than 100 pixels, width and height
            ' are clamped to the panel size minus 16, with floors of 320 and 200. For example, a
            ' 400-wide panel shrinks a 508 popup to 384. The popup is then centred, never closer
            ' than 8 pixels to the panel edge.
            Dim popupH As Integer = 56 + gridH + 60
            If itemPanel.ClientSize.Width > 100 Then popupW2 = Math.Min(popupW2, Math.Max(itemPanel.ClientSize.Width - 16, 320))
            If itemPanel.ClientSize.Height > 100 Then popupH = Math.Min(popupH, Math.Max(itemPanel.ClientSize.Height - 16, 200))
            Dim popupLeft As Integer = Math.Max((itemPanel.ClientSize.Width - popupW2) \ 2, 8)
            Dim popupTop As Integer = Math.Max((itemPanel.ClientSize.Height - popupH) \ 2, 8)

            ' ── Overlay with shadow offset (3px right and 3px bottom) ──
            Dim overlay As New Panel()
            ' The overlay is a separate sibling panel placed behind the popup. Its right edge
            ' lands 9 pixels past the popup's right edge (3 offset + 6 extra) and its bottom 7
            ' pixels below (3 + 4).
            overlay.Width = popupW2 + 6   ' overlay is 6px wider
            overlay.Height = popupH + 4   ' overlay is 4px taller
            overlay.BackColor = Color.FromArgb(180, 190, 205)  ' solid soft blue-grey shadow
            overlay.Location = New Point(popupLeft + 3, popupTop + 3)   ' offset 3px so the shadow shows
            ' The overlay is added before the popup, and the popup's later BringToFront puts the
            ' popup above it.
            itemPanel.Controls.Add(overlay)
            overlay.BringToFront()
            currentVariantOverlay = overlay

            Dim popup As New Panel()
            popup.Width = popupW2
            popup.Height = popupH
            popup.BackColor = Color.White
            popup.Location = New Point(popupLeft, popupTop)   ' inner panel sits top-left; shadow peeks right/bottom
            popup.BorderStyle = BorderStyle.None
            itemPanel.Controls.Add(popup)
            popup.BringToFront()

            ' These fields are stored so that CloseVariantPopup, called from any handler, can find
            ' and remove the popup.
            currentVariantPopup = popup

            ' The filter receives the popup and the CloseVariantPopup callback.
            ' Application.AddMessageFilter registers it for messages across the whole application,
            ' and CloseVariantPopup unregisters it again.
            currentVariantFilter = New VariantPopupModalFilter(popup, AddressOf CloseVariantPopup)
            Application.AddMessageFilter(currentVariantFilter)


            ' ── Paint rounded background ────────────────────
            AddHandler popup.Paint, Sub(s As Object, e As PaintEventArgs)
                                        ' Builds a closed rounded rectangle from four 90° corner
                                        ' arcs with radius 16 and fills it white. W and H are the
                                        ' size minus 1 so the path stays inside the client area.
                                        Dim g = e.Graphics
                                        g.SmoothingMode = SmoothingMode.AntiAlias
                                        Dim W = popup.Width - 1
                                        Dim H = popup.Height - 1
                                        Dim r = 16

                                        ' Rounded background fill
                                        Using bg As New GraphicsPath()
                                            bg.AddArc(0, 0, r * 2, r * 2, 180, 90)
                                            bg.AddArc(W - r * 2, 0, r * 2, r * 2, 270, 90)
                                            bg.AddArc(W - r * 2, H - r * 2, r * 2, r * 2, 0, 90)
                                            bg.AddArc(0, H - r * 2, r * 2, r * 2, 90, 90)
                                            bg.CloseFigure()
                                            Using br As New SolidBrush(Color.White)
                                                g.FillPath(br, bg)
                                            End Using
                                        End Using
                                    End Sub

            ' ── Title: item name ──────────────────────
            Dim popupTitle As String = If(language = "AR", db.dt.Rows(0)("item_name_ar").ToString(), db.dt.Rows(0)("item_name_EN").ToString())
            Dim lblTitle As New Label()
            lblTitle.Text = popupTitle
            lblTitle.Font = New Font("Segoe UI", 15, FontStyle.Bold)
            lblTitle.ForeColor = Color.FromArgb(17, 24, 39)
            lblTitle.Location = New Point(24, 18)
            lblTitle.AutoSize = True
            popup.Controls.Add(lblTitle)

            ' ── Tiny ✕ button — clean, no border ──────────────────────
            Dim closeBtn As New Button()
            closeBtn.Text = ChrW(&H2715)
            closeBtn.Font = New Font("Segoe UI", 11, FontStyle.Bold)
            closeBtn.ForeColor = Color.FromArgb(156, 163, 175)
            closeBtn.BackColor = Color.Transparent
            closeBtn.FlatStyle = FlatStyle.Flat
            closeBtn.FlatAppearance.BorderSize = 0
            ' The close button is placed 38 pixels in from the popup's right edge and sits in the
            ' 56-pixel header band.
            closeBtn.Location = New Point(popupW2 - 38, 14)
            closeBtn.Size = New Size(26, 26)
            closeBtn.Cursor = Cursors.Hand
            AddHandler closeBtn.MouseEnter, Sub(s, ev) CType(s, Button).ForeColor = Color.FromArgb(17, 24, 39)
            AddHandler closeBtn.MouseLeave, Sub(s, ev) CType(s, Button).ForeColor = Color.FromArgb(156, 163, 175)
            AddHandler closeBtn.Click, Sub(s, ev) CloseVariantPopup()
            popup.Controls.Add(closeBtn)

            ' ── FlowLayoutPanel: LeftToRight, wraps only when more than 4 ──
            ' AutoScroll kicks in automatically when rows exceed the height
            Dim grid As New FlowLayoutPanel()
            ' The grid sits directly under the 56-pixel header used in the height sum. Wrapping
            ' and AutoScroll are on only for more than four variations, so up to four cards always
            ' stay in one row.
            grid.Location = New Point(24, 56)
            grid.Size = New Size(gridW, gridH)
            grid.FlowDirection = FlowDirection.LeftToRight
            grid.WrapContents = (variantCount > 4)
            grid.AutoScroll = (variantCount > 4)
            grid.Padding = Padding.Empty
            grid.BackColor = Color.White
            popup.Controls.Add(grid)

            ' ── Shared selection state (declared before loop so handlers can access) ──
            Dim selectedId As String = ""
            ' selectedId, allCards and cardLabels are captured by the lambdas below. applySelect
            ' writes selectedId, and the Add button reads it. cardLabels maps each card to its
            ' name label, price label and itemId.
            Dim allCards As New List(Of Panel)()
            Dim cardLabels As New Dictionary(Of Panel, Tuple(Of Label, Label, String))()

            ' Selection state lives in each card's Tag as "SELECTED" or "UNSELECTED". All cards
            ' are cleared and invalidated first, so exactly one card is marked and every card
            ' repaints through its Paint handler.
            Dim applySelect As Action(Of Panel) = Sub(target As Panel)
                                                      For Each c In allCards
                                                          c.Tag = "UNSELECTED"
                                                          c.Invalidate()
                                                      Next
                                                      target.Tag = "SELECTED"
                                                      target.Invalidate()
                                                      Dim myInfo = cardLabels(target)
                                                      selectedId = myInfo.Item3
                                                  End Sub

            For cardIdx As Integer = 0 To db.dt.Rows.Count - 1
                Dim row = db.dt.Rows(cardIdx)
                Dim varItemId As String = row("itemId").ToString()

                Dim displayVariation As String = row("variation").ToString().Trim()
                ' A blank or "0" variation shows the parent item's name instead.
                If String.IsNullOrEmpty(displayVariation) OrElse displayVariation = "0" Then displayVariation = popupTitle

                ' Commas are stripped before Val, because Val stops at the first comma. "1,150.00"
                ' would otherwise read as 1, whereas with the comma removed it becomes 1150.00 and
                ' displays as "SR 1150.00".
                Dim sPrice As Decimal = CDec(Val(row("price_Withtax").ToString().Replace(",", "")))

                Dim priceStr As String = ""
                ' The currency prefix is "RS " only when country_str is "India"; every other value
                ' gets "SR ".
                If country_str = "India" Then
                    priceStr = "RS " & Format(sPrice, "0.00")
                Else
                    priceStr = "SR " & Format(sPrice, "0.00")
                End If


                Dim card As New Panel()
                card.Size = New Size(cardW, cardH)
                ' In the single-row layout the last card has no right margin, so the row is
                ' exactly totalCardsW wide, matching the grid width computed above.
                If variantCount <= 4 AndAlso cardIdx = variantCount - 1 Then
                    card.Margin = New Padding(0, 0, 0, 0)
                Else
                    card.Margin = New Padding(0, 0, cardGap, 0)
                End If
                card.BackColor = Color.White
                card.Cursor = Cursors.Hand
                card.Tag = "UNSELECTED"

                ' The card is repainted from its Tag: a teal fill with a darker border when
                ' selected, white with a light grey border otherwise, both with a 12-pixel corner
                ' radius.
                AddHandler card.Paint, Sub(s As Object, e As PaintEventArgs)
                                           Dim pnl = CType(s, Panel)
                                           Dim isSel As Boolean = (pnl.Tag IsNot Nothing AndAlso pnl.Tag.ToString() = "SELECTED")
                                           If isSel Then
                                               DrawRoundedCard(e.Graphics, pnl.ClientRectangle, 12, Color.FromArgb(43, 143, 131), Color.FromArgb(35, 120, 110), 1)
                                           Else
                                               DrawRoundedCard(e.Graphics, pnl.ClientRectangle, 12, Color.White, Color.FromArgb(226, 232, 240), 1)
                                           End If
                                       End Sub
                Dim lblName As New Label()
                lblName.Text = displayVariation
                lblName.Font = New Font("Segoe UI", 12, FontStyle.Bold)
                lblName.TextAlign = ContentAlignment.MiddleCenter
                lblName.Size = New Size(cardW, 24)
                lblName.Location = New Point(0, 14)
                lblName.BackColor = Color.Transparent
                lblName.ForeColor = Color.FromArgb(30, 41, 59)
                lblName.Cursor = Cursors.Hand
                card.Controls.Add(lblName)

                Dim lblPrice As New Label()
                lblPrice.Text = priceStr
                lblPrice.Font = New Font("Segoe UI", 10, FontStyle.Regular)
                lblPrice.TextAlign = ContentAlignment.MiddleCenter
                lblPrice.Size = New Size(cardW, 22)
                lblPrice.Location = New Point(0, 40)
                lblPrice.BackColor = Color.Transparent
                lblPrice.ForeColor = Color.FromArgb(100, 116, 139)
                lblPrice.Cursor = Cursors.Hand
                card.Controls.Add(lblPrice)

                Dim setColors As Action(Of Control) = Sub(ctrl As Control)
                                                          Return
                                                      End Sub
                setColors.Invoke(card) : setColors.Invoke(lblName) : setColors.Invoke(lblPrice)

                ' The labels cover most of the card and would otherwise take the click themselves,
                ' so all three controls route to the same card's selection.
                AddHandler card.Click, Sub(s, ev) applySelect(card)
                AddHandler lblName.Click, Sub(s, ev) applySelect(card)
                AddHandler lblPrice.Click, Sub(s, ev) applySelect(card)

                allCards.Add(card)
                cardLabels.Add(card, Tuple.Create(lblName, lblPrice, varItemId))
                grid.Controls.Add(card)
            Next


            ' ── Auto-select the MIDDLE card when exactly 3 variations exist ────
            Dim defaultIdx As Integer = If(db.dt.Rows.Count = 3, 1, 0)
            If allCards.Count > defaultIdx Then applySelect(allCards(defaultIdx))


            ' ── Footer Buttons: Bottom Right ──────────────────────────
            Dim btnAdd As New Button()
            btnAdd.Text = If(language = "AR", "إضافة للطلب  ✓", "Add to Cart  ✓")
            btnAdd.Font = New Font("Segoe UI", 10, FontStyle.Bold)
            btnAdd.BackColor = Color.FromArgb(43, 143, 131)
            btnAdd.ForeColor = Color.White
            btnAdd.FlatStyle = FlatStyle.Flat
            btnAdd.FlatAppearance.BorderSize = 0
            btnAdd.Size = New Size(130, 38)
            ' Add is right-aligned 24 pixels from the edge and 12 pixels below the grid, and
            ' Cancel sits 10 pixels to its left. For a 508-wide popup, Add is at x = 354 and
            ' Cancel at x = 259. Both 38-pixel buttons fit inside the 60-pixel footer.
            btnAdd.Location = New Point(popupW2 - 24 - 130, 56 + gridH + 12)
            btnAdd.Cursor = Cursors.Hand
            AddHandler btnAdd.Click, Sub(s, ev)
                                         ' Nothing happens until a card is selected. The popup is
                                         ' closed before insert_grig runs, so it is already gone
                                         ' when the cart refreshes or a modifier popup opens.
                                         If String.IsNullOrEmpty(selectedId) Then Exit Sub
                                         Dim chosenId As String = selectedId
                                         CloseVariantPopup()
                                         ' insert_grig handles modifiers, cart merge and the display board
                                         insert_grig(chosenId)
                                     End Sub
            popup.Controls.Add(btnAdd)

            ' Cancel button (secondary)
            Dim btnCancel As New Button()
            btnCancel.Text = If(language = "AR", "إلغاء", "Cancel")
            btnCancel.Font = New Font("Segoe UI", 9.5F)
            btnCancel.BackColor = Color.FromArgb(241, 245, 249)
            btnCancel.ForeColor = Color.FromArgb(71, 85, 105)
            btnCancel.FlatStyle = FlatStyle.Flat
            btnCancel.FlatAppearance.BorderSize = 0
            btnCancel.Size = New Size(85, 38)
            btnCancel.Location = New Point(popupW2 - 24 - 130 - 10 - 85, 56 + gridH + 12)
            btnCancel.Cursor = Cursors.Hand
            AddHandler btnCancel.Click, Sub(s, ev) CloseVariantPopup()
            popup.Controls.Add(btnCancel)

        Catch ex As System.Exception
            ' Any failure while querying or building the popup is reported in a message box
            ' instead of propagating to the click handler.
            MsgBox("Variation Selection Error: " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' The four handlers differ only in the sender type they cast to. A Nothing Tag becomes "",
    ''' which HandleItemClick ignores.
    ''' </summary>
    Private Sub DynamicLabel_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim tagVal As String = If(CType(sender, GunaLabel).Tag IsNot Nothing, CType(sender, GunaLabel).Tag.ToString(), "")
        HandleItemClick(tagVal)
    End Sub
    Private Sub DynamicLabel1_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim tagVal As String = If(CType(sender, GunaLabel).Tag IsNot Nothing, CType(sender, GunaLabel).Tag.ToString(), "")
        HandleItemClick(tagVal)
    End Sub
    Private Sub DynamicPanel_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim tagVal As String = If(CType(sender, GunaElipsePanel).Tag IsNot Nothing, CType(sender, GunaElipsePanel).Tag.ToString(), "")
        HandleItemClick(tagVal)
    End Sub
    Private Sub DynamicPicture_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim tagVal As String = If(CType(sender, GunaPictureBox).Tag IsNot Nothing, CType(sender, GunaPictureBox).Tag.ToString(), "")
        HandleItemClick(tagVal)
    End Sub

    ''' <summary>
    ''' Finds one menu row, either by itemId or, when no id is given, by product_name_str matched
    ''' against the item name in the current language. Results go into the form-level obj, so obj.dt
    ''' is overwritten on each call.
    ''' </summary>
    Private Sub insert_grig(Optional ByVal selectedItemId As String = "")
        Dim lastPriceGreater As Decimal = 0
        Dim itemId_str As String = ""
        Dim tax_percentage As Decimal = 0
        Dim volume As String = ""

        Dim effectivePrice = GetEffectivePriceSqlExpr()
        Dim query As String = "SELECT M.itemId AS [Id], M.variation, A.item_name_EN, A.item_name_AR, " &
                              $"{effectivePrice} AS sale_price, " &
                              $"{effectivePrice} * (1 + C.tax_percentage / 100.0) AS [price_Withtax], " &
                              "M.combo AS [with_drinks], C.tax_percentage, M.unit, A.modifier " &
                              "FROM [item_master] A " &
                              "INNER JOIN Item_group_master B ON A.[group_id] = B.[id] " &
                              "INNER JOIN tax_master C ON B.vat_cgst_tax_id = C.id " &
                              "INNER JOIN item_menu M ON M.parrent_item = A.Id " &
                              "WHERE (M.stock_status = '1' OR M.stock_status IS NULL) " &
                              "AND (A.status = '1' OR A.status IS NULL) " &
                              $"AND {GetCompanyBranchFilter("A")} " &
                              $"AND {GetCompanyBranchFilter("M")} "

        ' Quotes are doubled in both branches. The name comparison uses an N'' literal so Arabic
        ' names compare as Unicode.
        If Not String.IsNullOrEmpty(selectedItemId) Then
            query &= "AND M.itemId = '" & Replace(selectedItemId, "'", "''") & "' "
        Else
            If language = "AR" Then
                query &= "AND A.[item_name_ar] = N'" & Replace(product_name_str, "'", "''") & "' "
            Else
                query &= "AND A.[item_name_EN] = N'" & Replace(product_name_str, "'", "''") & "' "
            End If
        End If

        obj.gettable(query)

        ' With no matching row, nothing is added and the cart stays as it was.
        If obj.dt.Rows.Count = 0 Then Return

        Dim dynamic_item_name As String = If(language = "AR", obj.dt.Rows(0)("item_name_ar").ToString(), obj.dt.Rows(0)("item_name_en").ToString())
        Dim variationText As String = obj.dt.Rows(0)("variation").ToString().Trim()
        Dim itemDisplayNameStr As String = dynamic_item_name
        ' The variation is appended in parentheses unless it is blank, "0", or already part of the
        ' name. For example, name "Burger" with variation "Large" becomes "Burger (Large)".
        If Not String.IsNullOrEmpty(variationText) AndAlso variationText <> "0" AndAlso Not dynamic_item_name.Contains(variationText) Then
            itemDisplayNameStr = dynamic_item_name & " (" & variationText & ")"
        End If

        ' The raw tax-inclusive value, with no N2 separators in this query, is rounded to two
        ' decimals through Format then CDec, so 11.499 becomes 11.50. Only the first row is used
        ' even when a name match returns several.
        lastPriceGreater = CDec(Format(Val(obj.dt.Rows(0)("price_Withtax").ToString()), "0.00"))
        itemId_str = obj.dt.Rows(0)("Id").ToString()
        tax_percentage = CDec(Val(obj.dt.Rows(0)("tax_percentage").ToString()))
        volume = obj.dt.Rows(0)("unit").ToString()

        ' The DBNull check keeps ToString off a null column. Any non-blank modifier id sends the
        ' item to ShowModifierPopup with -1 as the last argument, and this method leaves CartList
        ' alone on that path.
        Dim modifierGroupIdStr As String = ""
        If obj.dt.Rows(0)("modifier") IsNot DBNull.Value Then
            modifierGroupIdStr = obj.dt.Rows(0)("modifier").ToString().Trim()
        End If

        If modifierGroupIdStr <> "" Then
            ShowModifierPopup(itemDisplayNameStr, lastPriceGreater, itemId_str, tax_percentage, volume, modifierGroupIdStr, -1)
        Else
            ' Only lines with the same itemId and a blank or null ModifierGroupId are merged, so
            ' plain items never join lines that carry modifiers. On a merge the subtotal is
            ' recomputed and rounded, for example 11.50 × 3 = 34.50, and selectedCartIdx is left
            ' unchanged. Only a new line moves selectedCartIdx to the last index.
            Dim existingItem As CartItem = CartList.FirstOrDefault(Function(i) i.ItemId = itemId_str AndAlso CStr(If(i.ModifierGroupId, "")).Trim() = "")

            If existingItem IsNot Nothing Then
                existingItem.Quantity += 1
                existingItem.Subtotal = CDec(Format(existingItem.UnitPrice * existingItem.Quantity, "0.00"))
            Else
                Dim cartItem As New CartItem()
                cartItem.ItemName = itemDisplayNameStr
                cartItem.Quantity = 1
                cartItem.UnitPrice = lastPriceGreater
                cartItem.BaseUnitPrice = lastPriceGreater
                cartItem.Subtotal = lastPriceGreater
                cartItem.ItemId = itemId_str
                cartItem.TaxPercentage = tax_percentage
                cartItem.UnitName = volume
                cartItem.ModifierGroupId = modifierGroupIdStr
                CartList.Add(cartItem)
                selectedCartIdx = CartList.Count - 1
            End If

            ' The cart display is refreshed for both merges and new lines.
            UpdateCartUI()

            ' button_clicked_str is set before sent_data_to_display_board runs, and this happens
            ' only when display_board_status_str is "Enable".
            If display_board_status_str = "Enable" Then
                button_clicked_str = "New Item"
                sent_data_to_display_board()
            End If

            If obj.dt.Rows(0)("with_drinks").ToString() = "1" Then
                Return
            End If
        End If
    End Sub

    Public Sub CreateDynamicPanel_for_combo()


        ' Reuses GunaElipsePanel1 as a fixed 420×290 rounded container at (150,150). Its scrolling
        ' is handled by a PanelScrollHelper tied to a new vertical scroll bar instead of the
        ' panel's AutoScroll.
        GunaElipsePanel1.Height = 290
        GunaElipsePanel1.Width = 420
        GunaElipsePanel1.Location = New System.Drawing.Point(150, 150)

        GunaElipsePanel1.BaseColor = Color.FromArgb(66, 73, 82)
        GunaElipsePanel1.AutoScroll = False


        GunaElipsePanel1.Radius = 20
        GunaElipsePanel1.Visible = True

        Dim vs As Guna.UI.WinForms.GunaVScrollBar = New Guna.UI.WinForms.GunaVScrollBar()
        vscroll = New Guna.UI.Lib.ScrollBar.PanelScrollHelper(CType(GunaElipsePanel1, Panel), vs, True)

        vscroll.UpdateScrollBar()

        Dim x As Integer = 10 ' Row position (top) of the next dynamic panel

        Dim y As Integer = 10 ' Column position (left) of the next dynamic panel
        ' Column 0 is the ROW_NUMBER serial, column 1 is name_en and column 2 is price, which is
        ' why the loop reads Item(1) for the name and Item(2) for the price.
        obj.gettable("" &
                " SELECT  ROW_NUMBER() OVER (ORDER BY code) serial_no ,[name_en],price FROM [drinks]")

        If obj.dt.Rows.Count > 0 Then
            For i As Integer = 0 To obj.dt.Rows.Count - 1 'obj.dt rows will be  count 

                Dim DynamicPanel_drinks As New GunaElipsePanel
                With DynamicPanel_drinks

                    .Location = New Point(y, x) ' change the Location of The Dynamic Panel here 


                    .Height = 90 ' ' Set The Height Of Panel
                    .Width = 90 'Set The Width Of Panel
                    .Radius = 20 ' Give Elipse shape to Panel

                    .BaseColor = Color.White 'Give Color to elipse shape panel
                    ' The panel and the price label both carry the drink name in Tag, and the name
                    ' label shows it as Text, so all three clicks yield the same drink_name_str.
                    .Tag = obj.dt.Rows(i).Item(1).ToString




                    panel_size_str = 290 ' Set The Limit Here  We Can bear in this Panel 


                    ' The tile is already placed at the current y before this check runs. Starting
                    ' at 10 and stepping by 95 (a 90-pixel tile plus a 5-pixel gap), tiles land at
                    ' 10, 105, 200 and 295. After the one at 295, y exceeds 290, so the next tile
                    ' starts a new row 95 pixels lower at y = 10, giving four tiles per row.
                    If y > panel_size_str Then

                        x = x + 95 ' No room left in this row, so move to the next row
                        y = 10  ' Reset y = 10
                    Else

                        y = y + 95 ' Room left, so the next panel goes in the same row
                    End If


                    GunaElipsePanel1.Controls.Add(DynamicPanel_drinks)

                End With

                ' Dynamic Label Creations based on No of rows 
                Dim GunaLabel_drink_name As New GunaLabel
                Dim GunaLabel_drink_price As New GunaLabel
                With GunaLabel_drink_name
                    .Location = New Point(0, 20)  'Get The Prefered location On Panel 
                    .AutoSize = False
                    .Size = New Size(90, 23)
                    .ForeColor = Color.Black ' Giving Text color 
                    .Text = obj.dt.Rows(i).Item(1).ToString ' Give drink name to display on Label
                    .TextAlign = ContentAlignment.MiddleCenter
                    dynamiclabel_text = GunaLabel_drink_name.Text
                    .Name = "DynamicLabel_combo1" ' Change The Name For Tag
                    .Font = New Font("Arial", 10, FontStyle.Bold)
                    .Name = "a" & i ' change product name here 
                    .FlatStyle = FlatStyle.Flat
                    DynamicPanel_drinks.Controls.Add(GunaLabel_drink_name)

                End With
                With GunaLabel_drink_price
                    .Location = New Point(0, 50) 'Get The Prefered location On Panel
                    .AutoSize = False
                    .Size = New Size(90, 23)
                    .ForeColor = Color.Black ' Giving Text color
                    ' Val reads the price column and Format pads it to two decimals, so a price of
                    ' 5 shows as "SR :  5.00".
                    .Text = "SR :  " & Format(Val(obj.dt.Rows(i).Item(2).ToString), "0.00") ' Give drink price to display on Label
                    .TextAlign = ContentAlignment.MiddleCenter
                    dynamiclabel_text = GunaLabel_drink_price.Text
                    .Tag = obj.dt.Rows(i).Item(1).ToString
                    .Name = "DynamicLabel_combo2" ' Change The Name For Tag
                    .Font = New Font("Arial", 10, FontStyle.Bold)
                    .Name = "a" & i ' change product name here 
                    .FlatStyle = FlatStyle.Flat
                    DynamicPanel_drinks.Controls.Add(GunaLabel_drink_price)
                End With

                ' All three controls of a tile are wired, so a click anywhere on the tile reaches
                ' drink_insert_grig.
                AddHandler DynamicPanel_drinks.Click, AddressOf dynamicpanel_drink_click  ' Define Click Event Of Dynamic Panel 
                AddHandler GunaLabel_drink_name.Click, AddressOf dynamiclabel_drink_name_click ' Define Click Event Of Dynamic Name Lable 
                AddHandler GunaLabel_drink_price.Click, AddressOf dynamiclabel_drink_price_click ' Define Click Event Of Dynamic Price Lable 

            Next

        End If 'if obj.dt.Rows.Count > 0


    End Sub
    Private Sub dynamicpanel_drink_click(ByVal sender As Object, ByVal e As EventArgs)

        ' The panel and price-label handlers read Tag, while the name-label handler reads Text.
        ' The Object Tag is converted to String implicitly.
        drink_name_str = CType(sender, GunaElipsePanel).Tag '  clicked Dynamic panel Get's Tag and And  Give to drink_name_str  
        drink_insert_grig()


    End Sub
    Private Sub dynamiclabel_drink_name_click(ByVal sender As Object, ByVal e As EventArgs)

        drink_name_str = CType(sender, GunaLabel).Text     '  clicked Dynamic label Get's Text  And  Give to drink_name_str
        drink_insert_grig()

    End Sub
    Private Sub dynamiclabel_drink_price_click(ByVal sender As Object, ByVal e As EventArgs)

        drink_name_str = CType(sender, GunaLabel).Tag   '  clicked Dynamic label Get's Tag  And  Give to drink_name_str
        drink_insert_grig()

    End Sub


End Class
