''' <summary>
''' Keeps a license for this installation in the branchLicense table and shows its end date and
''' remaining days. On load, branchLicense creates the table with a starting row when it is missing
''' and adds the SoftwareId and mb_sl columns, the motherboard serial is read from the machine, and
''' getdata decrypts the stored license with the stored serial. Register writes a license, either
''' built from the picker's date with ClassLicenseManager.Encrypt or typed in, then reads it back,
''' decrypts it and stores end_date and validity. Closing the form ends the whole process.
''' </summary>
Public Class registration
    Dim obj As New Class1
    Dim system_name_str As String = System.Environment.MachineName
    Dim strSQL, UserId, UserName, language As String
    Dim todaydate As Date = Date.Today, enddate As Date
    Dim license As String
    Dim mbsl As String
    Dim licensedecrpt As String
    ''' <summary>
    ''' This is the number of whole days from today to the end date, negative once it has passed; an
    ''' end date ten days ahead gives 10.
    ''' </summary>
    Dim remainingDays As Integer
    Dim question As String

    Private Sub registerBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles registerBtn.Click
        Try
            If language = "AR" Then
                question = "هل تريد التحديث"
            Else
                question = "Do you want update"
            End If

            If MsgBox(question, vbOKCancel) = MsgBoxResult.Ok Then
                obj.cmd.Parameters.Clear()

                ' With the picker enabled, the license is built here from the chosen date
                ' formatted as yyyy-MM-dd. Otherwise the typed license text is stored as entered.
                If licenseEndDatePicker.Enabled = True Then
                    obj.cmd.Parameters.AddWithValue("@license_no", ClassLicenseManager.Encrypt(licenseEndDatePicker.Value.ToString("yyyy-MM-dd")))

                Else
                    obj.cmd.Parameters.AddWithValue("@license_no", Reg_notxt.Text.Trim)
                End If
                obj.cmd.Parameters.AddWithValue("@softwareId", SoftwareId_txt.Text)
                obj.cmd.Parameters.AddWithValue("@mb_sl", motherboardsl.Text)
                ' The statement has no WHERE clause, so the license, software id and serial are
                ' written to every row of branchLicense.
                obj.execon("UPDATE [inventory].[dbo].[branchLicense] SET [license] = @license_no ,[SoftwareId]=@softwareId,mb_sl=@mb_sl ")

                ' The value is read back from the table so that the end date comes from what was
                ' actually stored.
                obj.gettable("SELECT [license],mb_sl FROM [inventory].[dbo].[branchLicense] ")
                If obj.dt.Rows.Count > 0 Then
                    license = obj.dt.Rows(0).Item(0).ToString()
                    mbsl = obj.dt.Rows(0).Item(1).ToString()

                    Try
                        ' Decryption uses the serial stored with the license. A failure here or in
                        ' getdata below is caught by this inner Try and shown as a decryption
                        ' failure.
                        licensedecrpt = ClassLicenseManager.Decrypt(license, mbsl)
                        Dim datePart As String = licensedecrpt

                        ' For a decrypted value of the form a|b, only b is parsed as the date; a
                        ' value without a bar is parsed whole.
                        If licensedecrpt.Contains("|") Then
                            Dim parts() As String = licensedecrpt.Split("|"c)
                            datePart = parts(1)
                        End If

                        ' Now do your DateTime comparison
                        If DateTime.TryParse(datePart, enddate) Then
                            remainingDays = (enddate - DateTime.Today).Days

                            obj.cmd.Parameters.Clear()
                            obj.cmd.Parameters.AddWithValue("@enddate", enddate)
                            obj.cmd.Parameters.AddWithValue("@remainingDays", remainingDays)
                            ' end_date and validity also go to every row; validity is an nvarchar
                            ' column that receives the day count.
                            obj.execon("UPDATE [inventory].[dbo].[branchLicense] SET [end_date] = @enddate, [validity] = @remainingDays ")

                            MessageBox.Show($"License updated. End Date: {enddate.ToShortDateString()} | Remaining Days: {remainingDays}")
                            getdata()
                        Else
                            MessageBox.Show("Invalid license format")
                        End If

                    Catch ex As Exception
                        MessageBox.Show("Failed to decrypt license: " & ex.Message)
                    End Try

                End If


            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try

    End Sub

    Private Sub registration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            branchLicense()

            ' The serial shown is read from this machine, and it is what registerBtn_Click stores
            ' in mb_sl.
            motherboardsl.Text = ClassLicenseManager.GetMotherboardSerial()
            getdata()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try

    End Sub
    Private Sub getdata()
        obj.gettable("SELECT [license],mb_sl ,[SoftwareId] FROM [inventory].[dbo].[branchLicense] ")
        If obj.dt.Rows.Count > 0 Then
            Reg_notxt.Text = obj.dt.Rows(0).Item(0).ToString()
            SoftwareId_txt.Text = obj.dt.Rows(0).Item(2).ToString()
            license = obj.dt.Rows(0).Item(0).ToString()
            mbsl = obj.dt.Rows(0).Item(1).ToString()

            ' getdata has no Try of its own, so on load a decryption error reaches the Catch in
            ' registration_Load.
            licensedecrpt = ClassLicenseManager.Decrypt(license, mbsl)
            Dim datePart As String = licensedecrpt

            If licensedecrpt.Contains("|") Then
                Dim parts() As String = licensedecrpt.Split("|"c)
                datePart = parts(1) ' Use the part that contains "yyyy-MM-dd"
            End If


            ' Now do your DateTime comparison
            If DateTime.TryParse(datePart, enddate) Then
                remainingDays = (enddate - DateTime.Today).Days
                licenseEndDatePicker.Value = enddate
                ' The integer day count is converted implicitly to text for the label.
                remaining_days_lbl.Text = remainingDays
            Else
                MessageBox.Show("Invalid license format")
            End If


        End If

    End Sub
    Private Sub branchLicense()
        Dim todayStr = Date.Now.ToString("yyyy-MM-dd")
        Dim sdate As Date
        Dim edate As Date

        ' No column rows for branchLicense means the table does not exist yet.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'branchLicense'")
        If obj.dt.Rows.Count = 0 Then
            strSQL = "
                CREATE TABLE [dbo].[branchLicense](
	                [Id] [int] IDENTITY(1,1) NOT NULL,
	                [start_date] [date] NULL,
	                [end_date] [date] NULL,
	                [branch_name] [int] NULL,
	                [company_name] [int] NULL,
	                [status] [int] NULL,
	                [validity] [nvarchar](100) NULL,
                    [license] [nvarchar](100) NULL,
	                [username] [int] NULL,
	                [editDate] [datetime] NULL,
	                [Date] [date] NULL
                ) ON [PRIMARY]
                "
            obj.execon(strSQL)

            ' Try to get start date from zatca_settings
            obj.gettable("SELECT submitStartDate FROM [Inventory].[dbo].[zatca_settings]")

            If obj.dt.Rows.Count > 0 Then
                sdate = Convert.ToDateTime(obj.dt.Rows(0)(0)).Date
                edate = DateAdd(DateInterval.Year, 1, sdate).Date
            Else
                sdate = CDate(todayStr)
                edate = DateAdd(DateInterval.Year, 1, sdate).Date
            End If

            ' The dates are inlined as yyyy-MM-dd text, and the starting row gets validity 365 and
            ' ids of 1.
            obj.execon($"
            INSERT INTO [dbo].[branchLicense] 
            ([start_date], [end_date], [branch_name], [company_name], [status], [validity], [license], [username], [editDate], [Date])
            VALUES 
            ('{sdate:yyyy-MM-dd}', '{edate:yyyy-MM-dd}', 1, 1, 1, '365', 'A123456789ABC', 1, '{todayStr}', '{todayStr}')
            ")

        End If

        ' CREATE TABLE above defines neither SoftwareId nor mb_sl, so both columns are added
        ' whenever SoftwareId is missing, including right after the table was created.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'branchLicense' and COLUMN_NAME ='SoftwareId'")
        If obj.dt.Rows.Count = 0 Then
            strSQL = "ALTER TABLE branchLicense ADD [SoftwareId] [int] NULL,[mb_sl] [nvarchar](150) NULL"
            obj.execon(strSQL)

        End If

    End Sub

    ''' <summary>
    ''' End stops the whole process when this form closes, not only the form.
    ''' </summary>
    Private Sub registration_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub

    ''' <summary>
    ''' Closing raises FormClosed, which ends the application.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
