Imports System.Globalization
Imports System.Windows.Forms

''' <summary>
''' Utility class for consistent UI control setup across forms
''' </summary>
Public Class ClassFormControls

    ''' <summary>
    ''' Applies the global RALDANO date format to a DateTimePicker control
    ''' </summary>
    ''' <param name="dtp">DateTimePicker control to format</param>
    ''' <param name="formatType">Type of format: "date", "datetime", or "time"</param>
    Public Shared Sub ApplyDateFormat(ByVal dtp As DateTimePicker, Optional ByVal formatType As String = "date")
        ' Without Custom, the picker ignores CustomFormat.
        dtp.Format = DateTimePickerFormat.Custom
        ' formatType ignores case; a null value throws, and any unknown value gets the dd-MM-yyyy
        ' display format rather than dd/MM/yyyy.
        Select Case formatType.ToLower()
            Case "date"
                dtp.CustomFormat = ClassFormControls.DateFormatPattern
            Case "datetime"
                dtp.CustomFormat = ClassFormControls.DateTimeFormatPattern
            Case "time"
                dtp.CustomFormat = ClassFormControls.TimeFormatPattern
            Case Else
                dtp.CustomFormat = ClassFormControls.DisplayDateFormatPattern
        End Select
    End Sub

    ''' <summary>
    ''' Date format for RALDANO: dd/MM/yyyy (day/month/year)
    ''' </summary>
    Public Const DateFormatPattern As String = "dd/MM/yyyy"

    ''' <summary>
    ''' Date and time format for RALDANO: dd-MM-yyyy hh:mm tt (for display)
    ''' </summary>
    Public Const DateTimeFormatPattern As String = "dd-MM-yyyy hh:mm tt"

    ''' <summary>
    ''' Time format for RALDANO: hh:mm tt (for display)
    ''' </summary>
    Public Const TimeFormatPattern As String = "hh:mm tt"

    ''' <summary>
    ''' Database date format (always yyyy-MM-dd for SQL)
    ''' </summary>
    Public Const DbDateFormatPattern As String = "yyyy-MM-dd"

    ''' <summary>
    ''' Database datetime format (always yyyy-MM-dd HH:mm:ss for SQL)
    ''' </summary>
    Public Const DbDateTimeFormatPattern As String = "yyyy-MM-dd HH:mm:ss"

    ''' <summary>
    ''' Database time format (always HH:mm:ss for SQL)
    ''' </summary>
    Public Const DbTimeFormatPattern As String = "HH:mm:ss"

    ''' <summary>
    ''' Display date format (dd-MM-yyyy for UI display)
    ''' </summary>
    Public Const DisplayDateFormatPattern As String = "dd-MM-yyyy"

    ''' <summary>
    ''' Crystal Reports date format (yyyy, MM, dd)
    ''' </summary>
    Public Const CrystalReportsDateFormatPattern As String = "yyyy, MM, dd"

    ''' <summary>
    ''' Date and time format for long display: dd/MM/yyyy hh:mm:ss tt
    ''' </summary>
    Public Const LongDateTimeFormatPattern As String = "dd/MM/yyyy hh:mm:ss tt"

    ''' <summary>
    ''' Global default culture for date/number formatting (en-GB for day/month/year with European conventions)
    ''' </summary>
    Public Shared ReadOnly DefaultCulture As CultureInfo = New CultureInfo("en-GB")

    ''' <summary>
    ''' Formats a DateTime to dd/MM/yyyy (RALDANO standard)
    ''' </summary>
    Public Shared Function FormatDate(ByVal dt As DateTime) As String
        ' Under en-GB the '/' in the pattern prints as '/', and day and month always have two
        ' digits, so day 5 of month 3 prints as 05/03 before the year.
        Return dt.ToString(DateFormatPattern, DefaultCulture)
    End Function

    ''' <summary>
    ''' Formats a DateTime to dd-MM-yyyy hh:mm tt (RALDANO standard)
    ''' </summary>
    Public Shared Function FormatDateTime(ByVal dt As DateTime) As String
        ' hh is the 12-hour clock and tt is the culture's AM/PM designator, so 14:05 prints as
        ' 02:05 with the PM marker.
        Return dt.ToString(DateTimeFormatPattern, DefaultCulture)
    End Function

    ''' <summary>
    ''' Formats a DateTime to hh:mm tt (RALDANO standard)
    ''' </summary>
    Public Shared Function FormatTime(ByVal dt As DateTime) As String
        Return dt.ToString(TimeFormatPattern, DefaultCulture)
    End Function

    ''' <summary>
    ''' Formats a DateTime for database storage (yyyy-MM-dd)
    ''' </summary>
    Public Shared Function FormatDbDate(ByVal dt As DateTime) As String
        Return dt.ToString(DbDateFormatPattern, DefaultCulture)
    End Function

    ''' <summary>
    ''' Formats a DateTime for database storage with time (yyyy-MM-dd HH:mm:ss)
    ''' </summary>
    Public Shared Function FormatDbDateTime(ByVal dt As DateTime) As String
        ' HH is the 24-hour clock, so 14:05:09 stays 14:05:09 and the text sorts in time order.
        Return dt.ToString(DbDateTimeFormatPattern, DefaultCulture)
    End Function

    ''' <summary>
    ''' Formats a DateTime for database storage (HH:mm:ss)
    ''' </summary>
    Public Shared Function FormatDbTime(ByVal dt As DateTime) As String
        Return dt.ToString(DbTimeFormatPattern, DefaultCulture)
    End Function

    ''' <summary>
    ''' Formats a DateTime for display in UI (dd-MM-yyyy)
    ''' </summary>
    Public Shared Function FormatDisplayDate(ByVal dt As DateTime) As String
        Return dt.ToString(DisplayDateFormatPattern, DefaultCulture)
    End Function

    ''' <summary>
    ''' Formats a DateTime for Crystal Reports (yyyy, MM, dd)
    ''' </summary>
    Public Shared Function FormatCrystalReportsDate(ByVal dt As DateTime) As String
        ' The comma and spaces are copied literally between year, month and day.
        Return dt.ToString(CrystalReportsDateFormatPattern, DefaultCulture)
    End Function

    ''' <summary>
    ''' Formats a DateTime to dd/MM/yyyy hh:mm:ss tt (RALDANO standard for long display)
    ''' </summary>
    Public Shared Function FormatLongDateTime(ByVal dt As DateTime) As String
        Return dt.ToString(LongDateTimeFormatPattern, DefaultCulture)
    End Function

    ''' <summary>
    ''' Parses a date string in dd/MM/yyyy format
    ''' </summary>
    Public Shared Function ParseDate(ByVal dateStr As String) As DateTime
        ' ParseExact demands exactly dd/MM/yyyy with two-digit day and month and throws
        ' FormatException on anything else, including the dd-MM-yyyy display form.
        Return DateTime.ParseExact(dateStr, DateFormatPattern, System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Parses a date string in dd-MM-yyyy hh:mm tt format
    ''' </summary>
    Public Shared Function ParseDateTime(ByVal dateTimeStr As String) As DateTime
        ' Only the dd-MM-yyyy hh:mm tt form is accepted; the long and database forms throw.
        Return DateTime.ParseExact(dateTimeStr, DateTimeFormatPattern, System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Tries to parse a date string, returns True if successful
    ''' </summary>
    Public Shared Function TryParseDate(ByVal dateStr As String, ByRef result As DateTime) As Boolean
        ' On failure this returns False and sets result to DateTime.MinValue instead of throwing.
        Return DateTime.TryParseExact(dateStr, DateFormatPattern, System.Globalization.CultureInfo.InvariantCulture,
                                       Globalization.DateTimeStyles.None, result)
    End Function

    ''' <summary>
    ''' Tries to parse a datetime string, returns True if successful
    ''' </summary>
    Public Shared Function TryParseDateTime(ByVal dateTimeStr As String, ByRef result As DateTime) As Boolean
        Return DateTime.TryParseExact(dateTimeStr, DateTimeFormatPattern, System.Globalization.CultureInfo.InvariantCulture,
                                       Globalization.DateTimeStyles.None, result)
    End Function

    ''' <summary>
    ''' Prompts for the override password (return_password table); returns True if it was entered correctly.
    ''' </summary>
    Public Shared Function CheckReturnPasswordOverride(owner As IWin32Window, infoMessage As String, companyBranchFilter As String, isArabic As Boolean) As Boolean
        ' companyBranchFilter is placed into the WHERE clause as text, so callers must pass a
        ' complete condition.
        Dim returnPassword As String = ""
        Try
            Dim dbcmd As New Class1()
            dbcmd.gettable("SELECT [password] FROM [return_password] WHERE " & companyBranchFilter)
            ' Only the first row is used, and NULL or a failed query counts as no password.
            If dbcmd.dt IsNot Nothing AndAlso dbcmd.dt.Rows.Count > 0 AndAlso dbcmd.dt.Rows(0)(0) IsNot DBNull.Value Then
                ' Both the stored and the typed password are trimmed, and the compare is ordinal,
                ' so case must match.
                returnPassword = dbcmd.dt.Rows(0)(0).ToString().Trim()
            End If
        Catch
        End Try

        ' With no password set, the override is unavailable: the caller's message is shown and the
        ' result is False.
        If String.IsNullOrEmpty(returnPassword) Then
            MessageBox.Show(owner, infoMessage, "RALDANO IT ERP", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        Using promptForm As New Form()
            promptForm.Text = If(isArabic, "كلمة مرور الإرجاع", "Return Password Required")
            promptForm.FormBorderStyle = FormBorderStyle.FixedDialog
            promptForm.StartPosition = FormStartPosition.CenterParent
            promptForm.MaximizeBox = False
            promptForm.MinimizeBox = False
            promptForm.ClientSize = New System.Drawing.Size(400, 155)
            If isArabic Then
                promptForm.RightToLeft = RightToLeft.Yes
            End If

            Dim lblInfo As New Label() With {
                .Text = infoMessage,
                .Location = New System.Drawing.Point(14, 12),
                .Size = New System.Drawing.Size(372, 38)
            }
            Dim lblPrompt As New Label() With {
                .Text = If(isArabic, "أدخل كلمة مرور الإرجاع للمتابعة:", "Enter return password to override:"),
                .Location = New System.Drawing.Point(14, 54),
                .AutoSize = True
            }
            Dim txtPass As New TextBox() With {
                .Location = New System.Drawing.Point(14, 76),
                .Size = New System.Drawing.Size(372, 24),
                .UseSystemPasswordChar = True
            }
            Dim btnOK As New Button() With {
                .Text = If(isArabic, "موافق", "OK"),
                .DialogResult = DialogResult.OK,
                .Location = New System.Drawing.Point(224, 114),
                .Size = New System.Drawing.Size(78, 28)
            }
            Dim btnCancel As New Button() With {
                .Text = If(isArabic, "إلغاء", "Cancel"),
                .DialogResult = DialogResult.Cancel,
                .Location = New System.Drawing.Point(308, 114),
                .Size = New System.Drawing.Size(78, 28)
            }

            promptForm.Controls.AddRange({lblInfo, lblPrompt, txtPass, btnOK, btnCancel})
            ' Enter presses OK and Esc presses Cancel.
            promptForm.AcceptButton = btnOK
            promptForm.CancelButton = btnCancel

            If promptForm.ShowDialog(owner) = DialogResult.OK Then
                If String.Equals(txtPass.Text.Trim(), returnPassword, StringComparison.Ordinal) Then
                    Return True
                Else
                    MessageBox.Show(owner, If(isArabic, "كلمة مرور الإرجاع غير صحيحة.", "Invalid return password."), "RALDANO IT ERP",
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
            ' Reached on Cancel, on closing the dialog, and after a wrong password.
            Return False
        End Using
    End Function

    ''' <summary>
    ''' For Mono's print preview, whose ToolBar Print button only writes "do print here" and leaves
    ''' the document on the preview controller: its first button sets the document's controller back
    ''' to a StandardPrintController and runs printAction. Does nothing on Windows, where the preview
    ''' has a ToolStrip and no ToolBar.
    ''' </summary>
    Public Shared Sub HookMonoPreviewPrint(ByVal dlg As PrintPreviewDialog, ByVal printAction As Action)
        For Each bar As ToolBar In dlg.Controls.OfType(Of ToolBar)()
            AddHandler bar.ButtonClick, Sub(s, ev)
                                            If bar.Buttons.IndexOf(ev.Button) <> 0 Then Exit Sub
                                            dlg.Document.PrintController = New Printing.StandardPrintController()
                                            printAction()
                                        End Sub
        Next
    End Sub
End Class
