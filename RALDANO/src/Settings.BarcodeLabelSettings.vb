' Turns a chosen barcode label size into position and font values for each printed field, in
' English and Arabic, and saves them to the barcode_settings table. NormalizeLabelSize folds the
' accepted spellings of a size into one canonical key. ApplyBarcodeLabelSize uses that key to pick
' a preset, writes it into the form's shared string fields, and converts the positions for the
' current language into numbers. barcode_settings calls ApplyBarcodeLabelSize first, then binds
' those same fields as parameters on the shared obj.cmd and runs one update per column and field
' row. Each parameter must be added before the execon calls that reference it.
Imports System.Drawing.Printing
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Guna.UI2.WinForms

Partial Public Class Settings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Empty or whitespace input defaults to "40 x 20 mm". Otherwise the "×" sign and capital "X"
    ''' become "x", the text is trimmed, and it is compared in lower case. For example, " 50X25 MM "
    ''' becomes "50x25 MM", lowers to "50x25 mm", and returns "50 x 25 mm".
    ''' </summary>
    Private Function NormalizeLabelSize(ByVal size As String) As String
        If String.IsNullOrWhiteSpace(size) Then Return "40 x 20 mm"
        Dim value As String = size.Replace("×", "x").Replace("X", "x").Trim()
        Select Case value.ToLower()
            ' The "hight x width" spellings give height first, while every canonical key gives
            ' width first, so "20 hight x 30 width" returns "30 x 20 mm".
            Case "20 hight x 30 width", "30 x 20 mm", "30x20 mm", "30 x 20"
                Return "30 x 20 mm"
            Case "20 hight x 40 width", "40 x 20 mm", "40x20 mm", "40 x 20"
                Return "40 x 20 mm"
            Case "25 hight x 50 width", "50 x 25 mm", "50x25 mm", "50 x 25"
                Return "50 x 25 mm"
            Case "35 hight x 50 width", "50 x 30 mm", "50x30 mm", "50 x 30"
                Return "50 x 30 mm"
            Case "60 x 40 mm", "60x40 mm", "60 x 40"
                Return "60 x 40 mm"
            Case "100 x 50 mm", "100x50 mm", "100 x 50"
                Return "100 x 50 mm"
            ' Unmatched input comes back trimmed only, with no x substitution or lower-casing. A
            ' value such as "Customize" therefore keeps its own text and matches no preset in
            ' ApplyBarcodeLabelSize.
            Case Else
                Return size.Trim()
        End Select
    End Function
    ''' <summary>
    ''' Each preset assigns the same 24 string fields: location and font, English and Arabic, for
    ''' six printed fields. The Select has no Case Else, so an unknown size leaves the earlier field
    ''' values untouched. The numeric positions at the end are then recomputed from whatever those
    ''' fields already hold.
    ''' </summary>
    Private Sub ApplyBarcodeLabelSize(ByVal labelSize As String)
        Select Case NormalizeLabelSize(labelSize)

            Case "30 x 20 mm"

                ' Values are kept as strings because barcode_settings passes them unchanged as SQL
                ' parameters. In every preset the Arabic font for the company name and the product
                ' name is larger than the English one.
                company_location_en = "3.00" : company_location_ar = "3.00"
                company_font_en = "7.00" : company_font_ar = "10.00"


                price_location_en = "26.00" : price_location_ar = "17.00"
                price_font_en = "10" : price_font_ar = "10"


                barcode_no_location_en = "60.00" : barcode_no_location_ar = "60.00"
                barcode_no_font_en = "7" : barcode_no_font_ar = "7"


                barcode_location_en = "1.3" : barcode_location_ar = "1.3"
                ' The barcode font is "0" in every preset, for both languages. Only the barcode's
                ' location varies with the label size.
                barcode_font_en = "0" : barcode_font_ar = "0"


                product_name_location_en = "71" : product_name_location_ar = "71"
                product_name_font_en = "6" : product_name_font_ar = "9"

                expiry_date_en = "90" : expiry_date_ar = "90"
                expiry_date_font_en = "6" : expiry_date_font_ar = "6"
            Case "40 x 20 mm"

                company_location_en = "4.00" : company_location_ar = "4.00"
                company_font_en = "7.00" : company_font_ar = "10.00"


                price_location_en = "15.00" : price_location_ar = "15.00"
                price_font_en = "10" : price_font_ar = "10"


                barcode_no_location_en = "50.00" : barcode_no_location_ar = "50.00"
                barcode_no_font_en = "8" : barcode_no_font_ar = "8"


                barcode_location_en = "0.8" : barcode_location_ar = "0.8"
                barcode_font_en = "0" : barcode_font_ar = "0"


                product_name_location_en = "62" : product_name_location_ar = "62"
                product_name_font_en = "6" : product_name_font_ar = "9"

                expiry_date_en = "70" : expiry_date_ar = "70"
                expiry_date_font_en = "6" : expiry_date_font_ar = "6"

            Case "50 x 25 mm"

                company_location_en = "8.00" : company_location_ar = "8.00"
                company_font_en = "7.00" : company_font_ar = "10.00"


                price_location_en = "18.00" : price_location_ar = "22.00"
                price_font_en = "10" : price_font_ar = "10"


                barcode_no_location_en = "60.00" : barcode_no_location_ar = "60.00"
                barcode_no_font_en = "7" : barcode_no_font_ar = "7"


                barcode_location_en = "1" : barcode_location_ar = "1"
                barcode_font_en = "0" : barcode_font_ar = "0"


                product_name_location_en = "73" : product_name_location_ar = "73"
                product_name_font_en = "6" : product_name_font_ar = "9"

                expiry_date_en = "85" : expiry_date_ar = "85"
                expiry_date_font_en = "6" : expiry_date_font_ar = "6"
            Case "50 x 30 mm"
                company_location_en = "10.00" : company_location_ar = "8.00"
                company_font_en = "10.00" : company_font_ar = "12.00"


                price_location_en = "24.00" : price_location_ar = "24.00"
                price_font_en = "10" : price_font_ar = "10"

                barcode_no_location_en = "60.00" : barcode_no_location_ar = "60.00"
                barcode_no_font_en = "10" : barcode_no_font_ar = "10"

                barcode_location_en = "1.2" : barcode_location_ar = "1.2"
                barcode_font_en = "0" : barcode_font_ar = "0"

                product_name_location_en = "78" : product_name_location_ar = "78"
                product_name_font_en = "7" : product_name_font_ar = "10"

                expiry_date_en = "90" : expiry_date_ar = "90"
                expiry_date_font_en = "6" : expiry_date_font_ar = "6"
            Case "60 x 40 mm"
                company_location_en = "10.00" : company_location_ar = "10.00"
                company_font_en = "12.00" : company_font_ar = "14.00"


                price_location_en = "26.00" : price_location_ar = "26.00"
                price_font_en = "12" : price_font_ar = "12"

                barcode_no_location_en = "75.00" : barcode_no_location_ar = "75.00"
                barcode_no_font_en = "10" : barcode_no_font_ar = "10"

                barcode_location_en = "1.4" : barcode_location_ar = "1.4"
                barcode_font_en = "0" : barcode_font_ar = "0"

                product_name_location_en = "95" : product_name_location_ar = "95"
                product_name_font_en = "8" : product_name_font_ar = "11"

                expiry_date_en = "115" : expiry_date_ar = "115"
                expiry_date_font_en = "7" : expiry_date_font_ar = "7"
            Case "100 x 50 mm"
                company_location_en = "14.00" : company_location_ar = "14.00"
                company_font_en = "14.00" : company_font_ar = "16.00"


                price_location_en = "34.00" : price_location_ar = "34.00"
                price_font_en = "14" : price_font_ar = "14"

                barcode_no_location_en = "95.00" : barcode_no_location_ar = "95.00"
                barcode_no_font_en = "12" : barcode_no_font_ar = "12"

                barcode_location_en = "1.8" : barcode_location_ar = "1.8"
                barcode_font_en = "0" : barcode_font_ar = "0"

                product_name_location_en = "125" : product_name_location_ar = "125"
                product_name_font_en = "10" : product_name_font_ar = "14"

                expiry_date_en = "145" : expiry_date_ar = "145"
                expiry_date_font_en = "9" : expiry_date_font_ar = "9"
        End Select


        ' Only positions are converted to numbers here; the font fields stay strings. Any language
        ' value other than "AR" takes the English column. Val reads the leading number, so for "30
        ' x 20 mm" with language "AR", price_location becomes Val("17.00") = 17.
        comp_name_location = Val(If(language = "AR", company_location_ar, company_location_en))
        price_location = Val(If(language = "AR", price_location_ar, price_location_en))
        barcode_no_location = Val(If(language = "AR", barcode_no_location_ar, barcode_no_location_en))
        barcode_location = Val(If(language = "AR", barcode_location_ar, barcode_location_en))
        product_name_location = Val(If(language = "AR", product_name_location_ar, product_name_location_en))

        expire_location = Val(If(language = "AR", expiry_date_ar, expiry_date_en))

    End Sub

    ''' <summary>
    ''' The preset is applied before any parameter is bound, so the bound values match the currently
    ''' selected size. Clearing obj.cmd.Parameters first drops parameters left by earlier commands
    ''' on the shared command. Without it, the AddWithValue calls below would add names that already
    ''' exist.
    ''' </summary>
    Private Sub barcode_settings()
        ApplyBarcodeLabelSize(lebel_size_comb.Text)
        obj.cmd.Parameters.Clear()

        ' For "Customize" no layout parameters are bound and no location or font rows are updated.
        ' Positions entered by hand in the table stay as they are. Only the label size below is
        ' written.
        If lebel_size_comb.Text = "Customize" Then

        Else
            ' The expiry parameters are named "@expire_..." but take their values from the
            ' expiry_date_* fields. The SQL below references these "@expire_..." names.
            obj.cmd.Parameters.AddWithValue("@company_location_en", company_location_en)
            obj.cmd.Parameters.AddWithValue("@company_location_ar", company_location_ar)
            obj.cmd.Parameters.AddWithValue("@company_font_en", company_font_en)
            obj.cmd.Parameters.AddWithValue("@company_font_ar", company_font_ar)

            obj.cmd.Parameters.AddWithValue("@price_location_en", price_location_en)
            obj.cmd.Parameters.AddWithValue("@price_location_ar", price_location_ar)
            obj.cmd.Parameters.AddWithValue("@price_font_en", price_font_en)
            obj.cmd.Parameters.AddWithValue("@price_font_ar", price_font_ar)

            obj.cmd.Parameters.AddWithValue("@barcode_no_location_en", barcode_no_location_en)
            obj.cmd.Parameters.AddWithValue("@barcode_no_location_ar", barcode_no_location_ar)
            obj.cmd.Parameters.AddWithValue("@barcode_no_font_en", barcode_no_font_en)
            obj.cmd.Parameters.AddWithValue("@barcode_no_font_ar", barcode_no_font_ar)

            obj.cmd.Parameters.AddWithValue("@barcode_location_en", barcode_location_en)
            obj.cmd.Parameters.AddWithValue("@barcode_location_ar", barcode_location_ar)
            obj.cmd.Parameters.AddWithValue("@barcode_font_en", barcode_font_en)
            obj.cmd.Parameters.AddWithValue("@barcode_font_ar", barcode_font_ar)

            obj.cmd.Parameters.AddWithValue("@product_name_location_en", product_name_location_en)
            obj.cmd.Parameters.AddWithValue("@product_name_location_ar", product_name_location_ar)
            obj.cmd.Parameters.AddWithValue("@product_name_font_en", product_name_font_en)
            obj.cmd.Parameters.AddWithValue("@product_name_font_ar", product_name_font_ar)

            obj.cmd.Parameters.AddWithValue("@expire_location_en", expiry_date_en)
            obj.cmd.Parameters.AddWithValue("@expire_location_ar", expiry_date_ar)
            obj.cmd.Parameters.AddWithValue("@expire_font_en", expiry_date_font_en)
            obj.cmd.Parameters.AddWithValue("@expire_font_ar", expiry_date_font_ar)

            ' Each statement updates one column of one field row. The row is matched by the text
            ' in the fields column, within the company and branch filter returned by
            ' GetCompanyBranchFilter(""). The filter text is concatenated into the SQL, while the
            ' value arrives as a parameter. All 24 updates depend on the parameters staying bound
            ' on obj.cmd across the execon calls.
            obj.execon("update [barcode_settings] set english_location = @company_location_en where fields= 'company name' and " & GetCompanyBranchFilter("") & " ")
            obj.execon("update [barcode_settings] set english_location = @price_location_en where fields= 'price' and " & GetCompanyBranchFilter("") & " ")
            obj.execon("update [barcode_settings] set english_location = @barcode_no_location_en where fields= 'barcode number' and " & GetCompanyBranchFilter("") & " ")
            obj.execon("update [barcode_settings] set english_location = @barcode_location_en where fields= 'barcode' and " & GetCompanyBranchFilter("") & " ")
            obj.execon("update [barcode_settings] set english_location = @product_name_location_en where fields= 'product name' and " & GetCompanyBranchFilter("") & " ")
            obj.execon("update [barcode_settings] set english_location = @expire_location_en where fields= 'Expire_date' and " & GetCompanyBranchFilter("") & " ")

            ' Same six field rows, this time setting arabic_location from the Arabic position
            ' parameters.
            obj.execon("update [barcode_settings] set arabic_location = @company_location_ar where fields= 'company name' and " & GetCompanyBranchFilter("") & " ")
            obj.execon("update [barcode_settings] set arabic_location = @price_location_ar where fields= 'price' and " & GetCompanyBranchFilter("") & " ")
            obj.execon("update [barcode_settings] set arabic_location = @barcode_no_location_ar where fields= 'barcode number' and " & GetCompanyBranchFilter("") & " ")
            obj.execon("update [barcode_settings] set arabic_location = @barcode_location_ar where fields= 'barcode' and " & GetCompanyBranchFilter("") & " ")
            obj.execon("update [barcode_settings] set arabic_location = @product_name_location_ar where fields= 'product name' and " & GetCompanyBranchFilter("") & " ")
            obj.execon("update [barcode_settings] set arabic_location = @expire_location_ar where fields= 'Expire_date' and " & GetCompanyBranchFilter("") & " ")

            ' English font sizes for the six rows. The 'Expire_date' row is matched with the same
            ' literal as in the location updates.
            obj.execon("update [barcode_settings] set english_fonts = @company_font_en where fields= 'company name' and " & GetCompanyBranchFilter("") & " ")
            obj.execon("update [barcode_settings] set english_fonts = @price_font_en where fields= 'price' and " & GetCompanyBranchFilter("") & " ")
            obj.execon("update [barcode_settings] set english_fonts = @barcode_no_font_en where fields= 'barcode number' and " & GetCompanyBranchFilter("") & " ")
            obj.execon("update [barcode_settings] set english_fonts = @barcode_font_en where fields= 'barcode' and " & GetCompanyBranchFilter("") & " ")
            obj.execon("update [barcode_settings] set english_fonts = @product_name_font_en where fields= 'product name' and " & GetCompanyBranchFilter("") & " ")
            obj.execon("update [barcode_settings] set english_fonts = @expire_font_en where fields=  'Expire_date' and " & GetCompanyBranchFilter("") & " ")

            ' Arabic font sizes complete the four columns written for each of the six field rows.
            obj.execon("update [barcode_settings] set arabic_fonts = @company_font_ar where fields= 'company name' and " & GetCompanyBranchFilter("") & " ")
            obj.execon("update [barcode_settings] set arabic_fonts = @price_font_ar where fields= 'price' and " & GetCompanyBranchFilter("") & " ")
            obj.execon("update [barcode_settings] set arabic_fonts = @barcode_no_font_ar where fields= 'barcode number' and " & GetCompanyBranchFilter("") & " ")
            obj.execon("update [barcode_settings] set arabic_fonts = @barcode_font_ar where fields= 'barcode' and " & GetCompanyBranchFilter("") & " ")
            obj.execon("update [barcode_settings] set arabic_fonts = @product_name_font_ar where fields= 'product name' and " & GetCompanyBranchFilter("") & " ")
            obj.execon("update [barcode_settings] set arabic_fonts = @expire_font_ar where fields= 'Expire_date' and " & GetCompanyBranchFilter("") & " ")

        End If


        ' This is bound after the If block, so it exists in both branches. In the preset branch it
        ' joins the 24 layout parameters. For "Customize" it is the only parameter on the command.
        obj.cmd.Parameters.AddWithValue("@barcode_size", lebel_size_comb.Text)

        ' Stores the raw combo text, not the normalized key, in lebel_size on all six field rows.
        ' A variant spelling or "Customize" is saved exactly as selected.
        obj.execon("update [barcode_settings] set lebel_size = @barcode_size where fields= 'company name' and " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [barcode_settings] set lebel_size = @barcode_size where fields= 'price' and " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [barcode_settings] set lebel_size = @barcode_size where fields= 'barcode number' and " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [barcode_settings] set lebel_size = @barcode_size where fields= 'barcode' and " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [barcode_settings] set lebel_size = @barcode_size where fields= 'product name' and " & GetCompanyBranchFilter("") & " ")
        obj.execon("update [barcode_settings] set lebel_size = @barcode_size where fields= 'Expire_date' and " & GetCompanyBranchFilter("") & " ")

    End Sub

End Class
