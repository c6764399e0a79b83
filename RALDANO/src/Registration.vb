' Shows and edits the branch licence held in the branchLicense table. On load, the form reads the
' session user, shows the motherboard serial and decides which controls may be edited. getdata
' then decrypts the stored licence with its stored mb_sl to fill the end date and the
' remaining-days label. The register button only reveals a password panel. okbtn writes the new
' licence, software id and serial, reads them back, stores end_date and validity, copies them into
' Class_sharedData and closes. The UI culture and input language follow the main form's status
' label on both load and close.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Security.Cryptography.X509Certificates
Imports System.Threading
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TextBox
Imports Barcode

Public Class Registration
    ''' <summary>
    ''' Every query here goes through this shared obj, so its cmd parameters and its dt table carry
    ''' over from one call to the next.
    ''' </summary>
    Dim obj As New Class1
    Dim system_name_str As String = Environment.MachineName
    Dim UserId As String
    Dim UserName As String
    Dim language As String
    Dim todaydate As Date = Date.Today
    Dim enddate As Date
    Dim license As String
    Dim mbsl As String
    Dim licensedecrpt As String
    Dim remainingDays As Integer
    Dim question As String

    Private Sub Registration_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' On close, the language chosen by the main form's status label is applied again, so
            ' the thread culture and the input language follow that label and not this form.
            If (inventory_management.ToolStripStatusLabel5.Text = "AR") Then
                Me.languageAR()
            Else
                Me.languageEN()
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    Private Sub getdata()
        ' Only the first row is read, while the UPDATE statements in okbtn have no WHERE clause
        ' and so change every row.
        obj.gettable("SELECT [license],mb_sl ,[SoftwareId] FROM [branchLicense] ")
        If obj.dt.Rows.Count > 0 Then
            Reg_notxt.Text = obj.dt.Rows(0)(0).ToString
            SoftwareId_txt.Text = obj.dt.Rows(0)(2).ToString
            license = obj.dt.Rows(0)(0).ToString
            mbsl = obj.dt.Rows(0)(1).ToString
            ' If Decrypt throws here, the exception reaches the catch in Registration_Load, and
            ' the language step after getdata is skipped.
            licensedecrpt = ClassLicenseManager.Decrypt(license, mbsl)
            Dim actualDateString As String = licensedecrpt
            ' With a bar, only the second field is parsed. For example, "A|B" yields B, and
            ' "A|B|C" also yields B. Without a bar, the whole decrypted text is parsed.
            If licensedecrpt.Contains("|") Then
                Dim parts As String() = licensedecrpt.Split("|"c)
                actualDateString = parts(1)
            End If
            If Date.TryParse(actualDateString, enddate) Then
                ' Whole days from today to the end date. An end date ten days ahead gives 10, and
                ' one already passed gives a negative number.
                remainingDays = (enddate - Date.Today).Days
                licenseEndDatePicker.Value = enddate
                remaining_days_lbl.Text = remainingDays
            Else
                MessageBox.Show("Invalid license format")
            End If
        End If
    End Sub
    Private Sub registration_data()
        Dim licensemanager As New ClassLicenseManager()
        ' When CheckExpired returns True, the register button is enabled; otherwise it is left as
        ' it was.
        Dim registerValid As Boolean = licensemanager.CheckExpired("registerscreen")
        If registerValid Then
            registerBtn.Enabled = True
        Else

        End If
    End Sub
    Private Sub Registration_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            UserId = Class_sharedData.UserId
            UserName = Class_sharedData.Username
            language = Class_sharedData.Language
            motherboardsl.Text = ClassLicenseManager.GetMotherboardSerial()
            If Class_sharedData.SuperUsername = "superadmin" Then
                licenseEndDatePicker.Enabled = True
                registerBtn.Enabled = True
                SoftwareId_txt.Enabled = True
            Else
                Call registration_data()
            End If
            Call getdata()
            If (inventory_management.ToolStripStatusLabel5.Text = "AR") Then
                Me.languageAR()
            Else
                Me.languageEN()
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    Sub languageEN()
        Try
            Thread.CurrentThread.CurrentUICulture = New CultureInfo("EN")
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(0)
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    Sub languageAR()
        Try
            Thread.CurrentThread.CurrentUICulture = New CultureInfo("AR")
            ' Index 1 needs at least two installed input languages. With fewer, the indexer throws
            ' and the catch shows the message box.
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(1)
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub cancelbtn_Click(sender As Object, e As EventArgs) Handles cancelbtn.Click
        passPanel.Visible = False
    End Sub

    Private Sub okbtn_Click(sender As Object, e As EventArgs) Handles okbtn.Click
        Try
            ' The update runs only when the typed text equals this fixed string and the user then
            ' confirms with OK; Cancel leaves the form open.
            If pswrdtxt.Text = "ADMIN_PASSWORD_PLACEHOLDER" Then
                question = Class_MessageHelper.updateMessage
                If MsgBox(question, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    ' The shared command may still hold parameters from an earlier call, so they
                    ' are cleared before new ones are added.
                    obj.cmd.Parameters.Clear()
                    If licenseEndDatePicker.Enabled = True Then
                        ' The picker's enabled state chooses the source. When it is enabled, the
                        ' licence is built from the picker's date as yyyy-MM-dd, as the seed
                        ' writes it, and Reg_notxt is ignored.
                        obj.cmd.Parameters.AddWithValue("@license_no", ClassLicenseManager.Encrypt(licenseEndDatePicker.Value.ToString("yyyy-MM-dd")))
                    Else
                        obj.cmd.Parameters.AddWithValue("@license_no", Reg_notxt.Text.Trim)
                    End If
                    obj.cmd.Parameters.AddWithValue("@softwareId", SoftwareId_txt.Text)
                    obj.cmd.Parameters.AddWithValue("@mb_sl", motherboardsl.Text)


                    obj.execon("UPDATE [branchLicense] SET [license] = @license_no ,[SoftwareId]=@softwareId,mb_sl=@mb_sl ")



                    ' The end date is taken from what was persisted, decrypted with the serial
                    ' just written, not from the controls.
                    obj.gettable("SELECT [license],mb_sl FROM [branchLicense] ")
                    If obj.dt.Rows.Count > 0 Then
                        license = obj.dt.Rows(0)(0).ToString
                        mbsl = obj.dt.Rows(0)(1).ToString
                        Try
                            licensedecrpt = ClassLicenseManager.Decrypt(license, mbsl)
                            Dim actualDateString As String = licensedecrpt
                            If licensedecrpt.Contains("|") Then
                                Dim parts As String() = licensedecrpt.Split("|"c)
                                actualDateString = parts(1)
                            End If

                            If Date.TryParse(actualDateString, enddate) Then
                                remainingDays = (enddate - Date.Today).Days

                                ' Cleared again so the licence parameters from the first UPDATE
                                ' are not sent with this one.
                                obj.cmd.Parameters.Clear()
                                obj.cmd.Parameters.AddWithValue("@enddate", enddate)
                                obj.cmd.Parameters.AddWithValue("@remainingDays", remainingDays)

                                obj.execon("UPDATE [branchLicense] SET [end_date] = @enddate, [validity] = @remainingDays ")
                                ' Shared data holds the expiry as a yyyy-MM-dd string, next to the
                                ' day count.
                                Class_sharedData.LicenseExpiryDate = enddate.ToString("yyyy-MM-dd")
                                Class_sharedData.LicenseRemainingDays = remainingDays
                                MessageBox.Show($"License updated. End Date: {enddate.ToShortDateString()} | Remaining Days: {remainingDays}")
                                getdata()
                            Else
                                MessageBox.Show("Invalid license format")
                            End If
                        Catch ex As Exception
                            MessageBox.Show("Failed to decrypt license: " & ex.Message)
                        End Try
                    End If
                    ' Reached after OK whether or not the end date parsed.
                    Me.Close()
                End If
            Else
                MessageBox.Show("Invalid Password")
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub registerBtn_Click(sender As Object, e As EventArgs) Handles registerBtn.Click
        ' Registering only shows the password panel. The write happens in okbtn_Click, and
        ' cancelbtn hides the panel again.
        passPanel.Visible = True
    End Sub



End Class
