''' <summary>
''' Token reset for the restaurant sale screen. foodCourt shows token_no + 1 as the next token and
''' writes each token back to token_no; default_token_no is the value the counter goes back to at a
''' new business day and on Reset here. The token date is left to foodCourt, which compares it with
''' the last report date.
''' </summary>
Public Class token_master
    ''' <summary>
    ''' Every query in this form shares this object's command, so its Parameters collection is
    ''' cleared before each query that is built.
    ''' </summary>
    Dim obj As New Class1
    Dim UserId As String
    Dim language As String
    Private CompanyId As String
    Private BranchId As String
    Dim userPermission As String = ""

    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        language = Class_sharedData.Language
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    Private Sub token_master_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitializeSharedData()
            ClassThemeManager.StyleButton(savebtn, "primary")
            ClassThemeManager.StyleButton(resetbtn, "warning")
            ClassThemeManager.StyleButton(exit_btn, "exit")
            ClassThemeManager.StyleForm(Me, Headerlabel)
            If language = "AR" Then
                Me.Text = "إعادة تعيين الرمز"
                Headerlabel.Text = "إعادة تعيين الرمز"
                Label1.Text = "الرمز الحالي"
                Label2.Text = "رمز البداية"
                Label3.Text = "تاريخ الرمز"
                savebtn.Text = "حفظ"
                resetbtn.Text = "إعادة تعيين"
                exit_btn.Text = "خروج"
            End If
            userPermission = New ClassPermission().GetPermission("Settings")
            ' Only "deny" and "read" disable both buttons. Any other value leaves them as the
            ' designer set them, and the click handlers do not check the permission again.
            If userPermission = "deny" OrElse userPermission = "read" Then
                savebtn.Enabled = False
                resetbtn.Enabled = False
            End If
            ' Runs last, after the labels and permissions are set, so the boxes show the stored
            ' row.
            getData()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub getData()
        obj.cmd.Parameters.Clear()
        obj.gettable("SELECT [token_no], [default_token_no], [date] FROM [token_master] WHERE " & GetCompanyBranchFilter(""))
        ' Only the first row is read. With no row, the boxes show 0, 0 and an empty date until the
        ' first save creates the row.
        If obj.dt.Rows.Count > 0 Then
            ' A DBNull column's ToString is "", and Val("") is 0, so an empty token_no shows "0".
            tokenNotxt.Text = CInt(Val(obj.dt.Rows(0)("token_no").ToString())).ToString()
            defaultTokentxt.Text = CInt(Val(obj.dt.Rows(0)("default_token_no").ToString())).ToString()
            tokenDatetxt.Text = If(IsDBNull(obj.dt.Rows(0)("date")), "", ClassFormControls.FormatDate(CDate(obj.dt.Rows(0)("date"))))
        Else
            tokenNotxt.Text = "0"
            defaultTokentxt.Text = "0"
            tokenDatetxt.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Writes one column set on this company's token row, creating the row first when the branch has
    ''' none (foodCourt expects exactly one).
    ''' </summary>
    Private Function SaveToken(setClause As String) As Boolean
        Dim defaultToken As Integer = 0
        ' Empty or out-of-range text, such as eleven nines, fails TryParse and saves 0.
        Integer.TryParse(defaultTokentxt.Text.Trim(), defaultToken)
        obj.cmd.Parameters.Clear()
        obj.gettable("SELECT [token_no] FROM [token_master] WHERE " & GetCompanyBranchFilter(""))
        Dim hasRow As Boolean = obj.dt.Rows.Count > 0
        ' Cleared again because the SELECT above used the same command. The UPDATE and INSERT both
        ' need exactly the five parameters added here.
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@default_token_no", defaultToken)
        obj.cmd.Parameters.AddWithValue("@company", CompanyId)
        obj.cmd.Parameters.AddWithValue("@branch", BranchId)
        obj.cmd.Parameters.AddWithValue("@username", UserId)
        obj.cmd.Parameters.AddWithValue("@edit_date", DateTime.Today)
        Dim res As String
        If hasRow Then
            ' setClause comes from the callers. It may only use @default_token_no, because no
            ' other parameter is added.
            res = obj.execon("UPDATE [token_master] SET " & setClause & ", [edit_date] = @edit_date, [username] = @username WHERE " & GetCompanyBranchFilter(""))
        Else
            ' A new row always starts token_no at the default and date at NULL, whatever setClause
            ' asked for. So Save on a branch with no row also sets the current token.
            res = obj.execon("INSERT INTO [token_master] ([token_no], [date], [default_token_no], [company], [branch], [edit_date], [username]) VALUES (@default_token_no, NULL, @default_token_no, @company, @branch, @edit_date, @username)")
        End If
        ' A non-numeric return from execon is treated as failure, and its text is shown as the
        ' error.
        If Not IsNumeric(res) Then
            MsgBox("Error saving record: " & res, MsgBoxStyle.Critical, "Database Error")
            Return False
        End If
        Return True
    End Function

    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            If MsgBox(SaveMessage, MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then Return
            ' Save changes only the starting number. The current token_no stays where foodCourt
            ' left it, and the boxes reload only after a successful write.
            If SaveToken("[default_token_no] = @default_token_no") Then getData()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Error !!")
        End Try
    End Sub

    Private Sub resetbtn_Click(sender As Object, e As EventArgs) Handles resetbtn.Click
        Try
            Dim msg As String = If(language = "AR", "هل تريد إعادة تعيين رقم الرمز؟", "Reset the token number now?")
            If MsgBox(msg, MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then Return
            ' Reset copies the default into token_no too. With default 100, token_no becomes 100,
            ' and foodCourt then shows 101.
            If SaveToken("[default_token_no] = @default_token_no, [token_no] = @default_token_no") Then getData()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Error !!")
        End Try
    End Sub

    Private Sub defaultTokentxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles defaultTokentxt.KeyPress
        ' Control keys such as Backspace still pass, so the box can be edited while other typed
        ' characters are dropped.
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub exit_btn_Click(sender As Object, e As EventArgs) Handles exit_btn.Click
        Me.Close()
    End Sub
End Class
