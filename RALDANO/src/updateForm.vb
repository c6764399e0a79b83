' Runs the database update screen, which on load shows the update buttons only to the superadmin
' user and shows the registration number and serial from Registration. new_table_updation creates
' the database and its tables when the database is missing and makes sure update_details exists.
' It then runs each versioned step whose marker row is absent from update_details. Button2
' reprices every product through a work table named price. Both paths open objCon and build
' obj_new from it for the CREATE statements, while lookups and most data changes go through the
' Class1 instance obj.
Imports System.Data.SqlClient

Public Class updateForm
    Dim obj As New Class1
    ''' <summary>
    ''' A separate connection object built from obj.con's connection string; it is open only while
    ''' an update or a repricing runs.
    ''' </summary>
    Private objCon As New SqlConnection(obj.con.ConnectionString)
    Private obj_new As SqlCommand
    Dim strSQL As String
    Dim Updation0 As New UpdateClass0_create_user
    Dim Updation1 As New UpdateClass1
    Dim Updation2 As New UpdateClass2
    Dim Updation3 As New UpdateClass3
    Dim Updation4 As New UpdateClass4
    Dim Updation5 As New UpdateClass5_create_Database
    Dim Updation6 As New UpdateClass6_create_table
    Dim Updation8 As New UpdateClass8
    Dim Updation10 As New UpdateClass10_oneTime
    Dim Updation11 As New UpdateClass11_Petrolstation
    Private Sub updateForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Class_sharedData.SuperUsername = "superadmin" Then
            update_btn.Visible = True
            Button2.Visible = True
        Else
            update_btn.Visible = False
            Button2.Visible = False
        End If


        ' The column lookup handles databases without MB_Serial_No, and in that case the labels
        ' keep their designer text. If the column exists but Registration has no row, the screen
        ' shows the trial wording.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Registration' and COLUMN_NAME ='MB_Serial_No'")
        If obj.dt.Rows.Count > 0 Then
            obj.gettable("select [Reg_no],MB_Serial_No FROM [Registration]")
            If obj.dt.Rows.Count > 0 Then
                reg_no_lab.Text = obj.dt.Rows(0).Item(0).ToString
                mb_sl_no_labl.Text = obj.dt.Rows(0).Item(1).ToString
            Else
                reg_no_lab.Text = "Trail Version"
                mb_sl_no_labl.Text = ""
            End If
        Else

        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        objCon.Open()
        obj_new = objCon.CreateCommand

        ' Any column row for 'price' means the table exists, so it is created only when the lookup
        ' returns nothing.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'price'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "CREATE TABLE [price]([barcode] [nvarchar](100) NOT NULL," &
                "	[sku_sell_price] [decimal](18, 2) NULL," &
                "	[sku_sell_price_withTax] [decimal](18, 5) NULL) ON [PRIMARY]"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception

            End Try
        End If
        ' The table is emptied first so that leftover rows cannot reach product_items. Next,
        ' sale_price is raised by 15 percent and rounded to 2 places, then divided back by 1.15
        ' into a 5-place column and written over sale_price. For example, 10.01 becomes 11.51 and
        ' then 10.00870, while 10.00 stays 10.00000.
        obj.execon("delete from [price]")
        obj.execon("INSERT INTO [price] " &
" ([barcode]  ,[sku_sell_price] )  " &
"SELECT   " &
"[barcode],   " &
" CAST(ROUND(sale_price * 15.0 / 100 + sale_price, 2) AS DECIMAL(18,2)) AS price_with_vat" &
" FROM [product_items]")


        obj.execon("UPDATE [price]   SET      [sku_sell_price_withTax] = sku_sell_price / 1.15 ")


        ' The inner join leaves unchanged any product with no matching price row.
        obj.execon("UPDATE A " &
                   "SET A.[sale_price] = B.[sku_sell_price_withTax] FROM [product_items] A INNER JOIN " &
                   "[price] B ON A.barcode = B.barcode")
        obj.execon("delete from [price]")
        objCon.Close()
    End Sub

    Private Sub update_btn_Click(sender As Object, e As EventArgs) Handles update_btn.Click
        new_table_updation(True)

    End Sub

    ''' <summary>
    ''' update_btn passes forceUpdate as True, which reruns the final versioned block even when its
    ''' marker row already exists.
    ''' </summary>
    Sub new_table_updation(Optional ByVal forceUpdate As Boolean = False)

        If Not Updation5.CheckDatabaseExists() Then
            Updation5.Database_Updation5()
            Updation6.Table_Updation6()
            Updation11.Table_Updation11_Petrolstation()
        End If

        ' obj_new must be made from the opened connection before create_update_details_table,
        ' which runs its CREATE through it. The Finally closes objCon even if a step throws.
        objCon.Open()
        Try
        obj_new = objCon.CreateCommand

        create_update_details_table()

        ' If the 'ver-07-2026-DB-Creation' marker is present, all five older steps are skipped;
        ' otherwise each one runs only when its own marker is missing.
        obj.gettable("select  [update_version] FROM [update_details] where update_version='ver-07-2026-DB-Creation' ")
        If obj.dt.Rows.Count = 0 Then
            obj.gettable("select  [update_version] FROM [update_details] where update_version='ver-08-2026' ")
            If obj.dt.Rows.Count = 0 Then
                Updation0.Table_Updation0()
            End If
            obj.gettable("select  [update_version] FROM [update_details] where update_version='ver-12-2024' ")
            If obj.dt.Rows.Count = 0 Then
                Updation1.Table_Updation1()
            End If
            obj.gettable("select  [update_version] FROM [update_details] where update_version='ver-03-2026' ")
            If obj.dt.Rows.Count = 0 Then
                Updation2.Table_Updation2()
            End If
            obj.gettable("select  [update_version] FROM [update_details] where update_version='ver-06-2026' ")
            If obj.dt.Rows.Count = 0 Then
                Updation3.Table_Updation3()
            End If
            obj.gettable("select  [update_version] FROM [update_details] where update_version='ver-07-2026' ")
            If obj.dt.Rows.Count = 0 Then
                Updation4.Table_Updation4()

            End If


        End If

        obj.gettable("select  [update_version] FROM [update_details] where update_version='ver-11-2026-1' ")
        If obj.dt.Rows.Count = 0 Then
            ' This step writes its own marker right after it, so it runs once per database.
            Updation10.update_item_total_column_StatusColumnVisibleMaster()
            strSQL = " 
                INSERT INTO [update_details] ([company]   ,[branch]  ,[update_version]  ,[date]  ,[username]) values (1 ,1 ,'ver-11-2026-1'  ,getdate()  ,1)          
                "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If

        ' Changing this marker string makes the block below run once more on every database that
        ' lacks the new string.
        Dim verNo As String = "ver-temp23-11-2026-28"
        obj.gettable("select  [update_version] FROM [update_details] where update_version= '" & verNo & "'")
        If obj.dt.Rows.Count = 0 OrElse forceUpdate Then


            Updation3.invoiceFormatSettings()
            Updation6.TermsAndConditions()
            Updation8.Table_Updation8()
            Updation11.Table_Updation11_Petrolstation()
            ' A marker row is inserted only when the lookup found none, so a forced rerun does not
            ' add a duplicate.
            If obj.dt.Rows.Count = 0 Then obj.execon("INSERT INTO [update_details] ([company], [branch], [update_version], [date], [username]) values (1, 1, '" & verNo & "', getdate(), 1)")

        End If

        Finally
            objCon.Close()
        End Try

    End Sub
    Private Sub create_update_details_table()
        ' Zero column rows means the table does not exist. The CREATE needs obj_new already bound
        ' by the caller to an open connection.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'update_details'")
        If obj.dt.Rows.Count = 0 Then
            strSQL = "  CREATE TABLE [update_details](    [Id] [int] IDENTITY(1,1) NOT NULL,  [company] [int] NULL,      [branch] [int] NULL,     [update_version] [nvarchar](50) NULL,
                [date] [date] NULL,    [username] [int] NULL  ) ON [PRIMARY]              
            "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub
End Class
