''' <summary>
''' Employee list (HR menus). New and Edit open the employee editor, Employee_masterForm, with its
''' id_number; the list reloads when the editor closes.
''' </summary>
Public Class EmployeeDetailsFormForm
    Dim obj As New Class1
    Private buttonsClass As New Class_buttons
    Private ClassDelete As New ClassDeleteRecords
    ''' <summary>
    ''' 0 means the shared settings have not been loaded yet; GetCompanyBranchFilter checks for
    ''' this.
    ''' </summary>
    Dim CompanyId As Integer = 0
    Dim BranchId As Integer = 0
    Dim language As String = ""
    Dim userPermission As String = ""

    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If CompanyId = 0 Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Sub InitializeSharedData()
        language = Class_sharedData.Language
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    Private Sub EmployeeDetailsFormForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitializeSharedData()
            ClassThemeManager.StyleButton(new_btn, "primary")
            ClassThemeManager.StyleButton(exit_btn, "exit")
            ClassThemeManager.StyleGrid(records_Gridview)
            ClassThemeManager.StyleForm(Me, Headerlabel)
            If language = "AR" Then
                Me.Text = "الموظفين"
                Headerlabel.Text = "الموظفين"
                Label1.Text = "بحث"
                new_btn.Text = "موظف جديد"
                exit_btn.Text = "خروج"
                Me.RightToLeft = RightToLeft.Yes
                Me.RightToLeftLayout = True
            End If
            Dim cp As New ClassPermission
            ' The permission level is trimmed and lower-cased so the comparisons below match
            ' whatever case it is stored in.
            userPermission = cp.GetPermission("Staff Master").Trim().ToLower()
            ' Only deny and read disable New; any other level lets the user add.
            new_btn.Enabled = Not (userPermission = "deny" OrElse userPermission = "read")
            datafetch()
        Catch ex As Exception
            MessageBox.Show("Error on form load: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub datafetch()
        Try
            Dim nameCol As String = If(language = "AR", "A.[fistname_ar] + ' ' + A.[lastname_ar]", "A.[fistname] + ' ' + A.[lastname]")
            ' A.[Id] is selected so that the edit and delete handlers can read the row's key from
            ' Cells("Id").
            Dim sql As String = "SELECT A.[Id], A.[employeeId] AS [" & If(language = "AR", "الرقم الوظيفي", "Employee ID") & "], " &
                  nameCol & " AS [" & If(language = "AR", "الاسم", "Name") & "], " &
                  "D." & If(language = "AR", "[department_name_ar]", "[department_name_en]") & " AS [" & If(language = "AR", "القسم", "Department") & "], " &
                  "G." & If(language = "AR", "[designation_ar]", "[designation_en]") & " AS [" & If(language = "AR", "المسمى الوظيفي", "Designation") & "], " &
                  "A.[mobile] AS [" & If(language = "AR", "الجوال", "Mobile") & "], A.[idNumber] AS [" & If(language = "AR", "رقم الهوية", "ID / Iqama No") & "], " &
                  "A.[joiningDate] AS [" & If(language = "AR", "تاريخ الالتحاق", "Joining Date") & "], " &
                  "CASE WHEN A.[status] = 0 THEN " & If(language = "AR", "N'غير نشط'", "'Inactive'") & " ELSE " & If(language = "AR", "N'نشط'", "'Active'") & " END AS [" & If(language = "AR", "الحالة", "Active") & "] " &
                  "FROM [employee_master] A " &
                  "LEFT JOIN [employee_department_master] D ON A.[department] = D.[Id] " &
                  "LEFT JOIN [employee_designation_master] G ON A.[designation] = G.[Id] " &
                  "WHERE " & GetCompanyBranchFilter("A")
            obj.cmd.Parameters.Clear()
            ' One @search parameter, wrapped in % on both sides, is matched against seven columns.
            ' An empty or blank box leaves the list unfiltered.
            If searchtxt.Text.Trim() <> "" Then
                sql &= " AND (A.[employeeId] LIKE @search OR A.[fistname] LIKE @search OR A.[lastname] LIKE @search OR A.[fistname_ar] LIKE @search OR A.[lastname_ar] LIKE @search OR A.[mobile] LIKE @search OR A.[idNumber] LIKE @search)"
                obj.cmd.Parameters.AddWithValue("@search", "%" & searchtxt.Text.Trim() & "%")
            End If
            obj.gettable(sql & " ORDER BY A.[Id]")

            ' Unbinding and clearing the columns means each reload, which happens on every
            ' keystroke, starts with no columns before the button columns are added again.
            records_Gridview.DataSource = Nothing
            records_Gridview.Columns.Clear()
            records_Gridview.DataSource = obj.dt
            buttonsClass.add_buttons(records_Gridview)
            buttonsClass.HideColumns(records_Gridview)
            For Each col As DataGridViewColumn In records_Gridview.Columns
                ' Every data column gets a fixed width of 140; the two button columns keep their
                ' own width.
                If col.Name <> "btn" AndAlso col.Name <> "delBtn" Then col.Width = 140
            Next
        Catch ex As Exception
            MessageBox.Show("Error loading employees: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 0 opens the editor for a new employee. Using disposes the dialog after it closes, and the
    ''' list is reloaded whether or not anything was saved.
    ''' </summary>
    Private Sub OpenEmployee(ByVal employeeRowId As Integer)
        Using frm As New Employee_masterForm()
            frm.id_number = employeeRowId
            frm.ShowDialog(Me)
        End Using
        datafetch()
    End Sub

    Private Sub new_btn_Click(sender As Object, e As EventArgs) Handles new_btn.Click
        OpenEmployee(0)
    End Sub

    Private Sub EditEmployee(ByVal rowIndex As Integer)
        ' Edit needs a level above add, so deny, read and add are refused here.
        If userPermission = "deny" OrElse userPermission = "read" OrElse userPermission = "add" Then
            MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        OpenEmployee(CInt(records_Gridview.Rows(rowIndex).Cells("Id").Value))
    End Sub

    Private Sub DeleteEmployee(ByVal rowIndex As Integer)
        ' Delete also refuses modify, so only levels beyond modify may delete.
        If userPermission = "deny" OrElse userPermission = "read" OrElse userPermission = "add" OrElse userPermission = "modify" Then
            MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Dim employeeRowId As String = records_Gridview.Rows(rowIndex).Cells("Id").Value.ToString()
        ' Attendance, leave, loans and payslips point at the employee, so such an employee stays.
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@employee", employeeRowId)
        ' The counts from the four tables are added into one number, so a single linked row in any
        ' of them blocks the delete.
        obj.gettable("SELECT (SELECT COUNT(*) FROM [employee_attendance] WHERE [employee] = @employee) + (SELECT COUNT(*) FROM [employee_leave] WHERE [employee] = @employee) + " &
                     "(SELECT COUNT(*) FROM [employee_loan] WHERE [employee] = @employee) + (SELECT COUNT(*) FROM [employee_salary_slip] WHERE [employee] = @employee)")
        If obj.dt.Rows.Count > 0 AndAlso Val(obj.dt.Rows(0)(0).ToString()) > 0 Then
            MessageBox.Show(If(language = "AR", "لا يمكن حذف موظف له حركات رواتب أو حضور", "This employee has payroll or attendance records and cannot be deleted."), "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ClassDelete.DelData("employee_master", employeeRowId)
        datafetch()
    End Sub

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        ' Clicks on the header row or row header give a negative index and are ignored.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
        Try
            Dim colName As String = records_Gridview.Columns(e.ColumnIndex).Name
            If colName = "btn" Then
                EditEmployee(e.RowIndex)
            ElseIf colName = "delBtn" Then
                DeleteEmployee(e.RowIndex)
            End If
        Catch ex As Exception
            MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub records_Gridview_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellDoubleClick
        ' A double-click goes through EditEmployee, so the same permission check applies as for
        ' the edit button.
        If e.RowIndex >= 0 Then EditEmployee(e.RowIndex)
    End Sub

    Private Sub searchtxt_TextChanged(sender As Object, e As EventArgs) Handles searchtxt.TextChanged
        datafetch()
    End Sub

    Private Sub exit_btn_Click(sender As Object, e As EventArgs) Handles exit_btn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' When the parent is the restaurant window, its button panel is shown again; under any other
    ''' parent this does nothing.
    ''' </summary>
    Private Sub EmployeeDetailsFormForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' The restaurant window hides its button panel while an HR form is open.
        If TypeOf MdiParent Is ParentForm1_POS Then CType(MdiParent, ParentForm1_POS).mainBtn_panel.Visible = True
    End Sub
End Class
