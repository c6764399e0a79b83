' Maintains vehicle records for the current company and branch, each linked to a client ledger
' account. The form lists vehicles in a grid, loads a chosen one into the edit fields, and saves,
' updates or deletes rows of vehicle_master. Every query goes through the one shared obj, whose
' command parameters and result table (obj.dt) are reused, so each method clears the parameters or
' reads obj.dt right after its own gettable call. The field id_number carries the record being
' edited between methods: new_code sets it to the next id, a grid click sets it to the chosen row,
' clear empties it, and savebtn_Click uses it to choose between update and insert.
Imports System.Data.SqlClient
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class vehicleDetailForm
    ''' <summary>
    ''' Single data helper for every query in the form; each gettable call replaces the contents of
    ''' its dt table.
    ''' </summary>
    Dim obj As New Class1
    Dim ArabicInput As InputLanguage
    Dim EnglishInput As InputLanguage
    Dim UserId, username, language As String
    Private MainFormShared As Form
    ' تعريف متغيرات  
    Dim CompanyId, BranchId As String
    ' التوابع المساعدة للعلاقة مع قاعدة البيانات 
    Private buttonsClass As New Class_buttons
    Dim ClassDelete As New ClassDeleteRecords

    Public ReadOnly Property DataSharing() As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ' توابع مساعدة لنظام الشركات والفروع
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' The returned condition is spliced after WHERE or AND in every query; tableAlias
        ' qualifies its columns, as with "a" when vehicle_master is joined to account_ledger.
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    Private Sub vehicleDetailForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Fetch session variables
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        ' clientData fills the client list first, new_code then computes the next id, and
        ' datafetch fills the grid last.
        clientData()
        new_code()
        datafetch()
    End Sub
    Dim id_number As String = ""
    Private Sub new_code()
        ' Only on the default server is the highest existing id queried, scoped to this company
        ' and branch.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj.gettable("SELECT MAX(CAST(id AS INT))  FROM [vehicle_master] where " & GetCompanyBranchFilter(""))
        Else
        End If
        ' MAX over no rows gives NULL, whose ToString is the empty string, so the first vehicle
        ' gets 1. Otherwise the text is added to 1 numerically: "7" becomes 8 and is stored as
        ' "8".
        If obj.dt.Rows(0).Item(0).ToString = DBNull.Value.ToString Then
            id_number = 1
        Else
            id_number = obj.dt.Rows(0).Item(0).ToString + 1
        End If
    End Sub

    Sub clientData()
        If language = "AR" Then
            ' Lists each active ledger under the Sundry Debtors group once, since GROUP BY removes
            ' duplicate names, using the Arabic name column. The name serves as both display and
            ' value, so savebtn_Click later looks the id up by name.
            obj.gettable("SELECT   [ledger_name_ar] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where status='1' and B.[account_group_name]='Sundry Debtors'  and " & GetCompanyBranchFilter("a") & "  group by [ledger_name_ar]")
            obj.cmd.Parameters.Clear()
            client_combobox.DataSource = obj.dt
            client_combobox.DisplayMember = "ledger_name_ar"
            client_combobox.ValueMember = "ledger_name_ar"
            ' No client is preselected, so a blank combobox on save falls back to the cash
            ' account.
            client_combobox.SelectedIndex = -1
        Else
            obj.gettable("SELECT   [ledger_name] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where status='1' and B.[account_group_name]='Sundry Debtors'  and " & GetCompanyBranchFilter("a") & " group by [ledger_name]")
            obj.cmd.Parameters.Clear()
            client_combobox.DataSource = obj.dt
            client_combobox.DisplayMember = "ledger_name"
            client_combobox.ValueMember = "ledger_name"
            client_combobox.SelectedIndex = -1
        End If
    End Sub
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            ' Validate input
            If vehicleNumber_txt.Text = "" Then
                MessageBox.Show("Vehicle Number  Missing..!!")
                vehicleNumber_txt.Focus()
                Exit Sub
            End If

            ' Clear and populate parameters
            obj.cmd.Parameters.Clear()

            ' Parameters are added before the lookups below because those gettable calls run on
            ' the same command and use @clientName.
            obj.cmd.Parameters.AddWithValue("@vehicleNumber", vehicleNumber_txt.Text)
            obj.cmd.Parameters.AddWithValue("@istimara", istimara_txt.Text)
            If client_combobox.Text = "" Then
                ' With no client chosen, the record is linked to the ledger named Cash A/c in this
                ' company and branch.
                obj.gettable("select  id from [account_ledger] where ledger_name = N'Cash A/c' and " & GetCompanyBranchFilter(""))
                If obj.dt.Rows.Count > 0 Then
                    obj.cmd.Parameters.AddWithValue("@client", obj.dt.Rows(0).Item(0).ToString)
                End If
            Else
                obj.cmd.Parameters.AddWithValue("@clientName", client_combobox.Text)
                If language = "AR" Then
                    ' The name is matched in the same language column the combobox was filled
                    ' from; a typed name with no match stops the save.
                    obj.gettable("select  id from [account_ledger] where ledger_name_ar = @clientName and " & GetCompanyBranchFilter(""))
                    If obj.dt.Rows.Count > 0 Then
                        obj.cmd.Parameters.AddWithValue("@client", obj.dt.Rows(0).Item(0).ToString)
                    Else
                        MessageBox.Show("أدخل عميل صالح..!!")
                        Exit Sub
                    End If
                Else
                    obj.gettable("select  id from [account_ledger] where ledger_name = @clientName and " & GetCompanyBranchFilter(""))
                    If obj.dt.Rows.Count > 0 Then
                        obj.cmd.Parameters.AddWithValue("@client", obj.dt.Rows(0).Item(0).ToString)
                    Else
                        MessageBox.Show("Enter A valid Client..!!")
                        Exit Sub
                    End If
                End If
            End If

            ' Convert image to byte array
            Dim ms As New MemoryStream()
            If PictureBox1.Image IsNot Nothing Then
                ' A loaded picture is saved in its own file format, so the stored bytes keep the
                ' format it was opened with.
                PictureBox1.Image.Save(ms, PictureBox1.Image.RawFormat)
                Dim data As Byte() = ms.ToArray()
                ms.Close()
                obj.cmd.Parameters.AddWithValue("@image", SqlDbType.Image).Value = data

            Else
                Dim imageData As Object = If(PictureBox1.Image IsNot Nothing, GetImageData(PictureBox1.Image), DBNull.Value)
                ' Without a picture, the parameter is typed as varbinary(max) so DBNull is sent as
                ' a typed NULL.
                obj.cmd.Parameters.Add("@image", SqlDbType.VarBinary, -1).Value = imageData
            End If

            obj.cmd.Parameters.AddWithValue("@id", id_number)
            obj.cmd.Parameters.AddWithValue("@company", Class_sharedData.company_id)
            obj.cmd.Parameters.AddWithValue("@branch", Class_sharedData.branch_id)
            obj.cmd.Parameters.AddWithValue("@username", Class_sharedData.UserId)
            obj.cmd.Parameters.AddWithValue("@editeddate", ClassFormControls.FormatDbDateTime(DateTime.Now))
            obj.cmd.Parameters.AddWithValue("@date", ClassFormControls.FormatDbDateTime(DateTime.Now))
            obj.cmd.Parameters.AddWithValue("@status", "1")
            ' A matching row means a record was loaded from the grid, so it is updated. With the
            ' next id from new_code, or the empty id left by clear, no row matches and the insert
            ' path runs.
            obj.gettable("SELECT id FROM [vehicle_master] WHERE id='" & id_number & "' and " & GetCompanyBranchFilter(""))
            If obj.dt.Rows.Count > 0 Then
                If MsgBox(Class_MessageHelper.updateMessage, vbOKCancel) = vbOK Then
                    obj.execon("update [vehicle_master] set 
   
      [vehicleNumber]=  @vehicleNumber
      ,[Istimara]=  @istimara
      ,[client_id]=  @client
      ,[image]=  @image
      ,[username]=  @username
      ,[editeddate]=  @editeddate
         ,[status]=  @status
              
                    where [id]='" & id_number & "' and " & GetCompanyBranchFilter(""))
                    ' Fields are emptied only after a confirmed write; cancelling keeps the entry
                    ' on screen.
                    clear()
                End If
            Else
                If MsgBox(Class_MessageHelper.SaveMessage, vbOKCancel) = vbOK Then
                    obj.execon("insert into [vehicle_master]
(
[company]
      ,[branch]
      ,[vehicleNumber]
      ,[Istimara]
      ,[client_id]
      ,[image]
      ,[username]
      ,[editeddate]
      ,[date]
      ,[status]
     )

values (@company,@branch,@vehicleNumber,@istimara,@client,@image,@username, @editeddate,@date,@status)")
                    clear()
                End If
            End If
            ' The grid is reloaded whether or not the user confirmed.
            datafetch()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    Private Function GetImageData(image As Image) As Byte()
        ' Encodes any image as JPEG bytes; the stream is disposed once the bytes are returned.
        Using ms As New MemoryStream()
            image.Save(ms, Imaging.ImageFormat.Jpeg)
            Return ms.ToArray()
        End Using
    End Function

    Sub datafetch()
        If language = "AR" Then
            ' The inner join leaves out vehicles whose client_id matches no ledger, and the column
            ' aliases become grid headers in the session language.
            obj.gettable("SELECT a.[Id]   ,[vehicleNumber][رقم المركبة],[Istimara]  [استمارة]   ,b.ledger_name [اسم الشركة]   FROM [vehicle_master]A inner join account_ledger B on a.client_id=b.id  where " & GetCompanyBranchFilter("a") & " order by vehicleNumber asc")
        Else
            obj.gettable("SELECT a.[Id]   ,[vehicleNumber][Vehicle Number],[Istimara] [Istimara]    ,b.ledger_name [Company Name]   FROM [vehicle_master]A inner join account_ledger B on a.client_id=b.id  where " & GetCompanyBranchFilter("a") & " order by vehicleNumber asc  ")
        End If
        obj.cmd.Parameters.Clear()
        If obj.dt.Rows.Count > 0 Then
            ' Unbinding before rebinding makes the grid rebuild its columns from the new table
            ' before the action buttons are added and columns hidden.
            records_Gridview.DataSource = Nothing
            records_Gridview.Refresh()
            records_Gridview.DataSource = obj.dt
            buttonsClass.add_buttons(records_Gridview)
            buttonsClass.HideColumns(records_Gridview)
        Else
            records_Gridview.DataSource = Nothing
        End If
    End Sub
    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        ' Header clicks have a row or column index of -1 and are ignored.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            ' Handle button click in the 'btn' column
            If records_Gridview.Columns(e.ColumnIndex).Name = "btn" Then
                Try
                    ' Extract the ID value from the selected row
                    If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                        ' The cell value goes through CInt and back to a string, so id_number
                        ' holds plain integer text that the later queries quote.
                        id_number = CStr(CInt(records_Gridview.Rows(e.RowIndex).Cells("id").Value))
                    Else
                        id_number = CStr(CInt(records_Gridview.Rows(e.RowIndex).Cells("id").Value))
                    End If
                    getData()
                Catch ex As Exception
                    ' Handle exceptions that might occur during data retrieval
                    MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ElseIf records_Gridview.Columns(e.ColumnIndex).Name = "delBtn" Then
                ' Handle button click in the 'delBtn' column
                Try
                    ' Deletion runs only on the default server and only after confirmation; the
                    ' grid is refreshed either way.
                    If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                        Dim deleteId As String = CStr(CInt(records_Gridview.Rows(e.RowIndex).Cells("id").Value))
                        If MsgBox(Class_MessageHelper.DeleteMessage, vbOKCancel) = vbOK Then
                            obj.execon("delete [vehicle_master] WHERE id='" & deleteId & "'")
                        End If
                    Else

                    End If

                    datafetch()
                Catch ex As Exception

                    MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub
    Private Sub getData()


        obj.cmd.Parameters.Clear()
        ' Text boxes are emptied first so no value from the previous record stays if the lookup
        ' finds no row.
        Class_clearText.ClearTextBoxes(Me)
        obj.cmd.Parameters.Clear()
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            If language = "AR" Then
                obj.gettable("SELECT a.[Id]   ,[vehicleNumber],[Istimara]     ,b.ledger_name_ar   ,[image] FROM [vehicle_master]A inner join account_ledger B on a.client_id=b.id  WHERE a.id='" & id_number & "'  and " & GetCompanyBranchFilter("a"))
            Else
                obj.gettable("SELECT a.[Id]   ,[vehicleNumber],[Istimara]     ,b.ledger_name   ,[image] FROM [vehicle_master]A inner join account_ledger B on a.client_id=b.id  WHERE a.id='" & id_number & "'  and " & GetCompanyBranchFilter("a"))
            End If
        Else
        End If
        If obj.dt.Rows.Count > 0 Then

            ' Values are read by position, matching the select order: Id, vehicleNumber, Istimara,
            ' ledger name, image.
            vehicleNumber_txt.Text = obj.dt.Rows(0).Item(1).ToString
            istimara_txt.Text = obj.dt.Rows(0).Item(2).ToString
            client_combobox.Text = obj.dt.Rows(0).Item(3).ToString
            ' A NULL image column reads as an empty string here.
            If obj.dt.Rows(0).Item(4).ToString = "" Then
                PictureBox1.Image = Nothing
            Else
                Dim data As Byte() = obj.dt.Rows(0).Item(4)
                ' The stream is left open because an image built by Image.FromStream needs its
                ' stream for as long as it lives.
                Dim ms As New MemoryStream(data)
                PictureBox1.Image = Image.FromStream(ms)
            End If
        Else
            ' When the id no longer exists, id_number is reset to the next free id so that a save
            ' inserts.
            new_code()
        End If
    End Sub

    Private Sub clear()
        ' Emptying id_number sends the next save down the insert path.
        id_number = ""
        vehicleNumber_txt.Text = ""
        istimara_txt.Text = ""
        client_combobox.Text = ""
        ' The old image is detached from the control before it is disposed, so the PictureBox
        ' never paints a disposed image.
        Dim oldImage As System.Drawing.Image = PictureBox1.Image
        PictureBox1.Image = Nothing
        If oldImage IsNot Nothing Then oldImage.Dispose()

        Me.ActiveControl = vehicleNumber_txt
    End Sub

    Private Sub exitBtn_Click(sender As Object, e As EventArgs) Handles exitBtn.Click
        Me.Close()
    End Sub
    Private Sub browsebtn_Click(sender As Object, e As EventArgs) Handles browsebtn.Click
        Try
            Dim dlg As New OpenFileDialog()
            ' Only jpg, jpeg and png files are offered.
            dlg.Filter = "chose image(*.jpg);*.jpeg;*.png|*.jpg;*.jpeg;*.png"

            If dlg.ShowDialog() = DialogResult.OK Then
                Dim oldImage As System.Drawing.Image = PictureBox1.Image
                ' Image.FromFile keeps the file open while the image lives; it is released when
                ' clear or imgClearBtn_Click disposes the image.
                PictureBox1.Image = System.Drawing.Image.FromFile(dlg.FileName)
                If oldImage IsNot Nothing Then oldImage.Dispose()
            End If
        Catch ex As Exception

            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub imgClearBtn_Click(sender As Object, e As EventArgs) Handles imgClearBtn.Click
        ' With no picture shown, the next save stores NULL in the image column.
        Dim oldImage As System.Drawing.Image = PictureBox1.Image
        PictureBox1.Image = Nothing
        If oldImage IsNot Nothing Then oldImage.Dispose()
    End Sub
End Class
