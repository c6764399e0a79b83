' Writes a full SQL Server backup of the application's current database into a user-chosen folder.
' On load, the captions switch to Arabic or English based on the shared language setting and theme
' styles are applied. Browse fills the location box. Backup then checks that the selected server
' is the default one, that the folder exists and that the user confirms. After those checks it
' opens its own connection from objSql's connection string and runs BACKUP DATABASE, reporting
' success or any exception in a message box.
Imports System.Data.SqlClient
Imports System.IO

Public Class backup

    ''' <summary>
    ''' Only its connection string is read; the backup runs on a separate SqlConnection.
    ''' </summary>
    Private objSql As New Class1

    Private Sub backup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any failure while localizing or styling is swallowed by the empty Catch, so the form
        ' still opens with whatever captions were already set.
        Try
            If Class_sharedData.Language = "AR" Then
                Me.RightToLeft = Windows.Forms.RightToLeft.Yes
                Me.RightToLeftLayout = True
                Me.Text = "النسخ الاحتياطي لقاعدة البيانات"
                Me.Label1.Text = "النسخ الاحتياطي لقاعدة البيانات"
                Me.Label2.Text = "مسار النسخ الاحتياطي"
                Me.Browse_btn.Text = "استعراض"
                Me.backup_btn.Text = "نسخ احتياطي"
                Me.exitbtn.Text = "إغلاق"
            Else
                Me.RightToLeft = Windows.Forms.RightToLeft.No
                Me.RightToLeftLayout = False
                Me.Text = "Database Backup"
                Me.Label1.Text = "Database Backup"
                Me.Label2.Text = "Backup Location"
                Me.Browse_btn.Text = "Browse"
                Me.backup_btn.Text = "Backup"
                Me.exitbtn.Text = "Close"
            End If

            ' ----------------- Theme Styling -----------------
            ClassThemeManager.StyleForm(Me, Me.Label1)
            ClassThemeManager.StyleButton(Me.Browse_btn, "info")
            ClassThemeManager.StyleButton(Me.backup_btn, "primary")
            ClassThemeManager.StyleButton(Me.exitbtn, "exit")
        Catch
        End Try
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    Private Sub Browse_btn_Click(sender As Object, e As EventArgs) Handles Browse_btn.Click
        Using folderDlg As New FolderBrowserDialog()
            ' The dialog starts at the typed folder only when it names an existing directory;
            ' otherwise it opens at its default.
            If Not String.IsNullOrWhiteSpace(Me.location_txt.Text) AndAlso Directory.Exists(Me.location_txt.Text.Trim()) Then
                folderDlg.SelectedPath = Me.location_txt.Text.Trim()
            End If

            ' Cancelling leaves the previous text untouched.
            If folderDlg.ShowDialog() = DialogResult.OK Then
                Me.location_txt.Text = folderDlg.SelectedPath
            End If
        End Using
    End Sub

    Private Sub backup_btn_Click(sender As Object, e As EventArgs) Handles backup_btn.Click
        Try
            ' Any server selection other than the default stops here with a message, before any
            ' validation or connection.
            If Class_db_selection.default_Db_server <> Class_db_selection.selected_Db_server Then
                MessageBox.Show(If(Class_sharedData.Language = "AR",
                    "النسخ الاحتياطي متاح فقط لقاعدة بيانات SQL Server",
                    "Database backup is only supported for SQL Server."),
                    "Backup", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            Dim targetFolder As String = Me.location_txt.Text.Trim()
            If String.IsNullOrWhiteSpace(targetFolder) Then
                MessageBox.Show(If(Class_sharedData.Language = "AR", "يرجى تحديد مسار النسخ الاحتياطي", "Please enter backup file location."),
                    "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Browse_btn.Focus()
                Return
            End If

            ' This check runs on this machine, while BACKUP DATABASE resolves the path as the SQL
            ' Server instance sees it.
            If Not Directory.Exists(targetFolder) Then
                MessageBox.Show(If(Class_sharedData.Language = "AR", "المجلد المحدد غير موجود", "Selected backup folder does not exist."),
                    "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Browse_btn.Focus()
                Return
            End If

            Dim confirmMessage As String
            If Class_sharedData.Language = "AR" Then
                confirmMessage = "هل تريد إنشاء نسخة احتياطية لقاعدة البيانات في:" & vbCrLf & targetFolder & "؟"
            Else
                confirmMessage = "Do you want to create a database backup in:" & vbCrLf & targetFolder & "?"
            End If

            If MessageBox.Show(confirmMessage, "Confirm Backup", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                Return
            End If

            ' The new connection is opened and disposed by the Using block, independent of
            ' objSql's own connection state.
            Dim connectionString As String = objSql.con.ConnectionString

            Using connection As New SqlConnection(connectionString)
                connection.Open()

                ' The backup uses the database the connection actually lands on. The file name
                ' becomes that database name, then the date and time written with hyphens so it
                ' holds no colons, plus .bak.
                Dim dbName As String = connection.Database
                Dim backupFileName As String = $"{dbName}-{DateTime.Now.ToString("yyyy-MM-dd--HH-mm-ss")}.bak"
                Dim fullBackupPath As String = Path.Combine(targetFolder, backupFileName)

                ' Both values are spliced into the statement text. A ] in the name is doubled so
                ' it stays inside the brackets, and a ' in the path is doubled so it stays inside
                ' N'…'; e.g. a folder named O'Neil becomes O''Neil.
                Dim safeDbName As String = dbName.Replace("]", "]]")
                Dim safeBackupPath As String = fullBackupPath.Replace("'", "''")

                ' WITH INIT overwrites existing backup sets in the file instead of appending.
                ' Because the name carries the time to the second, the file is normally new
                ' anyway.
                Dim backupQuery As String = $"BACKUP DATABASE [{safeDbName}] TO DISK = N'{safeBackupPath}' WITH INIT"

                Using cmd As New SqlCommand(backupQuery, connection)
                    ' This allows 300 seconds for large databases; a longer backup makes
                    ' ExecuteNonQuery throw, and the Catch below reports it.
                    cmd.CommandTimeout = 300
                    cmd.ExecuteNonQuery()
                End Using

                MessageBox.Show(If(Class_sharedData.Language = "AR", "تم إنشاء النسخة الاحتياطية بنجاح:" & vbCrLf & fullBackupPath,
                    "Database Backup Created Successfully:" & vbCrLf & fullBackupPath),
                    "Backup", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End Using

        Catch ex As Exception
            ' Covers connection, login and backup failures; validation problems have already
            ' returned with their own messages.
            MessageBox.Show("Backup Error: " & ex.Message, "Backup Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
