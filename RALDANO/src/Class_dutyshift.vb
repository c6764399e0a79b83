''' <summary>
''' Decides whether the current time falls inside a user's scheduled shift for today, reading that
''' user's shiftSchedule row for the weekday through a Class1 query limited by the company/branch
''' filter. The constructor runs InitializeSharedData and creates the query object only when the
''' default and selected servers match, and each check recreates it if missing. dutyshift enforces
''' rows marked "loginblock" and dutyshiftsales rows marked "salesblock"; every other case,
''' including no row or a server mismatch, returns True.
''' </summary>
Public Class Class_dutyshift
  
    'object
    Dim obj As Class1

    'string
    Dim language As String

    ' Shared data instances
    Dim UserId As String
    ''' <summary>
    ''' Filled from the Integer Class_sharedData.company_id, so after InitializeSharedData it holds
    ''' at least "0" and the IsNullOrEmpty checks below do not rerun initialization.
    ''' </summary>
    Dim CompanyId As String
    Dim BranchId As String

    ' Data Sharing property - gets value from Class_db_selection
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ' Helper function to generate company-branch filter WHERE condition
    ' Uses Class_db_selection.GetCompanyBranchFilter for consistent filtering
    Public Function GetCompanyBranchFilter(Optional ByVal tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        ' Reads Class_sharedData directly rather than the cached fields; inside the checks the
        ' servers match, so with DataSharing "No", company 3, branch 1 and alias "a" it yields
        ' "a.company = '3' and a.branch = '1' ".
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ' Method to initialize shared data values - call this after login when values are set
    Public Sub InitializeSharedData()
        ' The language is captured once here, so the warnings below use the language in effect
        ' when this ran.
        language = Class_sharedData.Language
        UserId = Class_sharedData.UserId
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    Public Sub New()
        ' Initialize shared data instances
        InitializeSharedData()

        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then

            obj = New Class1

        End If


    End Sub


    Public Overloads Function dutyshift(ByVal username As String, ByVal loginlanguage As String) As Boolean

        If Not Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then Return True

        ' Ensure shared data values are initialized
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If

        ' DayOfWeek.ToString gives English names such as "Monday", which must match daysEn values
        ' exactly.
        Dim currentDayName As String = DateTime.Today.DayOfWeek.ToString()
        Dim currentDateTime As DateTime = DateTime.Now

        If obj Is Nothing Then obj = New Class1
        ' Single quotes in the user name are doubled so the value stays inside its N'...' literal.
        obj.gettable("SELECT [daysEn], [shiftFromTime], [shiftToTime], [Aftershiftprohibited] " &
                     "FROM [shiftSchedule] A INNER JOIN user_master B ON A.username = B.userid " &
                     "WHERE B.Username = N'" & Replace(username, "'", "''") & "' AND daysEn = '" & currentDayName & "' and " & GetCompanyBranchFilter("a"))

        If obj.dt.Rows.Count > 0 Then
            ' Only the first row is used, and only the TimeOfDay parts of the parsed times are
            ' compared, so any date part is ignored.
            Dim shiftFromTime As DateTime = DateTime.Parse(obj.dt.Rows(0)("shiftFromTime").ToString())
            Dim shiftToTime As DateTime = DateTime.Parse(obj.dt.Rows(0)("shiftToTime").ToString())
            Dim afterShiftProhibited As String = obj.dt.Rows(0)("Aftershiftprohibited").ToString()

            If afterShiftProhibited = "loginblock" Then
                ' The first branch covers a same-day shift, e.g. 09:00 to 17:00 allows 12:00 but
                ' blocks 18:00; the second covers a shift crossing midnight, e.g. 22:00 to 06:00
                ' allows 23:30 or 05:00 but blocks 07:00. Both ends are inclusive.
                If (shiftFromTime.TimeOfDay <= shiftToTime.TimeOfDay AndAlso currentDateTime.TimeOfDay >= shiftFromTime.TimeOfDay AndAlso currentDateTime.TimeOfDay <= shiftToTime.TimeOfDay) OrElse (shiftFromTime.TimeOfDay > shiftToTime.TimeOfDay AndAlso (currentDateTime.TimeOfDay >= shiftFromTime.TimeOfDay OrElse currentDateTime.TimeOfDay <= shiftToTime.TimeOfDay)) Then
                    Return True
                Else
                    If language = "AR" Then
                        MessageBox.Show("الوقت الحالي خارج الوقت المسموح به!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        MessageBox.Show("Current time is outside allowed shift!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                    Return False
                End If
            Else
                Return True
            End If
        Else
            Return True
        End If
    End Function

    'salesdutyshift
    Public Overloads Function dutyshiftsales(ByVal username As String) As Boolean

        If Not Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then Return True

        ' Ensure shared data values are initialized
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If

        Dim currentDayName As String = DateTime.Today.DayOfWeek.ToString()
        Dim currentDateTime As DateTime = DateTime.Now

        If obj Is Nothing Then obj = New Class1
        obj.gettable("SELECT [daysEn], [shiftFromTime], [shiftToTime], [Aftershiftprohibited] " &
                     "FROM [shiftSchedule] A INNER JOIN user_master B ON A.username = B.userid " &
                     "WHERE B.Username = N'" & Replace(username, "'", "''") & "' AND daysEn = '" & currentDayName & "' and " & GetCompanyBranchFilter("a"))

        If obj.dt.Rows.Count > 0 Then
            Dim shiftFromTime As DateTime = DateTime.Parse(obj.dt.Rows(0)("shiftFromTime").ToString())
            Dim shiftToTime As DateTime = DateTime.Parse(obj.dt.Rows(0)("shiftToTime").ToString())
            Dim afterShiftProhibited As String = obj.dt.Rows(0)("Aftershiftprohibited").ToString()

            ' Same test as dutyshift, but only a "salesblock" row blocks here, so a "loginblock"
            ' row lets sales through.
            If afterShiftProhibited = "salesblock" Then
                If (shiftFromTime.TimeOfDay <= shiftToTime.TimeOfDay AndAlso currentDateTime.TimeOfDay >= shiftFromTime.TimeOfDay AndAlso currentDateTime.TimeOfDay <= shiftToTime.TimeOfDay) OrElse (shiftFromTime.TimeOfDay > shiftToTime.TimeOfDay AndAlso (currentDateTime.TimeOfDay >= shiftFromTime.TimeOfDay OrElse currentDateTime.TimeOfDay <= shiftToTime.TimeOfDay)) Then
                    Return True
                Else
                    If language = "AR" Then
                        MessageBox.Show("الوقت الحالي خارج الوقت المسموح به!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        MessageBox.Show("Current time is outside allowed shift!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                    Return False
                End If
            Else
                Return True
            End If
        Else
            Return True
        End If
    End Function

End Class
