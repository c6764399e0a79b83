''' <summary>
''' Sets one discount for every product in a category and lists the current discounts per category.
''' On load, the grid is filled in the language named on the main form's status label, discount
''' types come from the country in settings, and the user's group permission can disable saving.
''' Saving writes the main discount and type to product_master and product_price, then derives the
''' sub discount. All queries share obj, so each gettable call replaces obj.dt and parameters must
''' be cleared before reuse.
''' </summary>
Public Class discount_master
    ''' <summary>
    ''' Shared by every method here; each command reads whatever parameters are currently on
    ''' obj.cmd.
    ''' </summary>
    Dim obj As New Class1
    Sub data_fetch()
        Try
            ' Only this exact text, with its leading space, selects the localized headers; any
            ' other value uses the English query.
            If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                ' Grouping by category and type gives one row per type used in a category, so a
                ' category whose products have mixed types appears more than once.
                obj.gettable("SELECT  [Category_code][رقم],max(category_nameAR )[نوع العنصر], [main_disc_type][نوع الخصم] ,max([main_discount])[خصم]  FROM [Product_master] A inner join [Category_master] B on a.Category_code=b.code  group by Category_code,main_disc_type  ")

                ' With no rows, the grid keeps what it showed before.
                If obj.dt.Rows.Count > 0 Then
                    DataGridView2.DataSource = obj.dt
                    DataGridView2.Columns(1).Width = 200
                    DataGridView2.Columns(2).Width = 100
                    DataGridView2.Columns(3).Width = 100

                End If
            Else
                obj.gettable("SELECT  [Category_code][Code],max(category_nameEN)[Category], [main_disc_type][Disc Type] ,max([main_discount])[Discount]  FROM [Product_master] A inner join [Category_master] B on a.Category_code=b.code  group by Category_code,main_disc_type  ")

                If obj.dt.Rows.Count > 0 Then
                    DataGridView2.DataSource = obj.dt
                    DataGridView2.Columns(1).Width = 200
                    DataGridView2.Columns(2).Width = 100
                    DataGridView2.Columns(3).Width = 100

                End If
            End If


        Catch ex As Exception
            MsgBox("Error: " + ex.Source + ": " + ex.Message, , "Connection Error !!")
        End Try
    End Sub
    Private Sub discount_master_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        data_fetch()


        ' Only the first settings row is read; any other country leaves the type list without
        ' items.
        obj.gettable("select  Country from [settings]")
        If (obj.dt.Rows(0)(0).ToString = "Saudi Arabia") Then
            discount_type.Items.Add("SR")
            discount_type.Items.Add("%")
            discount_type.Text = "SR"
        ElseIf (obj.dt.Rows(0)(0).ToString = "India") Then
            discount_type.Items.Add("RS")
            discount_type.Items.Add("%")
            discount_type.Text = "RS"
        End If

        ' Permission comes from the group of the user named on the status label; apostrophes are
        ' doubled so the name stays inside the literal.
        obj.gettable("SELECT  a.[permision]   FROM [security_master]A inner join [user_master] B on a.group_name =b.[group_name] where b.Username= N'" & QuoteLiteral(inventory_management.ToolStripStatusLabel3.Text) & "' and a.[screen_name]='Discount_master'")
        If obj.dt.Rows.Count > 0 Then
            ' Deny also locks the category code box, while read only disables saving; modify, full
            ' permission or no matching row leave the form unchanged.
            If (obj.dt.Rows(0)(0).ToString = "deny") Then
                savebtn.Enabled = False

                categorycodetxt.ReadOnly = True


            ElseIf (obj.dt.Rows(0)(0).ToString = "read") Then
                savebtn.Enabled = False


            ElseIf (obj.dt.Rows(0)(0).ToString = "modify") Then


            ElseIf (obj.dt.Rows(0)(0).ToString = "full permission") Then

            End If
        Else
        End If
    End Sub

    Private Sub TabControl1_DrawItem(sender As Object, e As DrawItemEventArgs) Handles TabControl1.DrawItem

    End Sub

    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click

        ' These checks run before any update is written, and only for money discounts, because
        ' only that path divides by conversion.
        If discount_type.Text <> "%" Then
            If Not IsNumeric(discount_txt.Text) Then
                MsgBox("Enter a valid discount.")
                Exit Sub
            End If
            obj.gettable("SELECT conversion FROM [product_master] WHERE  Category_code=N'" & QuoteLiteral(categorycodetxt.Text) & "'")
            For c = 0 To obj.dt.Rows.Count - 1
                ' A non-numeric or zero conversion stops the save, so the later division cannot
                ' fail on it.
                If Not IsNumeric(obj.dt.Rows(c)(0).ToString) OrElse CDbl(obj.dt.Rows(c)(0).ToString) = 0 Then
                    MsgBox("A product in this category has no valid conversion.")
                    Exit Sub
                End If
            Next
        End If

        ' Leftover parameters from earlier commands are removed so these names bind to this save.
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@main_discount", discount_txt.Text)
        obj.cmd.Parameters.AddWithValue("@discount_type", discount_type.Text)
        obj.cmd.Parameters.AddWithValue("@category_code", categorycodetxt.Text)

        obj.execon("update [product_master] set main_discount = @main_discount where Category_code=@category_code")
        obj.execon("update [product_master] set main_disc_type = @discount_type where Category_code=@category_code")

        ' product_price rows are matched through the barcodes of products in the category.
        obj.execon("Update[product_price]  SET  main_discount = @main_discount  WHERE barcode in (SELECT barcode  FROM [product_master]    where Category_code=@category_code)")
        obj.execon("Update[product_price]  SET  main_disc_type = @discount_type  WHERE barcode in (SELECT barcode  FROM [product_master]    where Category_code=@category_code)")

        ' For a percentage, the sub discount equals the main one, so 10 % stays 10 % per unit.
        If discount_type.Text = "%" Then
            obj.execon("update [product_master] set sub_discount = @main_discount where Category_code=@category_code")
            obj.execon("update [product_master] set sub_disc_type = @discount_type where Category_code=@category_code")


            obj.execon("Update[product_price]  SET  sub_discount = @main_discount  WHERE barcode in (SELECT barcode  FROM [product_master]    where Category_code=@category_code)")
            obj.execon("Update[product_price]  SET  sub_disc_type = @discount_type  WHERE barcode in (SELECT barcode  FROM [product_master]    where Category_code=@category_code)")
        Else

            ' Products are read again with their barcodes so each one gets its own split value.
            obj.gettable("SELECT BARCODE, conversion FROM [product_master] WHERE  Category_code=N'" & QuoteLiteral(categorycodetxt.Text) & "'")
            If obj.dt.Rows.Count > 0 Then

                For i = 0 To obj.dt.Rows.Count - 1
                    ' Parameters are rebuilt on each pass because @SUB_discount and @barcode
                    ' change for every product.
                    obj.cmd.Parameters.Clear()
                    ' Money discounts are split per unit by the product's conversion. For example,
                    ' 10 with conversion 4 gives 2.5. The text and conversions were checked
                    ' before any update was written.
                    Dim subDiscount As Decimal = discount_txt.Text / obj.dt.Rows(i)(1).ToString

                    obj.cmd.Parameters.AddWithValue("@SUB_discount", subDiscount)
                    obj.cmd.Parameters.AddWithValue("@discount_type", discount_type.Text)
                    obj.cmd.Parameters.AddWithValue("@category_code", categorycodetxt.Text)
                    obj.cmd.Parameters.AddWithValue("@barcode", obj.dt.Rows(i)(0).ToString)
                    ' Only the sub discount value is limited to this barcode; the type statements
                    ' cover the whole category.
                    obj.execon("update [product_master] set sub_discount = @SUB_discount where Category_code=@category_code AND BARCODE=@barcode")
                    obj.execon("update [product_master] set sub_disc_type = @discount_type where Category_code=@category_code")

                    obj.execon("Update[product_price]  SET  sub_discount = @SUB_discount  WHERE barcode in (SELECT barcode  FROM [product_master]    where Category_code=@category_code AND BARCODE=@barcode)")
                    obj.execon("Update[product_price]  SET  sub_disc_type = @discount_type  WHERE barcode in (SELECT barcode  FROM [product_master]    where Category_code=@category_code)")

                Next
            End If
        End If

    End Sub

    Private Sub clearbtn_Click(sender As Object, e As EventArgs) Handles clearbtn.Click
        ' Only the inputs are cleared; the grid and the discount type stay as they are.
        categorycodetxt.Text = ""
        categorynameENtxt.Text = ""
        categorynameARtxt.Text = ""

        discount_txt.Text = ""
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside an N'...' literal; Nothing becomes an empty
    ''' string.
    ''' </summary>
    Private Shared Function QuoteLiteral(value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function
End Class
