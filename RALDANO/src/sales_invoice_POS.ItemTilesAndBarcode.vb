' Builds a grid of clickable product tiles inside GunaLinePanel3 from a database search, and loads
' one product's details by item id or barcode. sub_button disposes the previous tiles, queries
' products by name or category in the active language, and adds one rounded panel per row with an
' optional thumbnail, a name label and a VAT-inclusive price label. Every part of a tile stores
' the barcode in its Tag, so a click on any part copies that barcode into product_barcode_str and
' then calls insert_to_grid. data_fetch_barcode fills obj.dt, using product_itemId when it is set
' and product_barcode_str otherwise, and both methods share obj.dt as their result table.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text
Imports Guna.UI.WinForms
Imports Npgsql

Partial Public Class sales_invoice_POS
    Inherits System.Windows.Forms.Form

#Region "----LOAD IMAGE BY MATCH INSERT ITEM IN GRID LOAD IMAGE AUTO----"

    ''' <summary>
    ''' Tiles run left to right for most languages and right to left when language is "AR". A new
    ''' row starts when the next tile would not fit. box_x and box_y always hold the position of the
    ''' next tile.
    ''' </summary>
    Private Sub sub_button()
        Dim box_x As Integer = 5
        Dim box_y As Integer = 10

        Dim screenWidth As Integer = Screen.PrimaryScreen.Bounds.Width
        ' panel_size_str is the right edge where Arabic layout starts, and the width limit that
        ' triggers wrapping for other languages.
        panel_size_str = GunaLinePanel3.Width

        If language = "AR" Then
            box_y = 10
            box_x = panel_size_str
        Else
            box_y = 10
            box_x = 5

        End If

        ' The controls are copied to an array before Clear so the old tiles can still be reached.
        ' Each tile's picture image and the tile itself are then disposed, which frees the
        ' resources held by earlier searches.
        Dim oldTiles(GunaLinePanel3.Controls.Count - 1) As Control
        GunaLinePanel3.Controls.CopyTo(oldTiles, 0)
        GunaLinePanel3.Controls.Clear()
        For Each oldTile As Control In oldTiles
            For Each part As Control In oldTile.Controls
                Dim oldPic As GunaPictureBox = TryCast(part, GunaPictureBox)
                If oldPic IsNot Nothing AndAlso oldPic.Image IsNot Nothing Then oldPic.Image.Dispose()
            Next
            oldTile.Dispose()
        Next
        ' Horizontal scrolling is turned off, so tiles only wrap into new rows and any overflow
        ' scrolls vertically.
        GunaLinePanel3.HorizontalScroll.Enabled = False
        GunaLinePanel3.HorizontalScroll.Visible = False
        GunaLinePanel3.AutoScroll = True

        ' When searchType is "Product", names containing search_item match. Any other value needs
        ' an exact category match. Quotes are doubled to keep the text inside the SQL literal.
        ' Every query returns the same column order (0 barcode, 1 name, 2 cost, 3 sale price, 4
        ' wholesale price, 5 image, 6 VAT rate), and the loop reads columns by these indexes.
        If searchType = "Product" Then
            If language = "AR" Then
                obj.gettable("SELECT   a.barcode, [product_name_ar],[cost] ,[sale_price]  ,[wholesale_price]   ,image,[VAT_CGST_Rate] FROM product_master_quick_search  A INNER JOIN Category_master B ON A.Category=B.id left outer join [Product_images] c on a.ProductId=c.ProductId    " &
                         " where item_type='Button View' and product_name_AR LIKE N'%" & Replace(search_item, "'", "''") & "%'   " &
                         " and " & GetCompanyBranchFilter("a") & " order by product_name_ar asc ")
            Else
                obj.gettable("SELECT   a.barcode, [product_name_en],[cost] ,[sale_price]  ,[wholesale_price]   ,image,[VAT_CGST_Rate] FROM product_master_quick_search  A INNER JOIN Category_master B ON A.Category=B.id left outer join [Product_images] c on a.ProductId=c.ProductId    " &
                                     " where item_type='Button View' and product_name_EN LIKE N'%" & Replace(search_item, "'", "''") & "%'  " &
                                     " and " & GetCompanyBranchFilter("a") & " order by product_name_en asc ")
            End If

        Else
            If language = "AR" Then
                obj.gettable("SELECT   a.barcode, [product_name_ar],[cost] ,[sale_price]  ,[wholesale_price]   ,image,[VAT_CGST_Rate] FROM product_master_quick_search  A INNER JOIN Category_master B ON A.Category=B.id left outer join [Product_images] c on a.ProductId=c.ProductId  " &
              " where item_type='Button View' and category_ar =N'" & Replace(search_item, "'", "''") & "' " &
              " and " & GetCompanyBranchFilter("a") & " order by product_name_ar asc ")
            Else
                obj.gettable("SELECT   a.barcode, [product_name_en],[cost] ,[sale_price]  ,[wholesale_price]   ,image,[VAT_CGST_Rate] FROM product_master_quick_search  A INNER JOIN Category_master B ON A.Category=B.id left outer join [Product_images] c on a.ProductId=c.ProductId  " &
             " where item_type='Button View' and category_en =N'" & Replace(search_item, "'", "''") & "' " &
             " and " & GetCompanyBranchFilter("a") & " order by product_name_en asc ")
            End If

        End If

        ' An empty result leaves the panel blank because the old tiles were already removed.
        If obj.dt.Rows.Count > 0 Then

            For i As Integer = 0 To obj.dt.Rows.Count - 1

                Dim dynamicPanel As New Guna.UI.WinForms.GunaElipsePanel
                If language = "AR" Then
                    ' In Arabic layout box_x marks the tile's right edge, so the tile starts
                    ' item_width to its left.
                    dynamicPanel.Location = New Point(CInt(box_x - item_width), box_y)
                Else
                    dynamicPanel.Location = New Point(box_x, box_y)
                End If

                Dim tax_rate As Decimal
                ' Val returns 0 for a blank or non-numeric rate, so the price is then shown
                ' without VAT.
                tax_rate = Val(obj.dt.Rows(i)(6).ToString)

                Dim total_price_vat As Decimal
                Dim Addunit_Price_VatinPrice As Decimal
                ' The cost price is used when Parent_Voucher is one of the purchase-price
                ' vouchers. Otherwise the wholesale radio button chooses between the wholesale and
                ' sale price. Format rounds the price to three decimals as text before it is
                ' stored back as Decimal.
                If Class_sharedData.parentVouchers_for_purchase_Price.Contains(Parent_Voucher) Then
                    total_price_vat = Format(Val(obj.dt.Rows(i)(2).ToString), "0.000")
                Else
                    If wholesale_rad.Checked = True Then
                        total_price_vat = Format(Val(obj.dt.Rows(i)(4).ToString), "0.000")
                    Else

                        total_price_vat = Format(Val(obj.dt.Rows(i)(3).ToString), "0.000")
                    End If
                End If

                ' For example, a price of 10.000 with a rate of 15 gives 10 + 1.5 = 11.50 on the
                ' price label.
                Addunit_Price_VatinPrice = Format(CDec(total_price_vat + (total_price_vat * tax_rate / 100)), "0.00")

                Dim box_width As Integer = CInt(item_width + 5)


                dynamicPanel.Height = CInt(item_hieght)
                dynamicPanel.Width = CInt(item_width)

                dynamicPanel.Radius = CInt(item_radius)
                dynamicPanel.BaseColor = item_backcolor
                dynamicPanel.Tag = obj.dt.Rows(i)(0).ToString


                Dim box_x_s As Integer = 10
                Dim box_y_s As Integer = 10

                If language = "AR" Then
                    ' The current tile's position is already set, so this step computes the next
                    ' one. The test checks for room for one more tile plus the 10-pixel gap.
                    ' Arabic wraps back to panel_size_str.
                    If box_x - item_width - (box_x_s + item_width) <= 5 Then
                        box_y = CInt(box_y + (item_hieght + box_y_s))
                        box_x = panel_size_str
                    Else
                        box_x = CInt(box_x - (item_width + box_x_s))


                    End If
                Else
                    ' Example with panel width 500 and item_width 100: at box_x 5, 5+100+110 = 215
                    ' < 500, so the next x is 115. At box_x 335, 335+100+110 = 545 ≥ 500, so the
                    ' row advances by item_hieght + 10 and x resets to 5.
                    If box_x + item_width + (box_x_s + item_width) >= panel_size_str Then
                        box_y = CInt(box_y + (item_hieght + box_y_s))
                        box_x = 5
                    Else
                        box_x = CInt(box_x + (item_width + box_x_s))

                    End If
                End If

                GunaLinePanel3.Controls.Add(dynamicPanel)

                Dim lbl_dynamic_height As Integer = 25
                Dim dynamicPictureBox As New Guna.UI.WinForms.GunaPictureBox


                Dim labelHeight As Integer
                Dim picheight As Integer


                ' A missing image reads as "", so no picture box is added and the name label takes
                ' the top of the tile.
                If obj.dt.Rows(i)(5).ToString = "" Then

                Else

                    dynamicPictureBox.Image = Nothing
                    dynamicPictureBox.Location = New Point(7, 10)
                    ' The picture is a third of the tile's height and 10 pixels narrower than the
                    ' tile.
                    picheight = CInt(item_hieght / 3)
                    Dim pic_width As Integer = CInt(item_width - 10)
                    dynamicPictureBox.Height = picheight
                    dynamicPictureBox.Width = pic_width
                    dynamicPictureBox.Tag = obj.dt.Rows(i)(0).ToString
                    dynamicPictureBox.BaseColor = Color.White

                    ' The stored bytes are decoded and a new 103×60 thumbnail is made from them.
                    ' Because the thumbnail is a separate image, the stream and the full image can
                    ' be disposed by the Using blocks.
                    Dim imagg() As Byte = obj.dt.Rows(i)(5)
                    Using STREAM As New MemoryStream(imagg)
                        Using fullImage As Image = Image.FromStream(STREAM)
                            dynamicPictureBox.Image = fullImage.GetThumbnailImage(103, 60, Nothing, 0)
                        End Using
                    End Using
                    dynamicPanel.Controls.Add(dynamicPictureBox)
                End If

                Dim dynamicLabel As New Guna.UI.WinForms.GunaLabel
                Dim labelHeight_vatori As Integer
                dynamicLabel.AutoSize = False
                ' The name label starts 10 pixels below the picture and leaves 25 pixels for the
                ' price label. Example: with item_hieght 150, picheight is 50, so the label sits
                ' at y 60 and is 150-60-25 = 65 high. Without a picture it is 125 high.
                labelHeight_vatori = CInt(picheight + 10)

                If obj.dt.Rows(i)(5).ToString = "" Then
                    dynamicLabel.Location = New Point(0, 0)
                    labelHeight = CInt(item_hieght - lbl_dynamic_height)
                Else
                    dynamicLabel.Location = New Point(0, labelHeight_vatori)
                    labelHeight = CInt(item_hieght - labelHeight_vatori - lbl_dynamic_height)

                End If

                dynamicLabel.Size = New Size(CInt(item_width - 5), labelHeight)
                dynamicLabel.ForeColor = item_fontcolor
                dynamicLabel.Text = obj.dt.Rows(i)(1).ToString
                dynamicLabel.Tag = obj.dt.Rows(i)(0).ToString
                dynamicLabel.TextAlign = ContentAlignment.TopCenter
                dynamiclabel_text = dynamicLabel.Text
                dynamicLabel.Name = "DynamicLabel"
                dynamicLabel.Font = New Font(item_fontName, item_fontsize, item_font_style)
                ' This replaces the earlier Name. Both labels on tile i end up named "a" & i.
                dynamicLabel.Name = "a" + CStr(i)
                dynamicLabel.FlatStyle = FlatStyle.Flat
                dynamicPanel.Controls.Add(dynamicLabel)

                Dim labl_rate As New Guna.UI.WinForms.GunaLabel
                labl_rate.AutoSize = False
                ' The price label sits 30 pixels above the tile's bottom and is 25 pixels high.
                labl_rate.Location = New Point(0, CInt(item_hieght - 30))
                labl_rate.Size = New Size(CInt(item_width - 5), lbl_dynamic_height)
                labl_rate.ForeColor = item_fontcolor
                labl_rate.Text = "SR : " & Addunit_Price_VatinPrice
                labl_rate.TextAlign = ContentAlignment.BottomCenter
                dynamiclabel_text = labl_rate.Text
                labl_rate.Tag = obj.dt.Rows(i)(0).ToString

                labl_rate.Name = "DynamicLabel1"
                labl_rate.Font = New Font(item_fontName, item_fontsize, item_font_style)
                labl_rate.Name = "a" + CStr(i)
                labl_rate.FlatStyle = FlatStyle.Flat
                dynamicPanel.Controls.Add(labl_rate)

                ' Each part of the tile gets its own handler, so a click anywhere on the tile adds
                ' the product. Every handler reads the barcode from the sender's Tag.
                AddHandler dynamicPanel.Click, AddressOf DynamicPanel_Click
                AddHandler dynamicPictureBox.Click, AddressOf DynamicPicture_Click
                AddHandler dynamicLabel.Click, AddressOf DynamicLabel_Click
                AddHandler labl_rate.Click, AddressOf DynamicLabel1_Click


            Next
        End If


    End Sub

    ''' <summary>
    ''' Cuts input into pieces of maxCharsPerLine characters, one piece per line, and trims the
    ''' final line break. For example, "ABCDEFG" with 3 gives "ABC", "DEF", "G". Empty input returns
    ''' "". maxCharsPerLine must be positive for the loop to advance.
    ''' </summary>
    Private Function WrapTextByLength(input As String, maxCharsPerLine As Integer) As String
        Dim wrappedText As New StringBuilder()

        For i As Integer = 0 To input.Length - 1 Step maxCharsPerLine
            Dim length As Integer = Math.Min(maxCharsPerLine, input.Length - i)
            wrappedText.AppendLine(input.Substring(i, length))
        Next

        Return wrappedText.ToString().TrimEnd()
    End Function

    ''' <summary>
    ''' A click on the product name label. The barcode goes into product_barcode_str before
    ''' insert_to_grid runs.
    ''' </summary>
    Private Sub DynamicLabel_Click(sender As Object, e As EventArgs)
        product_barcode_str = CType(sender, Guna.UI.WinForms.GunaLabel).Tag.ToString
        insert_to_grid()
    End Sub
    ''' <summary>
    ''' A click on the price label.
    ''' </summary>
    Private Sub DynamicLabel1_Click(sender As Object, e As EventArgs)
        product_barcode_str = CType(sender, Guna.UI.WinForms.GunaLabel).Tag
        insert_to_grid()
    End Sub

    ''' <summary>
    ''' A click on the tile background outside its labels and picture.
    ''' </summary>
    Private Sub DynamicPanel_Click(sender As Object, e As EventArgs)
        product_barcode_str = CType(sender, Guna.UI.WinForms.GunaElipsePanel).Tag
        insert_to_grid()

    End Sub

    ''' <summary>
    ''' A click on the thumbnail, which exists only when the product has an image.
    ''' </summary>
    Private Sub DynamicPicture_Click(sender As Object, e As EventArgs)
        product_barcode_str = CType(sender, Guna.UI.WinForms.GunaPictureBox).Tag
        insert_to_grid()

    End Sub

    ''' <summary>
    ''' Loads 25 product columns into obj.dt for the caller to read. No match leaves the table
    ''' empty.
    ''' </summary>
    Private Sub data_fetch_barcode()


        ' When the selected server is the default one, the queries use square-bracketed column
        ' names. The other branch lists the same columns in the same order without brackets.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then


            ' A non-empty product_itemId takes priority over product_barcode_str, so it must be
            ' cleared for a barcode lookup to happen.
            If product_itemId IsNot Nothing AndAlso product_itemId <> "" Then
                obj.gettable("SELECT  [barcode] ,[product_name_EN] ,[product_name_AR],[exp_date],[batch_no] ,[unit] ,[cost] ,[sale_price]  ,[wholesale_price]  ,[discount] ,[disc_type]  ,[tax_status]," &
                         "[vat_cgst_rate] ,[sgst_rate] ,[igst_rate] ,[cess_rate],[status] , warehouse,[category_en],[category_ar],[itemId] ,[size],[color],ProductId,item_type  " &
                         "  FROM [product_master_quick_search]  where [itemId] = '" & Replace(product_itemId, "'", "''") & "' and " & GetCompanyBranchFilter("") & " ")
            Else

                obj.gettable("SELECT  [barcode] ,[product_name_EN] ,[product_name_AR],[exp_date],[batch_no] ,[unit] ,[cost] ,[sale_price]  ,[wholesale_price]  ,[discount] ,[disc_type]  ,[tax_status]," &
                             "[vat_cgst_rate] ,[sgst_rate] ,[igst_rate] ,[cess_rate],[status] , warehouse,[category_en],[category_ar],[itemId] ,[size],[color],ProductId,item_type  " &
                             "  FROM [product_master_quick_search]  where barcode = '" & Replace(product_barcode_str, "'", "''") & "' and " & GetCompanyBranchFilter("") & " ")

            End If

        Else

            If product_itemId IsNot Nothing AndAlso product_itemId <> "" Then
                obj.gettable("SELECT barcode, product_name_EN, product_name_AR, exp_date, batch_no, unit, cost, sale_price, wholesale_price, discount, disc_type, tax_status, vat_cgst_rate, sgst_rate, igst_rate, cess_rate, status, warehouse, category_en, category_ar, itemId, size, color, ProductId, item_type FROM product_master_quick_search WHERE itemId = '" & Replace(product_itemId, "'", "''") & "' and " & GetCompanyBranchFilter(""))
            Else

                obj.gettable("SELECT barcode, product_name_EN, product_name_AR, exp_date, batch_no, unit, cost, sale_price, wholesale_price, discount, disc_type, tax_status, vat_cgst_rate, sgst_rate, igst_rate, cess_rate, status, warehouse, category_en, category_ar, itemId, size, color, ProductId, item_type " &
                "FROM product_master_quick_search WHERE barcode = '" & product_barcode_str.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))

            End If

        End If

    End Sub

#End Region


End Class
