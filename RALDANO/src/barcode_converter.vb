''' <summary>
''' A Windows form that retires one barcode in favour of another for the same product, all inside a
''' single database transaction. The merge handler reads the old barcode's item row and checks
''' whether the new barcode already has one. It records the pair in barcode_converter, then either
''' swaps the two rows' line numbers or creates a new item row. It also moves the "Base Unit" mode
''' from the old barcode to the new one. Every statement runs through the one connection and command
''' held by obj. Leaving the old-barcode box fills in the product name in the language read at load.
''' </summary>
Public Class barcode_converter
    Private obj As Class1 = New Class1() ' for querying inquiries purposes

    Dim UserId As String
    Dim username, language As String
    Dim MainFormShared As Form ' Shared form reference
    Dim CompanyId As String
    Dim BranchId As String

    ''' <summary>
    ''' Returns Class_db_selection's value unchanged.
    ''' </summary>
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Passes the alias straight through to Class_db_selection and returns its filter text as is.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    Private Sub merge_btn_Click(sender As Object, e As EventArgs) Handles merge_btn.Click
        ' Validate inputs
        If String.IsNullOrWhiteSpace(oldBaseUnitBarcode_txt.Text) OrElse String.IsNullOrWhiteSpace(NewBaseUnitBarcode_txt.Text) Then
            MsgBox("Please enter valid barcodes")
            Exit Sub
        End If

        ' This is an exact string comparison, so "123 " and "123" count as different barcodes and
        ' pass this check.
        If oldBaseUnitBarcode_txt.Text = NewBaseUnitBarcode_txt.Text Then
            MsgBox("Sub Barcode and Main Barcode cannot be the same")
            Exit Sub
        End If

        If MsgBox(inventory_management.save_msg, MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then Exit Sub

        ' Ensure connection is open
        If obj.con.State <> ConnectionState.Open Then obj.con.Open()
        ' The transaction is typed Object, so Commit, Rollback and the IDisposable cast below are
        ' resolved at run time.
        Dim tran As Object = obj.con.BeginTransaction()
        Try
            obj.cmd.Connection = obj.con
            obj.cmd.Transaction = tran

            ' Get old barcode's item info
            obj.cmd.Parameters.Clear()
            obj.cmd.CommandText = "SELECT [itemId], [line_no], [ProductId] FROM [product_items] WHERE barcode = @OldBarcode"
            obj.cmd.Parameters.AddWithValue("@OldBarcode", oldBaseUnitBarcode_txt.Text)
            Dim oldDt As New DataTable()
            Using reader = obj.cmd.ExecuteReader()
                oldDt.Load(reader)
            End Using
            ' Throwing here jumps to the Catch block, which rolls back and shows this text.
            If oldDt.Rows.Count = 0 Then Throw New Exception("Old base unit barcode not found")
            ' If several item rows share the old barcode, only the first row returned is used.
            Dim oldItemId As Integer = Convert.ToInt32(oldDt.Rows(0)("itemId"))
            Dim oldLineNo As Integer = Convert.ToInt32(oldDt.Rows(0)("line_no"))
            Dim productId As Integer = Convert.ToInt32(oldDt.Rows(0)("ProductId"))

            ' Check if new barcode exists in product_items
            obj.cmd.Parameters.Clear()
            obj.cmd.CommandText = "SELECT [itemId], [line_no] FROM [product_items] WHERE barcode = @NewBarcode"
            obj.cmd.Parameters.AddWithValue("@NewBarcode", NewBaseUnitBarcode_txt.Text)
            Dim newDt As New DataTable()
            Using reader = obj.cmd.ExecuteReader()
                newDt.Load(reader)
            End Using
            Dim newExists As Boolean = newDt.Rows.Count > 0
            Dim newItemId As Integer = 0, newLineNo As Integer = 0
            If newExists Then
                newItemId = Convert.ToInt32(newDt.Rows(0)("itemId"))
                newLineNo = Convert.ToInt32(newDt.Rows(0)("line_no"))
            Else
                ' With no existing row, the new barcode takes the next line number. For example,
                ' an old line_no of 3 gives the new row 4.
                newLineNo = oldLineNo + 1
            End If

            ' Insert into barcode_converter table
            obj.cmd.Parameters.Clear()
            obj.cmd.CommandText = "INSERT INTO [barcode_converter] (old_barcode, new_barcode) VALUES (@OldBarcode, @NewBarcode)"
            obj.cmd.Parameters.AddWithValue("@OldBarcode", oldBaseUnitBarcode_txt.Text)
            obj.cmd.Parameters.AddWithValue("@NewBarcode", NewBaseUnitBarcode_txt.Text)
            obj.cmd.ExecuteNonQuery()

            ' Swap line_no if new barcode exists in product_items
            If newExists Then
                ' Give the old item the new line_no and the new item the old line_no
                obj.cmd.Parameters.Clear()
                obj.cmd.CommandText = "UPDATE [product_items] SET line_no = @NewLineNo WHERE itemId = @OldItemId"
                obj.cmd.Parameters.AddWithValue("@NewLineNo", newLineNo)
                obj.cmd.Parameters.AddWithValue("@OldItemId", oldItemId)
                obj.cmd.ExecuteNonQuery()

                obj.cmd.Parameters.Clear()
                obj.cmd.CommandText = "UPDATE [product_items] SET line_no = @OldLineNo WHERE itemId = @NewItemId"
                obj.cmd.Parameters.AddWithValue("@OldLineNo", oldLineNo)
                obj.cmd.Parameters.AddWithValue("@NewItemId", newItemId)
                obj.cmd.ExecuteNonQuery()
            End If

            ' Update mode to '' for old barcode in product_items
            obj.cmd.Parameters.Clear()
            ' This clears the mode on every row carrying the old barcode, not only the row read
            ' above.
            obj.cmd.CommandText = "UPDATE [product_items] SET mode = '' WHERE barcode = @OldBarcode"
            obj.cmd.Parameters.AddWithValue("@OldBarcode", oldBaseUnitBarcode_txt.Text)
            obj.cmd.ExecuteNonQuery()

            ' Update mode to 'Base Unit' for new barcode in product_items
            obj.cmd.Parameters.Clear()
            ' When the new barcode has no row yet, this update touches nothing; the insert below
            ' sets the mode instead.
            obj.cmd.CommandText = "UPDATE [product_items] SET mode = @Mode WHERE barcode = @NewBarcode"
            obj.cmd.Parameters.AddWithValue("@Mode", "Base Unit")
            obj.cmd.Parameters.AddWithValue("@NewBarcode", NewBaseUnitBarcode_txt.Text)
            obj.cmd.ExecuteNonQuery()

            ' If new barcode does not exist in product_items, create it
            If Not newExists Then
                obj.cmd.Parameters.Clear()
                ' Company, branch and user are read from Class_sharedData at the moment of the
                ' merge, not from the copies cached at load.
                obj.cmd.CommandText = "INSERT INTO [product_items] ([line_no], [company], [branch], [ProductId], [barcode], [mode], [date], [edit_date], [username]) 
                                        VALUES (@LineNo, @Company, @Branch, @ProductId, @Barcode, @Mode, @Date, @EditedDate, @User)"
                obj.cmd.Parameters.AddWithValue("@LineNo", newLineNo)
                obj.cmd.Parameters.AddWithValue("@Company", Class_sharedData.company_id)
                obj.cmd.Parameters.AddWithValue("@Branch", Class_sharedData.branch_id)
                obj.cmd.Parameters.AddWithValue("@ProductId", productId)
                obj.cmd.Parameters.AddWithValue("@Barcode", NewBaseUnitBarcode_txt.Text)
                obj.cmd.Parameters.AddWithValue("@Mode", "Base Unit")
                obj.cmd.Parameters.AddWithValue("@Date", Date.Now)
                obj.cmd.Parameters.AddWithValue("@EditedDate", Date.Now)
                obj.cmd.Parameters.AddWithValue("@User", Class_sharedData.UserId)
                obj.cmd.ExecuteNonQuery()
            End If

            tran.Commit()
            MessageBox.Show("Process Completed !!!")
        Catch ex As Exception
            ' Any failure, including the not-found exception, undoes the converter insert and
            ' every item update made so far.
            tran.Rollback()
            MessageBox.Show("Error during merge: " & ex.Message)
        Finally
            ' Disposal runs after either a commit or a rollback.
            If tran IsNot Nothing Then CType(tran, IDisposable).Dispose()
        End Try
    End Sub
    Private Sub barcode_converter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Initialize shared variables
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id

        themes()
        oldBaseUnitBarcode_txt.Focus()
    End Sub
    Private Sub themes()
        ClassThemeManager.StyleButton(Me.merge_btn, "primary")
        ClassThemeManager.StyleButton(Me.exitbtn, "exit")
    End Sub
    Private Sub oldBaseUnitBarcode_txt_LostFocus(sender As Object, e As EventArgs) Handles oldBaseUnitBarcode_txt.LostFocus
        ' Look for the barcode in the sub-table
        obj.cmd.Parameters.Clear()
        ' Single quotes in the typed barcode are doubled before the text is put into the query.
        ' The query's results land in obj.dt.
        obj.gettable(" SELECT  [product_name_EN] ,[product_name_AR] FROM Product_master A inner join [product_items] B on a.[ProductId]=b.[ProductId]  WHERE  barcode='" + Replace(oldBaseUnitBarcode_txt.Text, "'", "''") + "'")
        ' If no product matches, product_name_txt keeps whatever text it had before.
        If obj.dt.Rows.Count > 0 Then
            ' Column 1 is product_name_AR and column 0 is product_name_EN, following the SELECT
            ' order.
            If language = "AR" Then
                product_name_txt.Text = obj.dt.Rows(0)(1).ToString
            Else
                product_name_txt.Text = obj.dt.Rows(0)(0).ToString
            End If
        End If
    End Sub

    Private Sub oldBaseUnitBarcode_txt_TextChanged(sender As Object, e As EventArgs) Handles oldBaseUnitBarcode_txt.TextChanged
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Allow only numeric input
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs)
    End Sub

End Class
