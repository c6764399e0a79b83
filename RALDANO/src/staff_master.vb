Imports System.IO
Imports System.Drawing.Imaging
Public Class staff_master
    ''' <summary>
    ''' Every query on this form goes through this one object. Results of gettable are read from
    ''' obj.dt, and parameters added to obj.cmd stay there until something clears them. That is how
    ''' save_salary_details can reuse the values save added.
    ''' </summary>
    Dim obj As New Class1

    ''' <summary>
    ''' Resets the entry controls and empties the six salary baselines. A record saved after clear()
    ''' then compares its salary fields against "", so any filled field produces a salary history
    ''' row. staff_id_txt is not touched here, so callers blank it themselves where needed.
    ''' </summary>
    Public Sub clear()
        overtime_cal_comb.Text = ""
        over_time_txt.Text = ""
        date_of_birth.Value = Now
        first_name_txt.Text = ""
        second_name_txt.Text = ""
        third_name_txt.Text = ""
        place_txt.Text = ""
        po_txt.Text = ""
        district_txt.Text = ""
        state_txt.Text = ""
        country_txt.Text = ""
        mobile_txt.Text = ""
        email_txt.Text = ""
        male_rad.Checked = True
        basic_salary_txt.Text = ""
        HRA_txt.Text = ""
        Food_allowance_txt.Text = ""
        transportation_txt.Text = ""
        commission_txt.Text = ""
        joining_date.Value = Now
        id1.Text = ""
        id2.Text = ""
        id3.Text = ""
        login_id_txt.Text = ""
        ' The image is detached from the PictureBox before Dispose, so the control never holds a
        ' disposed Image.
        Dim old_img As Image = PictureBox1.Image
        PictureBox1.Image = Nothing
        If old_img IsNot Nothing Then old_img.Dispose()
        ' Emptying the baselines keeps values from a previously loaded staff member from being
        ' compared against a new record's fields.
        basic_salary_str = ""
        HRA_str = ""
        Food_allowance_str = ""
        transportation_str = ""
        commission_str = ""
        overtime_str = ""
    End Sub
    ''' <summary>
    ''' Builds every parameter on obj.cmd, then inserts one staff_master row. For an existing id,
    ''' savebtn_Click has already deleted the old row inside an open transaction. Errors are
    ''' rethrown so that caller can roll back.
    ''' </summary>
    Public Sub save()
        Try
            ' obj.cmd keeps parameters from earlier commands. Without this Clear, a second save on
            ' the same form would add duplicate parameter names.
            obj.cmd.Parameters.Clear()
            ' Finds the logged-in user's ID from the name shown in the main form's status label.
            ' Quotes are doubled so a name containing an apostrophe stays inside the SQL literal.
            ' If no row matches, @user is never added, and the insert below, which names @user,
            ' returns error text and save throws.
            obj.gettable("select  userID from [user_master] where Username =N'" & Replace(inventory_management.ToolStripStatusLabel3.Text, "'", "''") & "' ")
            If obj.dt.Rows.Count > 0 Then
                obj.cmd.Parameters.AddWithValue("@user", obj.dt.Rows(0)(0).ToString)
            End If
            obj.cmd.Parameters.AddWithValue("@staff_id", staff_id_txt.Text)
            obj.cmd.Parameters.AddWithValue("@first_name", first_name_txt.Text)
            obj.cmd.Parameters.AddWithValue("@second_name", second_name_txt.Text)
            obj.cmd.Parameters.AddWithValue("@last_name", third_name_txt.Text)
            obj.cmd.Parameters.AddWithValue("@place", place_txt.Text)
            obj.cmd.Parameters.AddWithValue("@post", po_txt.Text)
            obj.cmd.Parameters.AddWithValue("@district", district_txt.Text)
            obj.cmd.Parameters.AddWithValue("@state", state_txt.Text)
            obj.cmd.Parameters.AddWithValue("@country", country_txt.Text)

            ' Gender is stored as the literal "Male" or "Female". When a record loads, anything
            ' other than "Male" selects female_rad.
            If male_rad.Checked Then
                obj.cmd.Parameters.AddWithValue("@gender", "Male")
            Else
                obj.cmd.Parameters.AddWithValue("@gender", "Female")
            End If
            obj.cmd.Parameters.AddWithValue("@dateof_birth", date_of_birth.Value)
            obj.cmd.Parameters.AddWithValue("@mobile", mobile_txt.Text)
            obj.cmd.Parameters.AddWithValue("@email", email_txt.Text)
            ' An empty amount is sent as the number 0. Non-empty text is passed as a string for
            ' the server to convert. The KeyPress filters limit typed characters to digits, '.',
            ' '-' and control keys. The same pattern repeats for HRA, food, transportation and
            ' commission.
            If basic_salary_txt.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@basic_salary", 0)
            Else
                obj.cmd.Parameters.AddWithValue("@basic_salary", basic_salary_txt.Text)
            End If
            If HRA_txt.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@hra", 0)
            Else
                obj.cmd.Parameters.AddWithValue("@hra", HRA_txt.Text)

            End If
            If Food_allowance_txt.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@food_a", 0)
            Else
                obj.cmd.Parameters.AddWithValue("@food_a", Food_allowance_txt.Text)

            End If
            If transportation_txt.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@transportation", 0)
            Else
                obj.cmd.Parameters.AddWithValue("@transportation", transportation_txt.Text)

            End If
            If commission_txt.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@commission", 0)
            Else
                obj.cmd.Parameters.AddWithValue("@commission", commission_txt.Text)

            End If
            obj.cmd.Parameters.AddWithValue("@joining_date", joining_date.Value)
            obj.cmd.Parameters.AddWithValue("@designation", designation_txt.Text)
            obj.cmd.Parameters.AddWithValue("@id1", id1.Text)
            obj.cmd.Parameters.AddWithValue("@id2", id2.Text)
            obj.cmd.Parameters.AddWithValue("@id3", id3.Text)


            ' A loaded or browsed photo is written in its own RawFormat, so a JPEG stays JPEG
            ' bytes. With no photo, the Else path ends with a DBNull typed as VarBinary(max).
            Dim ms As New System.IO.MemoryStream

            If Not PictureBox1.Image Is Nothing Then
                PictureBox1.Image.Save(ms, PictureBox1.Image.RawFormat)
                Dim data As Byte() = ms.ToArray()
                ms.Close()
                ' The SqlDbType.Image enum passed to AddWithValue is replaced at once through
                ' .Value, so the parameter carries the byte array.
                obj.cmd.Parameters.AddWithValue("@image", SqlDbType.Image).Value = data

            Else
                Dim imgData As Object
                If PictureBox1.Image IsNot Nothing Then
                    imgData = GetImageData(PictureBox1.Image)
                Else
                    imgData = DBNull.Value
                End If
                ' Size -1 declares a max-length binary parameter, so the null still has a binary
                ' type.
                obj.cmd.Parameters.Add("@image", SqlDbType.VarBinary, -1).Value = imgData
            End If
            ' save_salary_details reuses @dateof_entry, so the staff row and its salary history
            ' row get the same timestamp.
            obj.cmd.Parameters.AddWithValue("@dateof_entry", DateTime.Now)
            obj.cmd.Parameters.AddWithValue("@overtime_mode", overtime_cal_comb.Text)
            ' An empty overtime rate is sent as "0". The rate is always empty unless the mode is
            ' "Fixed Per Hour", because the mode handler blanks and disables it otherwise.
            obj.cmd.Parameters.AddWithValue("@overtime_calc", If(over_time_txt.Text = "", "0", over_time_txt.Text))
            obj.cmd.Parameters.AddWithValue("@login_id", login_id_txt.Text)
            ' The insert has no column list, so its 29 values must stay in the table's column
            ' order. Adding or moving a column in staff_master means editing this list in step.
            ' Note that @user and @dateof_entry sit between @image and @overtime_mode.
            Dim res As String = obj.execon("insert into [staff_master] values (@staff_id,@first_name,@second_name,@last_name,@place,@post,@district,@state,@country,@gender, @dateof_birth,@mobile,@email,@basic_salary,@hra,@food_a,@transportation,@commission,@joining_date,@designation,@id1,@id2,@id3,@image,@user,@dateof_entry,@overtime_mode,@overtime_calc,@login_id)")
            ' execon returns the error text instead of throwing.
            If Not IsNumeric(res) Then Throw New Exception(res)

            ' At most one salary history row is written per save, even when several fields
            ' changed, because the chain stops at the first difference. The comparison is exact
            ' text. Example: baseline "5000.00" from the database and a typed "5000" differ, so a
            ' history row is written. Leaving every field untouched writes none.
            If basic_salary_str <> basic_salary_txt.Text Then
                save_salary_details()
            ElseIf HRA_str <> HRA_txt.Text Then
                save_salary_details()
            ElseIf Food_allowance_str <> Food_allowance_txt.Text Then
                save_salary_details()
            ElseIf transportation_str <> transportation_txt.Text Then
                save_salary_details()
            ElseIf commission_str <> commission_txt.Text Then
                save_salary_details()
            ElseIf overtime_str <> over_time_txt.Text Then
                save_salary_details()
            End If


        Catch ex As Exception
            ' savebtn_Click shows the error and keeps the entered data on the form.
            Throw
        End Try

    End Sub
    Private Sub save_salary_details()
        Dim SN As Integer = New Integer()
        SN = 0
        ' SN numbers history rows per staff member. Example: rows with SN 1, 2 and 3 give SN 4.
        ' With no rows, MAX returns NULL, whose ToString equals DBNull's empty text, so SN is 1.
        obj.gettable("SELECT max(SN) FROM [staff_salary_details] WHERE staff_id='" & Replace(staff_id_txt.Text, "'", "''") & "'")
        ' No row comes back when the query fails, as where staff_salary_details is missing; the
        ' history insert below then fails without stopping the staff save.
        If obj.dt.Rows.Count = 0 OrElse obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
            SN = 1

        Else
            ' VB converts the text "3" to a number, adds 1, and stores 4 in the Integer.
            SN = obj.dt.Rows(0)(0).ToString + 1
        End If
        obj.cmd.Parameters.AddWithValue("@SN", SN)
        obj.execon("insert into [staff_salary_details] values (@staff_id,@SN,@dateof_entry,@basic_salary,@hra,@food_a,@transportation,@commission,@overtime_mode,@overtime_calc)")


    End Sub
    ''' <summary>
    ''' Encodes any Image as BMP bytes through a memory stream that is disposed on return.
    ''' </summary>
    Private Function GetImageData(ByVal image As Image) As Byte()
        Using ms As New MemoryStream()
            image.Save(ms, ImageFormat.Bmp)
            Return ms.ToArray()
        End Using
    End Function
    ''' <summary>
    ''' Proposes the next numeric staff id. Ids that ISNUMERIC rejects count as 0, and the largest
    ''' numeric id plus one goes into the box. Example: ids "1", "2" and "A7" give 3. An empty table
    ''' gives NULL, so the box gets 1.
    ''' </summary>
    Private Sub newstaff_id()
        obj.gettable("SELECT MAX(CAST(CASE WHEN ISNUMERIC(staff_id) = 1 THEN staff_id ELSE '0' END AS INT)) FROM [staff_master]")

        If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
            ' The Integer is converted to text by the implicit assignment to Text.
            staff_id_txt.Text = 1
        Else
            staff_id_txt.Text = obj.dt.Rows(0)(0).ToString + 1
        End If

    End Sub
    ''' <summary>
    ''' Applies the permission stored for the user's group on the 'Staff_master' screen. "deny"
    ''' blocks entry, saving, deleting and photo changes. "read" blocks save and delete. "modify"
    ''' blocks only delete. "full permission", any other value or no row leaves every control
    ''' enabled. The grid is filled afterwards in every case.
    ''' </summary>
    Private Sub staff_master_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only the first returned row is examined if the user's group has several entries for this
        ' screen.
        obj.gettable("SELECT  a.[permision]   FROM [security_master]A inner join [user_master] B on a.group_name =b.[group_name] where b.Username= N'" & Replace(inventory_management.ToolStripStatusLabel3.Text, "'", "''") & "' and a.[screen_name]='Staff_master'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = "deny" Then
                savebtn.Enabled = False
                deletebtn.Enabled = False
                staff_id_txt.Enabled = False
                first_name_txt.Enabled = False
                browsebtn.Enabled = False
                Button1.Enabled = False
            ElseIf obj.dt.Rows(0)(0).ToString = "read" Then
                savebtn.Enabled = False
                deletebtn.Enabled = False
            ElseIf obj.dt.Rows(0)(0).ToString = "modify" Then
                deletebtn.Enabled = False
            ElseIf obj.dt.Rows(0)(0).ToString = "full permission" Then


            End If
        Else
        End If
        Call staff_data_fetch()
    End Sub

    ''' <summary>
    ''' Checks the two required fields, then asks for confirmation. An existing id is replaced by
    ''' delete plus insert inside a transaction. A new id is inserted without one. clear() runs only
    ''' after save returns, so on an exception the entered data stays on the form.
    ''' </summary>
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            If staff_id_txt.Text = "" Then
                MessageBox.Show("Staff ID Missing..!!")
                staff_id_txt.Focus()
                Exit Sub
            End If
            If first_name_txt.Text = "" Then
                MessageBox.Show("Staff First Name Missing..!!")
                first_name_txt.Focus()
                Exit Sub
            End If
            ' This existence check decides between the replace path and the plain insert path.
            obj.gettable("SELECT staff_id FROM [staff_master] WHERE staff_id='" & Replace(staff_id_txt.Text, "'", "''") & "'")
            If obj.dt.Rows.Count > 0 Then
                If MsgBox(inventory_management.save_msg, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    ' The delete and save's inserts share one transaction, so a failed insert
                    ' leaves the old record.
                    obj.cmd.Transaction = obj.getconn().BeginTransaction()
                    ' The old row is deleted before save inserts the same staff_id, so the table
                    ' does not end up with two rows for one id.
                    obj.execon("delete [staff_master] WHERE staff_id='" & Replace(staff_id_txt.Text, "'", "''") & "'")
                    Call save()
                    obj.CommitTransaction()
                    Call clear()
                    staff_id_txt.Text = ""
                    Me.ActiveControl = staff_id_txt

                End If
            Else
                If MsgBox(inventory_management.save_msg, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    Call save()
                    Call clear()
                    staff_id_txt.Text = ""
                    Me.ActiveControl = staff_id_txt
                End If
            End If
            ' Refreshes the grid after every pass, including when the user cancels the
            ' confirmation.
            staff_data_fetch()
        Catch ex As Exception
            obj.RollbackTransaction()
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Deletes only when the id exists and the user confirms. Only the staff_master row is touched
    ''' here. The grid is refreshed either way.
    ''' </summary>
    Private Sub deletebtn_Click(sender As Object, e As EventArgs) Handles deletebtn.Click
        Try
            obj.cmd.Parameters.Clear()
            obj.gettable("SELECT staff_id   FROM [staff_master] WHERE staff_id='" & Replace(staff_id_txt.Text, "'", "''") & "'")
            If obj.dt.Rows.Count > 0 Then
                If MsgBox(inventory_management.del_msg, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    obj.execon("delete [staff_master] WHERE staff_id='" & Replace(staff_id_txt.Text, "'", "''") & "'")
                    Call clear()
                    staff_id_txt.Text = ""
                    Me.ActiveControl = staff_id_txt
                End If
            Else

            End If

            Call staff_data_fetch()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try

    End Sub


    ''' <summary>
    ''' Typed characters are limited to digits, '.', '-' and control keys, and the second check
    ''' rejects a '.' when the current text already has one. Example: with "12.5" in the box, a
    ''' typed '.' is dropped. Enter moves on to designation. The five salary boxes below use the
    ''' same filter.
    ''' </summary>
    Private Sub over_time_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles over_time_txt.KeyPress
        If (Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso Not e.KeyChar = "."c AndAlso Not e.KeyChar = "-"c) Then
            e.Handled = True
        End If

        ' only allow one decimal point 
        If (e.KeyChar = "."c AndAlso TryCast(sender, TextBox).Text.IndexOf("."c) > -1) Then
            e.Handled = True
        End If
        If (Asc(e.KeyChar) = 13) Then
            designation_txt.Focus()
        End If
    End Sub

    Private Sub over_time_txt_TextChanged(sender As Object, e As EventArgs) Handles over_time_txt.TextChanged

    End Sub

    Private Sub overtime_cal_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles overtime_cal_comb.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Only "Fixed Per Hour" lets a rate be entered. Every mode change blanks the rate. Because of
    ''' that, staff_id_txt_KeyPress sets the mode before the rate, so the loaded rate is not wiped.
    ''' </summary>
    Private Sub overtime_cal_comb_SelectedValueChanged(sender As Object, e As EventArgs) Handles overtime_cal_comb.SelectedValueChanged
        If overtime_cal_comb.Text = "Fixed Per Hour" Then
            over_time_txt.Enabled = True
            over_time_txt.Text = ""

        Else
            over_time_txt.Enabled = False
            over_time_txt.Text = ""
        End If
    End Sub

    Private Sub Food_allowance_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Food_allowance_txt.KeyPress
        If (Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso Not e.KeyChar = "."c AndAlso Not e.KeyChar = "-"c) Then
            e.Handled = True
        End If

        ' only allow one decimal point 
        If (e.KeyChar = "."c AndAlso TryCast(sender, TextBox).Text.IndexOf("."c) > -1) Then
            e.Handled = True
        End If
        If (Asc(e.KeyChar) = 13) Then
            transportation_txt.Focus()
        End If
    End Sub

    Private Sub Food_allowance_txt_TextChanged(sender As Object, e As EventArgs) Handles Food_allowance_txt.TextChanged

    End Sub

    Private Sub transportation_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles transportation_txt.KeyPress
        If (Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso Not e.KeyChar = "."c AndAlso Not e.KeyChar = "-"c) Then
            e.Handled = True
        End If

        ' only allow one decimal point 
        If (e.KeyChar = "."c AndAlso TryCast(sender, TextBox).Text.IndexOf("."c) > -1) Then
            e.Handled = True
        End If
        If (Asc(e.KeyChar) = 13) Then
            commission_txt.Focus()
        End If
    End Sub

    Private Sub transportation_txt_TextChanged(sender As Object, e As EventArgs) Handles transportation_txt.TextChanged

    End Sub

    Private Sub HRA_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles HRA_txt.KeyPress
        If (Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso Not e.KeyChar = "."c AndAlso Not e.KeyChar = "-"c) Then
            e.Handled = True
        End If

        ' only allow one decimal point 
        If (e.KeyChar = "."c AndAlso TryCast(sender, TextBox).Text.IndexOf("."c) > -1) Then
            e.Handled = True
        End If
        If (Asc(e.KeyChar) = 13) Then
            Food_allowance_txt.Focus()
        End If
    End Sub

    Private Sub HRA_txt_TextChanged(sender As Object, e As EventArgs) Handles HRA_txt.TextChanged

    End Sub

    ''' <summary>
    ''' This control and state_txt react to Keys.Enter in KeyDown, while the text boxes test
    ''' character 13 in KeyPress. Both move focus to the next field.
    ''' </summary>
    Private Sub designation_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles designation_txt.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = id1

        End If
    End Sub

    Private Sub designation_txt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles designation_txt.SelectedIndexChanged

    End Sub


    ''' <summary>
    ''' The last stop of the Enter chain, which runs first name, second, third, place, post office,
    ''' district, state, country, mobile, email, basic, HRA, food, transportation, commission,
    ''' overtime mode, then rate, designation, id1, id2, id3 and finally the save button.
    ''' </summary>
    Private Sub id3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles id3.KeyPress
        If (Asc(e.KeyChar) = 13) Then
            savebtn.Focus()
        End If
    End Sub

    Private Sub id3_TextChanged(sender As Object, e As EventArgs) Handles id3.TextChanged

    End Sub

    Private Sub id2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles id2.KeyPress
        If (Asc(e.KeyChar) = 13) Then
            id3.Focus()
        End If
    End Sub

    Private Sub id2_TextChanged(sender As Object, e As EventArgs) Handles id2.TextChanged

    End Sub

    Private Sub id1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles id1.KeyPress
        If (Asc(e.KeyChar) = 13) Then
            id2.Focus()
        End If
    End Sub

    Private Sub id1_TextChanged(sender As Object, e As EventArgs) Handles id1.TextChanged

    End Sub

    Private Sub commission_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles commission_txt.KeyPress
        If (Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso Not e.KeyChar = "."c AndAlso Not e.KeyChar = "-"c) Then
            e.Handled = True
        End If

        ' only allow one decimal point 
        If (e.KeyChar = "."c AndAlso TryCast(sender, TextBox).Text.IndexOf("."c) > -1) Then
            e.Handled = True
        End If
        If (Asc(e.KeyChar) = 13) Then
            overtime_cal_comb.Focus()
        End If
    End Sub

    Private Sub commission_txt_TextChanged(sender As Object, e As EventArgs) Handles commission_txt.TextChanged

    End Sub

    Private Sub basic_salary_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles basic_salary_txt.KeyPress
        If (Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso Not e.KeyChar = "."c AndAlso Not e.KeyChar = "-"c) Then
            e.Handled = True
        End If

        ' only allow one decimal point 
        If (e.KeyChar = "."c AndAlso TryCast(sender, TextBox).Text.IndexOf("."c) > -1) Then
            e.Handled = True
        End If
        If (Asc(e.KeyChar) = 13) Then
            HRA_txt.Focus()
        End If
    End Sub

    Private Sub basic_salary_txt_TextChanged(sender As Object, e As EventArgs) Handles basic_salary_txt.TextChanged

    End Sub

    Private Sub email_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles email_txt.KeyPress
        If (Asc(e.KeyChar) = 13) Then
            basic_salary_txt.Focus()
        End If
    End Sub

    Private Sub email_txt_TextChanged(sender As Object, e As EventArgs) Handles email_txt.TextChanged

    End Sub

    Private Sub mobile_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles mobile_txt.KeyPress
        If (Asc(e.KeyChar) = 13) Then
            email_txt.Focus()
        End If
    End Sub

    Private Sub mobile_txt_TextChanged(sender As Object, e As EventArgs) Handles mobile_txt.TextChanged

    End Sub

    Private Sub country_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles country_txt.KeyPress
        If (Asc(e.KeyChar) = 13) Then
            mobile_txt.Focus()
        End If
    End Sub

    Private Sub country_txt_TextChanged(sender As Object, e As EventArgs) Handles country_txt.TextChanged

    End Sub

    Private Sub state_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles state_txt.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = country_txt

        End If
    End Sub

    Private Sub state_txt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles state_txt.SelectedIndexChanged

    End Sub

    Private Sub district_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles district_txt.KeyPress
        If (Asc(e.KeyChar) = 13) Then
            state_txt.Focus()
        End If
    End Sub

    Private Sub district_txt_TextChanged(sender As Object, e As EventArgs) Handles district_txt.TextChanged

    End Sub

    Private Sub po_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles po_txt.KeyPress
        If (Asc(e.KeyChar) = 13) Then
            district_txt.Focus()
        End If
    End Sub

    Private Sub po_txt_TextChanged(sender As Object, e As EventArgs) Handles po_txt.TextChanged

    End Sub


    Private Sub place_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles place_txt.KeyPress
        If (Asc(e.KeyChar) = 13) Then
            po_txt.Focus()
        End If
    End Sub

    Private Sub place_txt_TextChanged(sender As Object, e As EventArgs) Handles place_txt.TextChanged

    End Sub

    Private Sub third_name_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles third_name_txt.KeyPress
        If (Asc(e.KeyChar) = 13) Then
            place_txt.Focus()
        End If
    End Sub

    Private Sub third_name_txt_TextChanged(sender As Object, e As EventArgs) Handles third_name_txt.TextChanged

    End Sub

    Private Sub second_name_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles second_name_txt.KeyPress
        If (Asc(e.KeyChar) = 13) Then
            third_name_txt.Focus()
        End If
    End Sub

    Private Sub second_name_txt_TextChanged(sender As Object, e As EventArgs) Handles second_name_txt.TextChanged

    End Sub

    Private Sub first_name_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles first_name_txt.KeyPress
        If (Asc(e.KeyChar) = 13) Then
            second_name_txt.Focus()
        End If
    End Sub

    Private Sub first_name_txt_TextChanged(sender As Object, e As EventArgs) Handles first_name_txt.TextChanged

    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' These six fields hold the salary values as last loaded by staff_id_txt_KeyPress, and save
    ''' compares them against the boxes. Before any load or clear they are Nothing, which VB's
    ''' &lt;&gt; treats as "". In that state, only non-empty fields count as changed.
    ''' </summary>
    Dim basic_salary_str As String
    Dim HRA_str As String
    Dim Food_allowance_str As String
    Dim transportation_str As String
    Dim commission_str As String
    Dim overtime_str As String
    ''' <summary>
    ''' Enter looks up the typed id. A match fills the form and the salary baselines. No match
    ''' clears the form but keeps the typed id, unless auto numbering replaces it, then moves focus
    ''' to first name.
    ''' </summary>
    Private Sub staff_id_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles staff_id_txt.KeyPress
        Try
            If (Asc(e.KeyChar) = 13) Then
                ' The fields below read columns by position, so indexes 0 to 26 depend on this
                ' select list's order.
                obj.gettable("SELECT  [staff_id] ,[first_name] ,[second_name] ,[third_name] ,[place] ,[po] ,[dist] ,[state] ,[country] ,[gender],[date_of_birth],[mobile_no],[email_id] ,[basic_salary] ,[HRA] ,[food_allowance],[transportation_A],[commision] ,[joining_date],[designation] ,[id1] ,[id2] ,[id3],[photo] ,[overtime_mode]  ,[overtime_rate],[Login_id] FROM [staff_master]   where  staff_id='" & Replace(staff_id_txt.Text, "'", "''") & "'")
                If obj.dt.Rows.Count > 0 Then
                    first_name_txt.Text = obj.dt.Rows(0)(1).ToString
                    second_name_txt.Text = obj.dt.Rows(0)(2).ToString
                    third_name_txt.Text = obj.dt.Rows(0)(3).ToString
                    place_txt.Text = obj.dt.Rows(0)(4).ToString
                    po_txt.Text = obj.dt.Rows(0)(5).ToString
                    district_txt.Text = obj.dt.Rows(0)(6).ToString
                    state_txt.Text = obj.dt.Rows(0)(7).ToString
                    country_txt.Text = obj.dt.Rows(0)(8).ToString
                    If obj.dt.Rows(0)(9).ToString = "Male" Then
                        male_rad.Checked = True
                    Else
                        female_rad.Checked = True
                    End If
                    ' The date goes through its text form and CDate, so it is parsed with the
                    ' current culture's date format.
                    date_of_birth.Value = CDate(obj.dt.Rows(0)(10).ToString)
                    mobile_txt.Text = obj.dt.Rows(0)(11).ToString
                    email_txt.Text = obj.dt.Rows(0)(12).ToString
                    basic_salary_txt.Text = obj.dt.Rows(0)(13).ToString
                    basic_salary_str = obj.dt.Rows(0)(13).ToString
                    HRA_txt.Text = obj.dt.Rows(0)(14).ToString
                    HRA_str = obj.dt.Rows(0)(14).ToString
                    Food_allowance_txt.Text = obj.dt.Rows(0)(15).ToString
                    Food_allowance_str = obj.dt.Rows(0)(15).ToString
                    transportation_txt.Text = obj.dt.Rows(0)(16).ToString
                    transportation_str = obj.dt.Rows(0)(16).ToString
                    commission_txt.Text = obj.dt.Rows(0)(17).ToString
                    commission_str = obj.dt.Rows(0)(17).ToString
                    joining_date.Value = CDate(obj.dt.Rows(0)(18).ToString)
                    designation_txt.Text = obj.dt.Rows(0)(19).ToString
                    id1.Text = obj.dt.Rows(0)(20).ToString
                    id2.Text = obj.dt.Rows(0)(21).ToString
                    id3.Text = obj.dt.Rows(0)(22).ToString
                    ' A NULL photo's ToString is "", which leaves the box empty. Otherwise the
                    ' bytes are wrapped in a stream that is left open, because a GDI+ Image read
                    ' from a stream needs that stream for its whole lifetime.
                    If obj.dt.Rows(0)(23).ToString = "" Then
                        PictureBox1.Image = Nothing
                    Else
                        Dim data As Byte() = DirectCast(obj.dt.Rows(0)(23), Byte())
                        Dim ms As New MemoryStream(data)
                        PictureBox1.Image = Image.FromStream(ms)
                    End If
                    ' The mode is set before the rate because changing the mode blanks the rate
                    ' box.
                    overtime_cal_comb.Text = obj.dt.Rows(0)(24).ToString
                    over_time_txt.Text = obj.dt.Rows(0)(25).ToString
                    overtime_str = obj.dt.Rows(0)(25).ToString
                    login_id_txt.Text = obj.dt.Rows(0)(26).ToString
                Else
                    clear()
                    If auto_num_check.Checked Then
                        Call newstaff_id()
                    Else

                    End If
                    first_name_txt.Focus()


                End If

            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub staff_id_txt_TextChanged(sender As Object, e As EventArgs) Handles staff_id_txt.TextChanged

    End Sub

    ''' <summary>
    ''' Gives a blank form and, when auto numbering is on, a freshly proposed id.
    ''' </summary>
    Private Sub clearbtn_Click(sender As Object, e As EventArgs) Handles clearbtn.Click
        Call clear()
        staff_id_txt.Text = ""
        If auto_num_check.Checked Then
            Call newstaff_id()
        Else

        End If

    End Sub

    ''' <summary>
    ''' Removes the photo, so the next save stores a NULL image.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim old_img As Image = PictureBox1.Image
        PictureBox1.Image = Nothing
        If old_img IsNot Nothing Then old_img.Dispose()
    End Sub

    Private Sub browsebtn_Click(sender As Object, e As EventArgs) Handles browsebtn.Click
        Try
            ' This local obj shadows the form's obj field for the rest of the method, so here it
            ' is only the file dialog.
            Dim obj As New OpenFileDialog
            obj.Filter = "chose image(*.jpg);*.jpeg;*.png|*.jpg;*.jpeg;*.png"
            If obj.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim old_img As Image = PictureBox1.Image
                ' Image.FromFile keeps the chosen file open for as long as the image exists. The
                ' previous image is disposed only after the new one is in place.
                PictureBox1.Image = Image.FromFile(obj.FileName)
                If old_img IsNot Nothing Then old_img.Dispose()

            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try

    End Sub

    Private Sub staff_data_fetch()
        ' The bracketed aliases become the grid's column headers. Rows come sorted by staff_id as
        ' text.
        obj.gettable("SELECT  [staff_id][Staff ID] ,[first_name][First Name] ,[second_name][Second Name] ,[third_name][Third Name] ,[Place] ,[mobile_no][Mobile No],[email_id][Email ID] ,[basic_salary] [Basic Salary],[HRA] ,[food_allowance][Food A],[transportation_A][Transport A],[Commision] ,[joining_date][Joining Date],[Designation]  ,[overtime_mode][OT Mode]  ,[overtime_rate][OT Rate] FROM [staff_master] order by staff_id asc")
        If obj.dt.Rows.Count > 0 Then
            staff_data_grid.DataSource = obj.dt

        Else
            ' With no rows, the grid is unbound and shows nothing.
            staff_data_grid.DataSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Turning auto numbering on proposes the next id at once. Turning it off blanks the id for
    ''' manual entry.
    ''' </summary>
    Private Sub auto_num_check_CheckedChanged(sender As Object, e As EventArgs) Handles auto_num_check.CheckedChanged
        If auto_num_check.Checked Then
            Call newstaff_id()
        Else
            staff_id_txt.Text = ""
        End If
    End Sub
End Class
