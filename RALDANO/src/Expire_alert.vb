' Lists in-stock items whose expiry date falls within a window, in a grid colored by whether each
' item has already expired. The grid is filled on load and rebuilt when the refresh button is
' clicked or Enter is pressed in the barcode box. Each rebuild runs expire_view, which reads the
' alert window length from settings and sets the date bounds from either the two date pickers or
' today plus that window. It then queries item_expire_view in Arabic or English columns,
' optionally for one barcode, and adds one formatted grid row per result. Every query runs through
' the single shared obj, so its command parameters are cleared before each query and then filled
' again.
Imports System.Text

Public Class expire_alert
    ''' <summary>
    ''' One Class1 instance serves every query here, and results are read from obj.dt after each
    ''' gettable call. Because its cmd parameters persist between calls, each query path clears them
    ''' before adding new ones.
    ''' </summary>
    Dim obj As New Class1()
    ''' <summary>
    ''' Class-level loop counter for expire_view. Rows are styled by this index, so it has to match
    ''' the grid row just added.
    ''' </summary>
    Dim p As Integer = Nothing
    ''' <summary>
    ''' ar_cultur formats expiry dates for display under an Arabic thread culture, and en_cultur
    ''' formats query dates under any other culture.
    ''' </summary>
    Public ar_cultur As System.Globalization.CultureInfo = New Globalization.CultureInfo("ar-sa")
    Public en_cultur As System.Globalization.CultureInfo = New Globalization.CultureInfo("en-gb")

    Dim from_date As Date
    Dim to_date As Date

    Private UserId As String
    Private username As String
    Private language As String
    Private MainFormShared As Form
    Private CompanyId As String
    Private BranchId As String
    ''' <summary>
    ''' Both members pass straight through to Class_db_selection. GetCompanyBranchFilter supplies
    ''' the WHERE condition that limits the settings lookup to the current company and branch.
    ''' </summary>
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Copies session values from Class_sharedData, styles the headers, then fills the grid once.
    ''' The grid starts empty here, so no clear is needed before this first expire_view.
    ''' </summary>
    Private Sub expire_alert_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.LightSeaGreen
        DataGridView1.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black
        DataGridView1.EnableHeadersVisualStyles = False
        DataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing

        DataGridView1.ColumnHeadersHeight = 30
        expire_view()


    End Sub
    Private Sub expire_view()
        obj.cmd.Parameters.Clear()
        ' Only the first column of the first row is used. With no settings row, num_of_days stays
        ' 0, so the default window ends today.
        obj.gettable($"select [exipre_calc_duration] FROM [settings] where {GetCompanyBranchFilter()} ")
        Dim num_of_days As Integer
        If obj.dt.Rows.Count > 0 Then
            num_of_days = obj.dt.Rows(0)(0).ToString
        End If


        obj.cmd.Parameters.Clear()

        ' When checked, rows expiring between the two picked dates inclusive are listed. When
        ' unchecked, every row expiring on or before today plus num_of_days is listed, which
        ' includes stock that has already expired.
        If date_filter_check.Checked = True Then


            Dim int_date As Date = DateTimePicker1.Value.Date
            Dim st_date As Date = Trim(int_date.ToString)
            ' For a non-Arabic thread culture, the date is turned into a yyyy-MM-dd en-gb string
            ' and then converted back into the Date field.
            If System.Threading.Thread.CurrentThread.CurrentCulture.TwoLetterISOLanguageName = "ar" Then
                from_date = st_date
            Else
                from_date = st_date.ToString("yyyy-MM-dd", en_cultur)

            End If

            obj.cmd.Parameters.AddWithValue("@fromDate", from_date)


            int_date = DateTimePicker2.Value.Date
            Dim en_date As Date = Trim(int_date.ToString)
            If System.Threading.Thread.CurrentThread.CurrentCulture.TwoLetterISOLanguageName = "ar" Then
                to_date = en_date
            Else
                to_date = en_date.ToString("yyyy-MM-dd", en_cultur)

            End If

            obj.cmd.Parameters.AddWithValue("@toDate", to_date)
            ' The column language follows the status label on inventory_management, not the thread
            ' culture, so the two can differ. AR selects the _AR name and category columns.
            If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                If Barcode_txt.Text = "" Then
                    obj.gettable("SELECT [barcode],[product_name_AR],[Category_AR],[batch_no],exp_date,[UM],[conversion]  ,[P_sku_qty],[P_upc_qty],[S_sku_qty],[S_upc_qty],[D_sku_qty],[D_upc_qty],[sku_stock],[upc_stock]  FROM [item_expire_view] where exp_date between @fromDate and @toDate and  [Total_Stock_IN_UPC] >0 ORDER BY exp_date ASC  ")
                Else
                    ' The barcode is matched exactly and bound as a parameter. An empty box means
                    ' no barcode filter.
                    obj.cmd.Parameters.AddWithValue("@barcode", Barcode_txt.Text)
                    obj.gettable("SELECT [barcode],[product_name_AR],[Category_AR],[batch_no],exp_date,[UM],[conversion]  ,[P_sku_qty],[P_upc_qty],[S_sku_qty],[S_upc_qty],[D_sku_qty],[D_upc_qty],[sku_stock],[upc_stock]  FROM [item_expire_view] where exp_date between @fromDate and @toDate and  barcode = @barcode and  [Total_Stock_IN_UPC] >0 ORDER BY exp_date ASC  ")

                End If

            Else
                If Barcode_txt.Text = "" Then
                    obj.gettable("SELECT [barcode],[product_name_EN],[Category_EN],[batch_no],  exp_date,[UM],[conversion]  ,[P_sku_qty],[P_upc_qty],[S_sku_qty],[S_upc_qty],[D_sku_qty],[D_upc_qty],[sku_stock],[upc_stock]  FROM [item_expire_view] where exp_date between @fromDate  and @toDate and  [Total_Stock_IN_UPC] >0 ORDER BY exp_date ASC  ")
                Else
                    obj.cmd.Parameters.AddWithValue("@barcode", Barcode_txt.Text)
                    obj.gettable("SELECT [barcode],[product_name_EN],[Category_EN],[batch_no],  exp_date,[UM],[conversion]  ,[P_sku_qty],[P_upc_qty],[S_sku_qty],[S_upc_qty],[D_sku_qty],[D_upc_qty],[sku_stock],[upc_stock]  FROM [item_expire_view] where exp_date between @fromDate  and @toDate and  barcode = @barcode and  [Total_Stock_IN_UPC] >0 ORDER BY exp_date ASC  ")

                End If
            End If
        Else


            Dim int_date As Date = Now.Date
            ' Example: with num_of_days 30, the cutoff is today plus 30 days. A negative setting
            ' would move the cutoff into the past.
            Dim En_date As Date = int_date.AddDays(num_of_days).ToString


            If System.Threading.Thread.CurrentThread.CurrentCulture.TwoLetterISOLanguageName = "ar" Then
                to_date = En_date
            Else
                to_date = En_date.ToString("yyyy-MM-dd", en_cultur)

            End If
            obj.cmd.Parameters.AddWithValue("@toDate", to_date)
            If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                If Barcode_txt.Text = "" Then
                    ' exp_date<>'' drops rows with a blank expiry. Every query also requires
                    ' Total_Stock_IN_UPC above zero and sorts the soonest expiry first.
                    obj.gettable("SELECT [barcode],[product_name_AR],[Category_AR],[batch_no], exp_date,[UM],[conversion]  ,[P_sku_qty],[P_upc_qty],[S_sku_qty],[S_upc_qty],[D_sku_qty],[D_upc_qty],[sku_stock],[upc_stock]  FROM [item_expire_view] where  exp_date<>'' and   exp_date <= @toDate and  [Total_Stock_IN_UPC] >0 ORDER BY exp_date ASC  ")
                Else
                    obj.cmd.Parameters.AddWithValue("@barcode", Barcode_txt.Text)
                    obj.gettable("SELECT [barcode],[product_name_AR],[Category_AR],[batch_no], exp_date,[UM],[conversion]  ,[P_sku_qty],[P_upc_qty],[S_sku_qty],[S_upc_qty],[D_sku_qty],[D_upc_qty],[sku_stock],[upc_stock]  FROM [item_expire_view] where  exp_date<>'' and   exp_date <= @toDate and  barcode = @barcode and  [Total_Stock_IN_UPC] >0 ORDER BY exp_date ASC  ")

                End If
            Else

                If Barcode_txt.Text = "" Then
                    obj.gettable("SELECT [barcode],[product_name_EN],[Category_EN],[batch_no],  exp_date,[UM],[conversion]  ,[P_sku_qty],[P_upc_qty],[S_sku_qty],[S_upc_qty],[D_sku_qty],[D_upc_qty],[sku_stock],[upc_stock] FROM [item_expire_view] where  exp_date<>'' and   exp_date   <= @toDate and  [Total_Stock_IN_UPC] >0 ORDER BY exp_date ASC  ")
                Else
                    obj.cmd.Parameters.AddWithValue("@barcode", Barcode_txt.Text)
                    obj.gettable("SELECT [barcode],[product_name_EN],[Category_EN],[batch_no],  exp_date,[UM],[conversion]  ,[P_sku_qty],[P_upc_qty],[S_sku_qty],[S_upc_qty],[D_sku_qty],[D_upc_qty],[sku_stock],[upc_stock] FROM [item_expire_view] where  exp_date<>'' and   exp_date   <= @toDate and  barcode = @barcode and  [Total_Stock_IN_UPC] >0 ORDER BY exp_date ASC  ")
                End If
            End If
        End If


        ' The column positions below rely on the SELECT order: 4 is exp_date, 6 is conversion, and
        ' 7 to 14 are the sku/upc quantity pairs.
        If obj.dt.Rows.Count > 0 Then
            For p = 0 To obj.dt.Rows.Count - 1

                Dim purchase_qty As String
                Dim sales_qty As String
                Dim damage_qty As String
                Dim stock_qty As String
                ' With conversion above 1, each quantity shows as sku/upc. For example, conversion
                ' 12 with P_sku_qty 3 and P_upc_qty 5 gives "3/5". Otherwise only the sku figure
                ' is shown.
                If obj.dt.Rows(p)(6).ToString > 1 Then


                    ' The four strings fill the purchase, sales, damage and stock columns in that
                    ' order.
                    purchase_qty = obj.dt.Rows(p)(7).ToString & "/" & obj.dt.Rows(p)(8).ToString
                    sales_qty = obj.dt.Rows(p)(9).ToString & "/" & obj.dt.Rows(p)(10).ToString
                    damage_qty = obj.dt.Rows(p)(11).ToString & "/" & obj.dt.Rows(p)(12).ToString
                    stock_qty = obj.dt.Rows(p)(13).ToString & "/" & obj.dt.Rows(p)(14).ToString
                Else
                    purchase_qty = obj.dt.Rows(p)(7).ToString
                    sales_qty = obj.dt.Rows(p)(9).ToString
                    damage_qty = obj.dt.Rows(p)(11).ToString
                    stock_qty = obj.dt.Rows(p)(13).ToString
                End If

                Dim st_date As String
                ' An Arabic thread culture formats the date through the ar-sa culture and its
                ' calendar. Other cultures use ClassFormControls.FormatDate.
                If System.Threading.Thread.CurrentThread.CurrentCulture.TwoLetterISOLanguageName = "ar" Then
                    Dim int_date As Date = obj.dt.Rows(p)(4).ToString
                    st_date = int_date.ToString("yyyy-MM-dd", ar_cultur)
                Else
                    Dim int_date As Date = obj.dt.Rows(p)(4).ToString
                    st_date = ClassFormControls.FormatDate(int_date)

                End If


                ' Eleven cells in order: barcode, name, category, batch, formatted date, UM,
                ' conversion, then the four quantity strings.
                DataGridView1.Rows.Add(obj.dt.Rows(p)(0).ToString(), obj.dt.Rows(p)(1).ToString(), obj.dt.Rows(p)(2).ToString(), obj.dt.Rows(p)(3).ToString(), st_date, obj.dt.Rows(p)(5).ToString(), obj.dt.Rows(p)(6).ToString(), purchase_qty, sales_qty, damage_qty, stock_qty)


                Dim today_date As Date = Today.Date

                ' Rows expiring today or earlier turn red, and later ones turn green-yellow.
                ' Rows(p) assumes the grid was empty before this call, which is why every caller
                ' that refreshes clears it first.
                If obj.dt.Rows(p)(4).ToString <= today_date Then


                    DataGridView1.Rows(p).DefaultCellStyle.BackColor = Drawing.Color.Red
                Else


                    DataGridView1.Rows(p).DefaultCellStyle.BackColor = Drawing.Color.GreenYellow


                End If
            Next

            ' The grid is locked only when results exist. An empty result leaves the grid settings
            ' unchanged.
            DataGridView1.ReadOnly = True
            DataGridView1.AllowUserToDeleteRows = False

        Else
        End If
    End Sub
    ''' <summary>
    ''' Replaces each character that Char.IsDigit accepts with a character decoded from a two-byte
    ''' UTF-8 sequence, and passes every other character through unchanged. Only the first decoded
    ''' char is appended per digit.
    ''' </summary>
    Public Function TranslateNumerals(ByVal sIn As String) As String

        ' properly handles UTF-8, requires System.Text
        Dim utf8Encoder As Encoding = New UTF8Encoding
        Dim utf8Decoder As Decoder = utf8Encoder.GetDecoder()

        Dim sbNeat As StringBuilder = New StringBuilder
        Dim cBuff As Char() = New Char(1) {}
        Dim bBuff As Byte() = {&HD9, &HA0}
        For Each c As Char In sIn.ToCharArray()
            If Char.IsDigit(c) Then
                ' The first byte stays fixed and the second is &HA0 plus the digit's numeric
                ' value. For example, '7' gives &HA7, keeping the second byte between &HA0 and
                ' &HA9 for decimal digits.
                bBuff(1) = CType(&HA0 + Char.GetNumericValue(c), Byte)
                utf8Decoder.GetChars(bBuff, 0, 2, cBuff, 0)
                sbNeat.Append(cBuff(0))
            Else
                sbNeat.Append(c)
            End If
        Next

        Return sbNeat.ToString

    End Function

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Refreshes with the current filters. Clearing first keeps the row indexes in expire_view
    ''' aligned with the query results.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        DataGridView1.Rows.Clear()
        expire_view()
    End Sub

    ''' <summary>
    ''' Only enables or disables the pickers. The grid is not requeried until refresh is clicked or
    ''' Enter is pressed.
    ''' </summary>
    Private Sub date_filter_check_CheckedChanged(sender As Object, e As EventArgs) Handles date_filter_check.CheckedChanged
        If date_filter_check.Checked = True Then
            DateTimePicker1.Enabled = True
            DateTimePicker2.Enabled = True
        Else
            DateTimePicker1.Enabled = False
            DateTimePicker2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Empty, so typing alone does not requery. Only Enter, handled in Barcode_txt_KeyDown, does.
    ''' </summary>
    Private Sub Barcode_txt_TextChanged(sender As Object, e As EventArgs) Handles Barcode_txt.TextChanged

    End Sub

    Private Sub Barcode_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles Barcode_txt.KeyDown
        ' Enter clears the grid and reruns the query with the current barcode text, as the refresh
        ' button does.
        If e.KeyCode = Keys.Enter Then
            DataGridView1.Rows.Clear()
            expire_view()
        End If

    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub
End Class
