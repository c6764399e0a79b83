Imports System.Globalization
Imports System.IO
''' <summary>
''' Windows form for creating, editing and listing users. Every query it runs is scoped by
''' GetCompanyBranchFilter, so users, warehouses and the next free ID are all counted within the
''' current company and branch only.
''' </summary>
Public Class user_master
    ''' <summary>
    ''' Shared loop index; data_fetch uses it to walk the result rows.
    ''' </summary>
    Dim p As Integer
    Private obj As New Class1
    ''' <summary>
    ''' Stays empty until LoadPermission runs from the Load handler. showpassword_btn_Click checks
    ''' it again, so the "deny" and "read" checks also cover the password display, not only the save
    ''' button.
    ''' </summary>
    Dim userPermission As String = "" ' Current user's permission
    Dim UserId As String
    Dim username As String
    ''' <summary>
    ''' Exactly "AR" selects the Arabic warehouse column and Arabic input. Any other value,
    ''' including Nothing, falls to the English branch.
    ''' </summary>
    Dim language As String
    Dim MainFormShared As Form ' For storing the main form object
    Dim CompanyId As String
    Dim BranchId As String

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Callers append the result directly after "where" or "and", so it must be a complete
    ''' condition by itself. load_user_details passes "a" because that query joins two tables.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Paired with Decrypt. showpassword_btn_Click relies on Decrypt reversing what this produced
    ''' when the user was saved.
    ''' </summary>
    Public Shared Function Encrypt(clearText As String) As String
        Return ClassPasswordEncrypt.Encrypt(clearText)
    End Function

    Public Shared Function Decrypt(cipherText As String) As String
        Return ClassPasswordEncrypt.Decrypt(cipherText)
    End Function

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal. For example,
    ''' O'Neil becomes O''Neil. Nothing becomes an empty string instead of throwing.
    ''' </summary>
    Private Shared Function SqlText(value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Checks the required fields first, then checks that the username is unique, then that the two
    ''' password boxes match. It then builds one shared parameter set that every following insert or
    ''' update statement reuses. An existing ID takes the update path, which needs the current
    ''' password; a new ID takes the insert path.
    ''' </summary>
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            If USERIDTXT.Text = "" Then
                MsgBox("Pls enter the User ID ", MsgBoxStyle.Information, "Error")
                USERIDTXT.Focus()
            ElseIf usernametxt.Text = "" Then
                MsgBox("Pls enter the Username ", MsgBoxStyle.Information, "Error")
                usernametxt.Focus()
            ElseIf usrgrpcomb.Text = "" Then
                MsgBox("Pls assign the Group ", MsgBoxStyle.Information, "Error")
                usrgrpcomb.Focus()
            Else
                ' Excludes the row with the same userID, so re-saving a user under their own
                ' unchanged name does not count as a duplicate.
                obj.gettable("select  userID from [user_master] where Username = N'" & SqlText(usernametxt.Text) & "' AND userID <>'" & SqlText(USERIDTXT.Text) & "' and  " & GetCompanyBranchFilter("") & " ")
                If obj.dt.Rows.Count > 0 Then
                    MsgBox("Username Alerady Exist ", MsgBoxStyle.Information, "Error")
                    usernametxt.Focus()
                Else
                    If passwordtxt1.Text = passwordtxt2.Text Then
                        ' Clears parameters left by an earlier save so they don't sit beside the
                        ' ones added below.
                        obj.cmd.Parameters.Clear()

                        ' The combo shows warehouse names, so the ID is looked up by name in the
                        ' column for the active language. If no name matches, the ID is stored as
                        ' an empty string.
                        If language = "AR" Then
                            obj.gettable("select  id from [warehouse_master] where warehouseAR = N'" & SqlText(warehouse_comp.Text) & "'  and   " & GetCompanyBranchFilter("") & " ")
                            If obj.dt.Rows.Count > 0 Then
                                obj.cmd.Parameters.AddWithValue("@warehouse_id", obj.dt.Rows(0).Item(0).ToString())
                            Else
                                obj.cmd.Parameters.AddWithValue("@warehouse_id", "")
                            End If
                        Else
                            obj.gettable("select  id from [warehouse_master] where warehouseEN = N'" & SqlText(warehouse_comp.Text) & "'  and   " & GetCompanyBranchFilter("") & " ")
                            If obj.dt.Rows.Count > 0 Then
                                obj.cmd.Parameters.AddWithValue("@warehouse_id", obj.dt.Rows(0).Item(0).ToString())
                            Else
                                obj.cmd.Parameters.AddWithValue("@warehouse_id", "")
                            End If

                        End If

                        obj.cmd.Parameters.AddWithValue("@userid", USERIDTXT.Text)
                        obj.cmd.Parameters.AddWithValue("@user", usernametxt.Text)
                        ' Encrypt the password only if it has value
                        Dim plainPassword As String = passwordtxt1.Text.Trim()
                        ' An empty password is inserted as "" for new users. On update the
                        ' Password statement is skipped entirely, so the stored password is kept.
                        If Not String.IsNullOrEmpty(plainPassword) Then
                            obj.cmd.Parameters.AddWithValue("@password", Encrypt(plainPassword))
                        Else
                            obj.cmd.Parameters.AddWithValue("@password", "")
                        End If
                        obj.cmd.Parameters.AddWithValue("@group", usrgrpcomb.Text)
                        If status.Checked = True Then
                            obj.cmd.Parameters.AddWithValue("@status", "Yes")
                        Else
                            obj.cmd.Parameters.AddWithValue("@status", "No")
                        End If

                        obj.cmd.Parameters.AddWithValue("@company", Class_sharedData.company_id)
                        obj.cmd.Parameters.AddWithValue("@branch", Class_sharedData.branch_id)
                        ' Both timestamps are taken as 24-hour text in the format yyyy-MM-dd
                        ' HH:mm:ss.
                        obj.cmd.Parameters.AddWithValue("@editeddate", System.DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
                        obj.cmd.Parameters.AddWithValue("@date", System.DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
                        Dim imageData As Byte() = Nothing
                        ' Copies the displayed image into a new Bitmap and saves it as PNG, so the
                        ' bytes are PNG whatever format the file was loaded from.
                        If PictureBox1.Image IsNot Nothing Then
                            Using ms As New MemoryStream()
                                Using bmp As New Bitmap(PictureBox1.Image)
                                    bmp.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                                    imageData = ms.ToArray()
                                End Using
                            End Using
                        End If

                        ' No picture, or an empty byte array, stores a database null instead of
                        ' zero bytes.
                        If imageData IsNot Nothing AndAlso imageData.Length > 0 Then
                            ' Declared with an explicit Image type rather than AddWithValue, so a
                            ' null value still has a column type.
                            obj.cmd.Parameters.Add("@image", SqlDbType.Image).Value = imageData
                        Else
                            obj.cmd.Parameters.Add("@image", SqlDbType.Image).Value = DBNull.Value
                        End If
                        obj.cmd.Parameters.AddWithValue("@user_type", usr_type_comb.Text)
                        obj.cmd.Parameters.AddWithValue("@mobileNo", MobileNoTxt.Text.Trim())
                        obj.cmd.Parameters.AddWithValue("@whatsAppNo", WhatsAppNoxt.Text.Trim())
                        obj.cmd.Parameters.AddWithValue("@email", EmailTxt.Text.Trim())

                        ' This existence check chooses between update and insert. Because it is
                        ' scoped by company and branch, the same ID in another branch is treated
                        ' as a new user here.
                        obj.gettable("select * from [user_master]  where  USERID='" & SqlText(USERIDTXT.Text) & "'  and   " & GetCompanyBranchFilter("") & " ")

                        If obj.dt.Rows.Count > 0 Then
                            If MsgBox(Class_MessageHelper.updateMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                                Dim enteredPwd As String = currentpswrdtxt.Text.Trim()
                                ' The entered current password is compared both as typed and in
                                ' encrypted form, so it matches a row whether its password was
                                ' stored plain or encrypted. An empty entry is compared with "" in
                                ' both forms.
                                Dim encryptedPwd As String = If(String.IsNullOrEmpty(enteredPwd), "", Encrypt(enteredPwd))
                                obj.gettable("select * from [user_master]  where  USERID='" & SqlText(USERIDTXT.Text) & "' and (Password = N'" & SqlText(enteredPwd) & "' or Password = N'" & SqlText(encryptedPwd) & "')  and   " & GetCompanyBranchFilter("") & " ")

                                ' If no row matches, none of the updates below run and the record
                                ' stays unchanged.
                                If obj.dt.Rows.Count > 0 Then
                                    ' Each field is written by its own statement using the same
                                    ' parameter set. They run in this order, so if one throws, the
                                    ' catch at the end reports it and the later statements do not
                                    ' run.
                                    obj.execon("update [user_master] set Username = @user where userid=@userid  and   " & GetCompanyBranchFilter("") & " ")
                                    If Not String.IsNullOrEmpty(plainPassword) Then
                                        obj.execon("update [user_master] set Password = @password where userid=@userid  and   " & GetCompanyBranchFilter("") & " ")
                                    End If
                                    obj.execon("update [user_master] set group_name = @group where userid=@userid  and   " & GetCompanyBranchFilter("") & " ")
                                    obj.execon("update [user_master] set status = @status where userid=@userid  and   " & GetCompanyBranchFilter("") & " ")
                                    ' Receives "" when the warehouse name was not found above.
                                    obj.execon("update [user_master] set warehouse = @warehouse_id where userid=@userid  and   " & GetCompanyBranchFilter("") & " ")
                                    obj.execon("update [user_master] set image = @image where userid=@userid  and   " & GetCompanyBranchFilter("") & " ")
                                    obj.execon("update [user_master] set user_type = @user_type where userid=@userid  and   " & GetCompanyBranchFilter("") & " ")
                                    obj.execon("update [user_master] set mobileNo = @mobileNo where userid=@userid  and   " & GetCompanyBranchFilter("") & " ")
                                    obj.execon("update [user_master] set whatsAppNo = @whatsAppNo where userid=@userid  and   " & GetCompanyBranchFilter("") & " ")
                                    obj.execon("update [user_master] set email = @email where userid=@userid  and   " & GetCompanyBranchFilter("") & " ")
                                    obj.execon("update [user_master] set edit_date = @editeddate where userid=@userid  and   " & GetCompanyBranchFilter("") & " ")
                                Else
                                    MsgBox(" Current Password not Match", MsgBoxStyle.Information, "Error")
                                End If
                            End If
                        Else
                            ' New rows get the same moment in both date and edit_date.
                            If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                                obj.execon("insert into [user_master] ([userID]  ,[Username]   ,[Password] ,[group_name] ,[status] ,[warehouse]  ,[image]  ,[user_type]   ,[company]    ,[branch]   ,[date]  ,[edit_date], [mobileNo], [whatsAppNo], [email]) values (@userid,@user,@password,@group,@status,@warehouse_id,@image,@user_type,@company,@branch,@date,@editeddate,@mobileNo,@whatsAppNo,@email)")
                            End If
                        End If
                    Else
                        MsgBox("Password not Match", MsgBoxStyle.Information, "Error")
                        passwordtxt1.Focus()
                    End If
                End If
                ' Reached after a duplicate name, a password mismatch, a cancel, or a save. It is
                ' skipped only when a required field is empty.
                Call data_fetch()
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Same PNG conversion as the inline code in savebtn_Click. It returns Nothing when there is no
    ''' image.
    ''' </summary>
    Private Function GetImageData(ByVal image As Image) As Byte()
        If image Is Nothing Then Return Nothing
        Using ms As New MemoryStream()
            Using bmp As New Bitmap(image)
                bmp.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                Return ms.ToArray()
            End Using
        End Using
    End Function
    ''' <summary>
    ''' Re-applies the UI culture and input language that match the stored language setting when the
    ''' form closes.
    ''' </summary>
    Private Sub user_master_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If language = "AR" Then
            Call languageAR()
        Else
            Call languageEN()
        End If
    End Sub
    ''' <summary>
    ''' Sets the thread's UI culture and switches to the first installed input language.
    ''' </summary>
    Public Sub languageEN()
        Try
            Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo("EN")
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(0)
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Uses the second installed input language. With only one installed, the index throws and the
    ''' catch shows the message instead.
    ''' </summary>
    Public Sub languageAR()
        Try
            Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo("AR")
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(1)
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from scratch in UserID order. The seven added cells follow the SELECT
    ''' column order. Column widths are set only when at least one row came back.
    ''' </summary>
    Public Sub data_fetch()
        records_Gridview.Rows.Clear()
        obj.gettable("SELECT [UserID],[UserName],[group_name],[Status],user_type,[mobileNo],[email] FROM [user_master] where " & GetCompanyBranchFilter("") & " order by UserID asc")
        If obj.dt.Rows.Count > 0 Then
            For p = 0 To obj.dt.Rows.Count - 1
                ' Designation holds column 5, which is mobileNo. It and Email map database nulls
                ' to "".
                Dim Designation As String = If(IsDBNull(obj.dt.Rows(p).Item(5)), "", obj.dt.Rows(p).Item(5).ToString())
                Dim Email As String = If(IsDBNull(obj.dt.Rows(p).Item(6)), "", obj.dt.Rows(p).Item(6).ToString())
                records_Gridview.Rows.Add(obj.dt.Rows(p).Item(0).ToString(), obj.dt.Rows(p).Item(1).ToString(), obj.dt.Rows(p).Item(2).ToString(), obj.dt.Rows(p).Item(3).ToString(), obj.dt.Rows(p).Item(4).ToString(), Designation, Email)
            Next
            With records_Gridview.Columns(0)
                .Width = 50
            End With
            With records_Gridview.Columns(1)
                .Width = 140
            End With
            With records_Gridview.Columns(2)
                .Width = 120
            End With
            With records_Gridview.Columns(3)
                .Width = 65
            End With
            With records_Gridview.Columns(4)
                .Width = 100
            End With
            With records_Gridview.Columns(5)
                .Width = 110
            End With
            With records_Gridview.Columns(6)
                .Width = 150
            End With
        End If
    End Sub


    Private Sub themes()
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(Exitbtn, "exit")
        ClassThemeManager.StyleButton(clearBtn, "info")
        ClassThemeManager.StyleButton(RemoveBtn, "warning")
        ClassThemeManager.StyleButton(showpassword_btn, "secondary")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

    ''' <summary>
    ''' "deny" and "read" disable saving, while "modify" and "full permission" enable it. Any other
    ''' value, including an empty string, leaves the button as the designer set it.
    ''' </summary>
    Private Sub LoadPermission()
        Dim permissionMgr As New ClassPermission()
        userPermission = permissionMgr.GetPermission("User Master")

        Select Case userPermission
            Case "deny", "read"
                savebtn.Enabled = False
                Return
            Case "modify"
                savebtn.Enabled = True
            Case "full permission"
                savebtn.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Copies the shared session values first, because language decides which warehouse column is
    ''' loaded and which input language is applied. Permissions are applied last, after the grid is
    ''' filled.
    ''' </summary>
    Private Sub user_master_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            MainFormShared = Class_sharedData.MainForm
            UserId = Class_sharedData.UserId
            username = Class_sharedData.Username
            language = Class_sharedData.Language
            MainFormShared = Class_sharedData.MainForm
            CompanyId = Class_sharedData.company_id
            BranchId = Class_sharedData.branch_id
            themes()
            status.Checked = True
            If language = "AR" Then
                Call languageAR()
                ' The combo is bound to the result table and shows the names. savebtn_Click later
                ' turns the chosen name back into an ID.
                obj.gettable("select warehouseAR FROM [warehouse_master] where  " & GetCompanyBranchFilter("") & " order by id asc ")
                warehouse_comp.DataSource = obj.dt
                warehouse_comp.DisplayMember = "warehouseAR"
                warehouse_comp.ValueMember = "warehouseAR"
                ' -1 leaves no warehouse preselected for a new user.
                warehouse_comp.SelectedIndex = -1
            Else
                Call languageEN()
                obj.gettable("select warehouseEN FROM [warehouse_master]  where  " & GetCompanyBranchFilter("") & "  order by id asc")
                warehouse_comp.DataSource = obj.dt
                warehouse_comp.DisplayMember = "warehouseEN"
                warehouse_comp.ValueMember = "warehouseEN"
                warehouse_comp.SelectedIndex = -1
            End If
            ' The current-password field is hidden for new users. load_user_details shows it once
            ' an existing user is loaded, because updates require it.
            currentpswrdtxt.Visible = False
            Label6.Visible = False
            ' --- Initialize Show/Hide Password ---
            showpass_txt.Visible = False
            showpass_txt.ReadOnly = True
            MobileNoTxt.Text = ""
            WhatsAppNoxt.Text = ""
            EmailTxt.Text = ""
            Me.ActiveControl = USERIDTXT
            Call data_fetch()
            LoadPermission()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Loads one user into the form by ID. If the ID is not found, it calls ClearForm, which
    ''' replaces the typed ID with the next free one.
    ''' </summary>
    Sub load_user_details(uid As String)
        Try
            ' Join user_master with warehouse_master to get warehouse name
            obj.gettable("SELECT a.[Username],[group_name],a.[status],b.warehouseEN,b.warehouseAR,image,user_type,a.[mobileNo],a.[email],a.[whatsAppNo] FROM [user_master] A full outer join [warehouse_master] B on A.warehouse =b.ID where a.USERID='" & SqlText(uid) & "' and " & GetCompanyBranchFilter("a") & " ")

            ' The outer join keeps a user whose warehouse has no match; the warehouse name columns
            ' then come back null and are shown as empty.
            If obj.dt.Rows.Count > 0 Then
                USERIDTXT.Text = uid


                ' An existing user is loaded, so the current password is needed before
                ' savebtn_Click will update it.
                currentpswrdtxt.Visible = True
                Label6.Visible = True

                ' --- Reset & Hide Show Password UI ---
                showpass_txt.Visible = False
                showpass_txt.Text = ""
                showpassword_btn.Text = "Show Password"

                usernametxt.Text = If(IsDBNull(obj.dt.Rows(0).Item(0)), "", obj.dt.Rows(0).Item(0).ToString())

                usrgrpcomb.Text = If(IsDBNull(obj.dt.Rows(0).Item(1)), "", obj.dt.Rows(0).Item(1).ToString())
                Dim s As String = If(IsDBNull(obj.dt.Rows(0).Item(2)), "", obj.dt.Rows(0).Item(2).ToString())
                ' Only the exact stored text "Yes" checks the box; anything else, including null,
                ' leaves it unchecked.
                status.Checked = (s = "Yes")

                ' Column 4 is warehouseAR and column 3 is warehouseEN, following the SELECT order.
                If language = "AR" Then
                    warehouse_comp.Text = If(IsDBNull(obj.dt.Rows(0).Item(4)), "", obj.dt.Rows(0).Item(4).ToString())
                Else
                    warehouse_comp.Text = If(IsDBNull(obj.dt.Rows(0).Item(3)), "", obj.dt.Rows(0).Item(3).ToString())
                End If

                If IsDBNull(obj.dt.Rows(0).Item(5)) OrElse obj.dt.Rows(0).Item(5) Is Nothing Then
                    PictureBox1.Image = Nothing
                Else
                    Try
                        Dim imgData As Byte() = DirectCast(obj.dt.Rows(0).Item(5), Byte())
                        Using ms As New MemoryStream(imgData)
                            Using tempImage As Image = Image.FromStream(ms)
                                ' Image.FromStream needs its stream to stay open. Copying into a
                                ' new Bitmap lets the MemoryStream and the temporary image be
                                ' disposed safely.
                                PictureBox1.Image = New Bitmap(tempImage)
                            End Using
                        End Using
                    Catch ex As Exception
                        ' Bytes that cannot be decoded as an image leave the picture empty instead
                        ' of stopping the load.
                        PictureBox1.Image = Nothing
                    End Try
                End If

                usr_type_comb.Text = If(IsDBNull(obj.dt.Rows(0).Item(6)), "", obj.dt.Rows(0).Item(6).ToString())
                MobileNoTxt.Text = If(Not IsDBNull(obj.dt.Rows(0).Item(7)) AndAlso obj.dt.Rows(0).Item(7) IsNot Nothing, obj.dt.Rows(0).Item(7).ToString(), "")
                EmailTxt.Text = If(Not IsDBNull(obj.dt.Rows(0).Item(8)) AndAlso obj.dt.Rows(0).Item(8) IsNot Nothing, obj.dt.Rows(0).Item(8).ToString(), "")
                WhatsAppNoxt.Text = If(Not IsDBNull(obj.dt.Rows(0).Item(9)) AndAlso obj.dt.Rows(0).Item(9) IsNot Nothing, obj.dt.Rows(0).Item(9).ToString(), "")

            Else
                ClearForm()
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Key code 13 is Enter, which loads the typed ID. Leading and trailing spaces are trimmed
    ''' first.
    ''' </summary>
    Private Sub USERIDTXT_KeyPress(sender As Object, e As KeyPressEventArgs) Handles USERIDTXT.KeyPress
        If Asc(e.KeyChar) = 13 Then
            Call load_user_details(USERIDTXT.Text.Trim())
        End If
    End Sub
    Private Sub USERIDTXT_TextChanged(sender As Object, e As EventArgs) Handles USERIDTXT.TextChanged
    End Sub
    ''' <summary>
    ''' Enter moves focus in this order: username, password, confirm password, mobile, WhatsApp,
    ''' email, group, then the save button.
    ''' </summary>
    Private Sub usernametxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles usernametxt.KeyPress
        If Asc(e.KeyChar) = 13 Then
            Me.ActiveControl = passwordtxt1
        End If
    End Sub
    Private Sub usernametxt_TextChanged(sender As Object, e As EventArgs) Handles usernametxt.TextChanged
    End Sub
    Private Sub passwordtxt1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles passwordtxt1.KeyPress
        If Asc(e.KeyChar) = 13 Then
            Me.ActiveControl = passwordtxt2
        End If
    End Sub
    Private Sub passwordtxt1_TextChanged(sender As Object, e As EventArgs) Handles passwordtxt1.TextChanged
    End Sub
    Private Sub passwordtxt2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles passwordtxt2.KeyPress
        If Asc(e.KeyChar) = 13 Then
            Me.ActiveControl = MobileNoTxt
        End If
    End Sub
    ''' <summary>
    ''' Control characters pass the filter, so Backspace and Enter still work; Enter then moves
    ''' focus on.
    ''' </summary>
    Private Sub MobileNoTxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MobileNoTxt.KeyPress
        ' digits only
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then
            e.Handled = True
        End If
        If Asc(e.KeyChar) = 13 Then
            Me.ActiveControl = WhatsAppNoxt
        End If
    End Sub
    Private Sub EmailTxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles EmailTxt.KeyPress
        If Asc(e.KeyChar) = 13 Then
            Me.ActiveControl = usrgrpcomb
        End If
    End Sub
    Private Sub passwordtxt2_TextChanged(sender As Object, e As EventArgs) Handles passwordtxt2.TextChanged
    End Sub
    Private Sub usrgrpcomb_KeyPress(sender As Object, e As KeyPressEventArgs) Handles usrgrpcomb.KeyPress
        If Asc(e.KeyChar) = 13 Then
            Me.ActiveControl = savebtn
        End If
    End Sub
    Private Sub usrgrpcomb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles usrgrpcomb.SelectedIndexChanged
    End Sub
    Private Sub Exitbtn_Click(sender As Object, e As EventArgs) Handles Exitbtn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The image is copied into a new Bitmap so the file is no longer needed once the FileStream
    ''' closes.
    ''' </summary>
    Private Sub browsebtn_Click(sender As Object, e As EventArgs) Handles browsebtn.Click
        Try
            Dim openFileDialog As New OpenFileDialog()
            openFileDialog.Filter = "Image Files (*.jpg;*.jpeg;*.png;*.bmp)|*.jpg;*.jpeg;*.png;*.bmp"
            If openFileDialog.ShowDialog() = DialogResult.OK Then
                Using fs As New FileStream(openFileDialog.FileName, FileMode.Open, FileAccess.Read)
                    Using img As Image = Image.FromStream(fs)
                        PictureBox1.Image = New Bitmap(img)
                    End Using
                End Using
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick

    End Sub

    ''' <summary>
    ''' A click on any cell loads the user whose ID is in column 0. Header clicks have RowIndex -1
    ''' and are ignored.
    ''' </summary>
    Private Sub records_Gridview_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellClick
        Try
            If e.RowIndex >= 0 AndAlso e.RowIndex < records_Gridview.Rows.Count Then
                Dim userIdCell = records_Gridview.Rows(e.RowIndex).Cells(0)
                If userIdCell IsNot Nothing AndAlso userIdCell.Value IsNot Nothing AndAlso Not IsDBNull(userIdCell.Value) Then
                    Dim selectedUserId As String = userIdCell.Value.ToString().Trim()
                    If Not String.IsNullOrEmpty(selectedUserId) Then
                        load_user_details(selectedUserId)
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Only clears the displayed picture. The next save stores a null image for this user.
    ''' </summary>
    Private Sub RemoveBtn_Click(sender As Object, e As EventArgs) Handles RemoveBtn.Click
        PictureBox1.Image = Nothing
    End Sub
    ''' <summary>
    ''' Proposes the next ID as the highest existing ID plus one. For example, a maximum of "7"
    ''' gives 8. No rows or a null maximum gives 1. A maximum that isn't a whole number makes
    ''' TryParse set 0, which also gives 1.
    ''' </summary>
    Public Sub ClearForm()
        Try

            obj.gettable("SELECT MAX(USERID) FROM [user_master] where " & GetCompanyBranchFilter("") & " ")
            Dim nextUserId As Integer = 1
            If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0).Item(0)) Then
                Integer.TryParse(obj.dt.Rows(0).Item(0).ToString(), nextUserId)
                nextUserId += 1
            End If
            USERIDTXT.Text = nextUserId.ToString()
            usernametxt.Text = ""
            passwordtxt1.Text = ""
            passwordtxt2.Text = ""
            currentpswrdtxt.Text = ""
            currentpswrdtxt.Visible = False
            Label6.Visible = False
            showpass_txt.Visible = False
            showpass_txt.Text = ""
            showpassword_btn.Text = "Show Password"
            MobileNoTxt.Text = ""
            WhatsAppNoxt.Text = ""
            EmailTxt.Text = ""
            usrgrpcomb.SelectedIndex = -1
            usrgrpcomb.Text = ""
            usr_type_comb.SelectedIndex = -1
            usr_type_comb.Text = ""
            warehouse_comp.SelectedIndex = -1
            status.Checked = True
            PictureBox1.Image = Nothing
            records_Gridview.ClearSelection()
            Me.ActiveControl = usernametxt
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub clearBtn_Click(sender As Object, e As EventArgs) Handles clearBtn.Click
        ClearForm()
    End Sub

    ''' <summary>
    ''' Toggles the password display. It hides the password only when the box is visible and not
    ''' empty; in every other case it reads the stored value again and shows it.
    ''' </summary>
    Private Sub showpassword_btn_Click(sender As Object, e As EventArgs) Handles showpassword_btn.Click
        Try
            If userPermission = "deny" OrElse userPermission = "read" Then
                MsgBox("You do not have permission to view passwords", MsgBoxStyle.Information, "Info")
                Return
            End If
            If String.IsNullOrEmpty(USERIDTXT.Text) Then
                MsgBox("Please enter or select a User ID", MsgBoxStyle.Information, "Info")
                Return
            End If

            If showpass_txt.Visible AndAlso Not String.IsNullOrEmpty(showpass_txt.Text) Then
                showpass_txt.Visible = False
                showpassword_btn.Text = "Show Password"
            Else
                ' Reads the saved row by ID, not the password boxes, so unsaved edits are not
                ' shown.
                obj.gettable("SELECT [Password] FROM [user_master] WHERE USERID='" & SqlText(USERIDTXT.Text.Trim()) & "' AND " & GetCompanyBranchFilter("") & " ")

                If obj.dt.Rows.Count > 0 Then
                    Dim encryptedPwd As String = If(IsDBNull(obj.dt.Rows(0).Item(0)), "", obj.dt.Rows(0).Item(0).ToString())
                    If Not String.IsNullOrEmpty(encryptedPwd) Then
                        Try
                            showpass_txt.Text = Decrypt(encryptedPwd)
                        Catch ex As Exception
                            ' When Decrypt throws, the stored text is shown as it is.
                            showpass_txt.Text = encryptedPwd ' in case password was stored differently
                        End Try
                    Else
                        showpass_txt.Text = ""
                    End If
                    showpass_txt.Visible = True
                    showpassword_btn.Text = "Hide Password"
                Else
                    MsgBox("User not found", MsgBoxStyle.Information, "Info")
                End If
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub


    Private Sub showpass_txt_TextChanged(sender As Object, e As EventArgs) Handles showpass_txt.TextChanged
    End Sub
    Private Sub MobileNoTxt_TextChanged(sender As Object, e As EventArgs) Handles MobileNoTxt.TextChanged
    End Sub

    Private Sub WhatsAppNoxt_TextChanged(sender As Object, e As EventArgs) Handles WhatsAppNoxt.TextChanged

    End Sub

    ''' <summary>
    ''' Same digits-only filter as MobileNoTxt. Enter moves focus to the email box.
    ''' </summary>
    Private Sub WhatsAppNoxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles WhatsAppNoxt.KeyPress
        Try
            If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then
                ' Block any non-numeric input
                e.Handled = True
            End If

            If Asc(e.KeyChar) = 13 Then
                ' Move to next control (Email) on Enter
                Me.ActiveControl = EmailTxt
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

End Class
