' Loads per-session settings into shared fields and plays a beep from them. The constructor copies
' user, company and branch from Class_sharedData and picks the data object: Class1 when the
' default and selected servers match, otherwise Class_postgresqlConnection. LoadPriceType and
' LoadBeepSound fill the shared price_type and beep_sounds_str, and PlayBeepSound only reads
' beep_sounds_str. LoadBeepSound must therefore run first, or the WAV file is never tried. On the
' other server, or on any error, the fields fall back to "exclusive" and "No".
Imports System.Media
Imports System.IO
Imports System.Windows.Forms

Public Class ClassFormLoad

    ''' <summary>
    ''' General method to load form-related data
    ''' </summary>

    Dim obj As Object

    'INITIALIZES! These with shared data!!
    Private UserId As String
    Private CompanyId As String
    Private BranchId As String

    ''' <summary>
    ''' Shared, so a value loaded by one instance is seen by every caller. It stays Nothing if
    ''' LoadPriceType finds no settings row.
    ''' </summary>
    Public Shared price_type As String
    Public Shared beep_sounds_str As String

#Region "Shared DataSharing"
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Ensure company_id and branch_id are current
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Initializes shared data from session fields
    ''' </summary>
    Public Sub InitializeSharedData()
        Me.UserId = RALDANO.Class_sharedData.UserId
        Me.CompanyId = RALDANO.Class_sharedData.company_id
        Me.BranchId = RALDANO.Class_sharedData.branch_id

    End Sub

#End Region

    Public Sub New()
        InitializeSharedData()

        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            ' obj is typed Object, so gettable and dt are bound at run time on whichever class is
            ' chosen here.
            obj = New Class1
        Else
            obj = New Class_postgresqlConnection
        End If

    End Sub

    Public Sub LoadPriceType()
        Try
            ' Ensure CompanyId and BranchId are current
            If String.IsNullOrEmpty(CompanyId) Then
                InitializeSharedData()
            End If

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then

                ' The filter comes from GetCompanyBranchFilter, which re-reads session values when
                ' CompanyId is still empty.
                obj.gettable("SELECT default_price_type FROM [settings] WHERE " & GetCompanyBranchFilter(""))
                If obj.dt.Rows.Count > 0 Then
                    price_type = obj.dt.Rows(0)("default_price_type").ToString()
                End If
            Else
                price_type = "exclusive"

            End If

        Catch ex As Exception
            price_type = "exclusive"
        End Try
    End Sub

    Public Sub LoadBeepSound()
        Try
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' Doubling single quotes keeps the computer name inside the SQL literal. A machine
                ' with no row gets "No".
                obj.gettable("select beep_sound FROM [Computer_settings] where system_name ='" & SystemInformation.ComputerName.Replace("'", "''") & "'")
                If obj.dt.Rows.Count > 0 Then
                    beep_sounds_str = obj.dt.Rows(0)(0).ToString()
                Else
                    beep_sounds_str = "No"
                End If
            Else
                beep_sounds_str = "No"

            End If

        Catch ex As Exception
            beep_sounds_str = "No"
        End Try
    End Sub

    Public Shared Sub PlayBeepSound()

        Try
            ' The comparison ignores case. Any other value, including Nothing before LoadBeepSound
            ' runs, still beeps, only through Console.Beep instead of the WAV file.
            If beep_sounds_str IsNot Nothing AndAlso beep_sounds_str.ToLower() = "yes" Then
                Dim filePath As String = Path.Combine(Application.StartupPath, "sounds", "sound.wav")

                If File.Exists(filePath) Then
                    ' Play custom WAV file beep sound
                    Dim player As New SoundPlayer(filePath)
                    ' SoundPlayer.Play returns at once and plays on its own, so the UI does not
                    ' wait for the sound.
                    player.Play()
                Else
                    ' Use a background thread to avoid blocking for 200ms
                    System.Threading.ThreadPool.QueueUserWorkItem(Sub() Console.Beep(600, 200))
                End If
            Else
                ' Use a background thread to avoid blocking for 200ms
                System.Threading.ThreadPool.QueueUserWorkItem(Sub() Console.Beep(600, 200))
            End If
        Catch ex As Exception
            ' Ignore all errors to avoid interrupting the UI
        End Try

    End Sub

End Class
