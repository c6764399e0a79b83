Imports System.Collections.Generic
Imports System.IO
Imports System.Management
Imports System.Security.Cryptography
Imports System.Text
Imports System.Windows.Forms
Imports System.Drawing

''' <summary>
''' Checks and displays a software license whose expiry date is stored AES-encrypted in the
''' branchLicense table. The key comes from a motherboard serial. Encrypt derives its key and IV
''' from the serial read live from this machine through WMI. Decrypt uses the serial stored beside
''' the license instead, so the two serials must agree for a round trip. CheckExpired and
''' GetLicenseExpiryDate decrypt the stored text, parse a date and cache the expiry and remaining
''' days in Class_sharedData; GetLicenseExpiryDate returns that cache once it is set.
''' UpdateStatusStripExpiry shows the date on a status label and may register the label with one
''' shared timer that blinks every registered label until none remain.
''' </summary>
Public Class ClassLicenseManager
    ''' <summary>
    ''' Declared as Object, so the gettable and dt calls on it are late-bound. It is created on
    ''' first use and reused by later queries on the same instance, and each query's rows are read
    ''' from obj.dt right after the gettable call.
    ''' </summary>
    Private obj As Object
    Private days As Integer = 30
    Private alert_days As Integer = 15
    ''' <summary>
    ''' These initializers run when an instance is constructed, so an instance keeps the
    ''' Class_sharedData values of that moment and does not see later changes.
    ''' </summary>
    Private UserId As String = Class_sharedData.UserId
    Private UserName As String = Class_sharedData.Username
    Private CompanyId As String = Class_sharedData.company_id
    Private BranchId As String = Class_sharedData.branch_id
    Private language As String = Class_sharedData.Language

    ' Alert days threshold for UI rule (also used by UI methods)
    Public Shared alertdays As Integer = 15

    ' Blink timer and registry for warning labels
    Private Shared blinkTimer As Timer = Nothing
    ''' <summary>
    ''' Shared across all callers, so one timer serves every label registered here.
    ''' </summary>
    Private Shared blinkingLabels As New List(Of ToolStripStatusLabel)()
    ''' <summary>
    ''' Phase applied on each tick: True paints the text red, False paints it in the owner's back
    ''' colour so it seems to vanish.
    ''' </summary>
    Private Shared blinkState As Boolean = False

    ' Placeholder salt for license key derivation; set the product's real salt here.
    Private Shared ReadOnly LicenseSalt As Byte() = Encoding.ASCII.GetBytes("LICENSE_SALT_PLACEHOLDER")

    ''' <summary>
    ''' Returns the trimmed SerialNumber of the first Win32_BaseBoard instance that has one. It
    ''' returns an empty string when none has one and "UNKNOWN" if the WMI query throws; either
    ''' value then becomes the password for key derivation in Encrypt.
    ''' </summary>
    Public Shared Function GetMotherboardSerial() As String
        Dim serial As String = ""

        Try
            Dim searcher As New ManagementObjectSearcher("SELECT * FROM Win32_BaseBoard")

            For Each obj As ManagementObject In searcher.Get()

                If obj("SerialNumber") IsNot Nothing Then
                    serial = obj("SerialNumber").ToString().Trim()
                    Exit For
                End If
            Next

        Catch ex As Exception
            serial = "UNKNOWN"
        End Try

        Return serial
    End Function
    ''' <summary>
    ''' Encrypts the UTF-16 bytes of plainText with AES and returns Base64. Key and IV are both
    ''' drawn from one PBKDF2 stream over this machine's board serial and LicenseSalt, so only
    ''' Decrypt given that same serial can read the result.
    ''' </summary>
    Public Shared Function Encrypt(plainText As String) As String

        ' LOCK TO MOTHERBOARD SERIAL INSTEAD OF DISK HARDWARE ID
        Dim motherboardId As String = GetMotherboardSerial()

        Dim plainBytes As Byte() = Encoding.Unicode.GetBytes(plainText)

        Using aesAlg As Aes = Aes.Create()
            Dim key As New Rfc2898DeriveBytes(motherboardId, LicenseSalt)

            ' The key takes the first 32 derived bytes and the IV the next 16, so Decrypt must
            ' call GetBytes in the same order and sizes.
            aesAlg.Key = key.GetBytes(32)
            aesAlg.IV = key.GetBytes(16)

            Using ms As New MemoryStream()
                Using cs As New CryptoStream(ms, aesAlg.CreateEncryptor(), CryptoStreamMode.Write)
                    cs.Write(plainBytes, 0, plainBytes.Length)
                    ' Closing the CryptoStream writes the final padded block into ms; reading
                    ' ms.ToArray before this would lose the last block.
                    cs.Close()
                End Using
                Return Convert.ToBase64String(ms.ToArray())
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Reverses Encrypt but takes the serial from the caller, so a license is checked against the
    ''' serial saved with it. Input that is not Base64 throws FormatException, and a mismatched
    ''' serial normally throws on padding.
    ''' </summary>
    Public Shared Function Decrypt(cipherText As String, mbsl As String) As String

        ' USE STORED MOTHERBOARD SERIAL FROM DATABASE (ties license to mb_sl)
        Dim motherboardId As String = mbsl
        Dim cipherBytes As Byte() = Convert.FromBase64String(cipherText)

        Using aesAlg As Aes = Aes.Create()
            Dim key As New Rfc2898DeriveBytes(motherboardId, LicenseSalt)

            aesAlg.Key = key.GetBytes(32)
            aesAlg.IV = key.GetBytes(16)

            Using ms As New MemoryStream()
                ' A write-mode decryptor: ciphertext is pushed through and plaintext collects in
                ' ms, flushed by the Close below.
                Using cs As New CryptoStream(ms, aesAlg.CreateDecryptor(), CryptoStreamMode.Write)
                    cs.Write(cipherBytes, 0, cipherBytes.Length)
                    cs.Close()
                End Using
                ' Decoded as UTF-16 to match Encoding.Unicode in Encrypt.
                Return Encoding.Unicode.GetString(ms.ToArray())
            End Using
        End Using
    End Function

    ' Checks license expiry using ClassFormControls date parsing and culture
    Function CheckExpired(ByVal Parent_Voucher As String) As Boolean
        ' Returns True when the caller should treat the license as blocking: no row, a decrypt or
        ' parse failure, a past expiry, or a near expiry when Parent_Voucher is "registerscreen".
        ' When the selected server differs from the default server, nothing is checked and it
        ' returns False.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            If obj Is Nothing Then
                obj = New Class1()
            End If
            Dim compareDate As Date = ClassFormControls.ParseDate(ClassFormControls.FormatDate(Date.Today))
            Dim expiryDate As Date
            Dim Encryp_Text As String
            Dim mbsl As String
            Dim remaining_Days As Integer
            Dim languag As String = ""

            ' The language of branch 1 picks Arabic or English messages. With no settings row,
            ' languag stays empty and English is used.
            obj.gettable("select [Language] FROM [settings] where  branch  =1 ")
            If obj.[dt].Rows.Count > 0 Then
                languag = obj.[dt].Rows(0)(0).ToString
            End If

            ' Only the first row for branch_name 1 is read. Column 0 is the Base64 ciphertext and
            ' column 1 the serial it was encrypted with.
            obj.gettable("SELECT [license],mb_sl FROM [branchLicense] where  branch_name  =1 ")

            If obj.[dt].Rows.Count = 0 Then
                MessageBox.Show("No license found for this branch.", "License Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return True
            End If

            Encryp_Text = obj.[dt].Rows(0)(0).ToString
            mbsl = obj.[dt].Rows(0)(1).ToString
            Try
                ' Decrypt using the motherboard serial stored with the license
                Dim expiryText = Decrypt(Encryp_Text, mbsl)
                Dim dateStr As String = expiryText
                ' Handle new format: REGNO|LICENSE_KEY
                If expiryText.Contains("|") Then
                    ' For "R42|2030-12-31", seg(1) is "2030-12-31"; any text after a second pipe
                    ' is ignored.
                    Dim seg() = expiryText.Split("|"c)
                    dateStr = seg(1) ' Take the date part
                End If

                Dim formats = {"dd/MM/yyyy", "yyyy-MM-dd", "dd/MM/yyyy", "dd-MM-yyyy", "yyyy/MM/dd", "d/M/yyyy"}

                ' The parsers are tried in order and the first success wins: exact invariant
                ' formats, then ClassFormControls, then DefaultCulture, then the current culture.
                ' For example, "31/12/2030" already matches dd/MM/yyyy on the first try.
                If Date.TryParseExact(dateStr, formats, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, expiryDate) OrElse
                   ClassFormControls.TryParseDate(dateStr, expiryDate) OrElse
                   Date.TryParse(dateStr, ClassFormControls.DefaultCulture, Globalization.DateTimeStyles.None, expiryDate) OrElse Date.TryParse(dateStr, expiryDate) Then

                    ' Counts whole days left. An expiry of 2030-12-31 against 2030-12-20 gives 11,
                    ' and on the expiry day itself the count is 0, which is not yet treated as
                    ' expired.
                    remaining_Days = (expiryDate - compareDate).Days

                    ' store in shared data so UI can reuse consistently
                    Class_sharedData.LicenseExpiryDate = expiryDate.ToString("yyyy-MM-dd")
                    Class_sharedData.LicenseRemainingDays = remaining_Days

                    If remaining_Days < 0 Then
                        If languag = "عربى" Then
                            MessageBox.Show("انتهت صلاحية البرنامج في " & ClassFormControls.FormatDate(expiryDate) & ". يرجى الاتصال بمسؤول النظام..!! 0500000000 or 0000-0000000000 Or support@vendor.example", "انتهت صلاحية الترخيص", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("Software has expired on " & ClassFormControls.FormatDate(expiryDate) & ". Pls contact System Administrator..!! 0500000000 or 0000-0000000000 Or support@vendor.example", "License Expired", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        Return True
                    Else
                        ' With alertdays at 15 and 11 days left, "loginScreen" gets a warning and
                        ' returns False, "registerscreen" is blocked with True, and any other
                        ' caller falls through to the final False with no message.
                        If remaining_Days <= alertdays Then
                            If Parent_Voucher = "loginScreen" Then
                                If languag = "عربى" Then
                                    MessageBox.Show("تحذير: سوف تنتهي صلاحية ترخيص البرنامج في " & remaining_Days & " أيام (على " & ClassFormControls.FormatDate(expiryDate) & "), يرجى الاتصال بمسؤول النظام..!! 0500000000 or 0000-0000000000 Or support@vendor.example ", "الترخيص سينتهي قريبًا", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Else
                                    MessageBox.Show("Warning: Software license will expire in " & remaining_Days & " days (on " & ClassFormControls.FormatDate(expiryDate) & "), Pls contact System Administrator..!! 0500000000 or 0000-0000000000 Or support@vendor.example ", "License Expiring Soon", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                End If
                                Return False
                            ElseIf Parent_Voucher = "registerscreen" Then
                                Return True
                            End If
                        End If
                    End If
                Else
                    MessageBox.Show("Invalid license format.", "License Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return True
                End If
            Catch ex As Exception
                ' Any decrypt or parse exception is reported and treated the same as an expired
                ' license.
                MessageBox.Show("Failed to decrypt license: " & ex.Message, "License Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return True
            End Try
        End If

        Return False
    End Function

    ''' <summary>
    ''' Returns the expiry as yyyy-MM-dd and sets outRemainingDays, preferring the cache that
    ''' CheckExpired or an earlier call filled. It shows no messages: when no row exists or anything
    ''' fails, it returns "" with 0 days.
    ''' </summary>
    Public Function GetLicenseExpiryDate(Optional ByRef outRemainingDays As Integer = 0) As String
        ' Return cached license date if it was already computed
        If Not String.IsNullOrEmpty(Class_sharedData.LicenseExpiryDate) Then
            outRemainingDays = Class_sharedData.LicenseRemainingDays
            Return Class_sharedData.LicenseExpiryDate
        End If

        ' Else re-compute from stored license (fallback)
        Try
            If obj Is Nothing Then obj = New Class1()
            obj.gettable("SELECT [license],mb_sl FROM [branchLicense] where branch_name = 1")
            ' When branch 1 has no row, it falls back to the first license row of any branch.
            If obj.[dt].Rows.Count = 0 Then obj.gettable("SELECT [license],mb_sl FROM [branchLicense]")
            If obj.[dt].Rows.Count > 0 Then
                Dim Encryp_Text As String = obj.[dt].Rows(0)(0).ToString
                Dim mbsl As String = obj.[dt].Rows(0)(1).ToString
                Dim expiryText = Decrypt(Encryp_Text, mbsl)

                Dim expiryDate As Date
                Dim dateStr As String = expiryText
                If expiryText.Contains("|") Then
                    Dim seg() = expiryText.Split("|"c)
                    dateStr = seg(1)
                End If

                Dim formats = {"dd/MM/yyyy", "yyyy-MM-dd", "dd/MM/yyyy", "dd-MM-yyyy", "yyyy/MM/dd", "d/M/yyyy"}
                If Date.TryParseExact(dateStr, formats, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, expiryDate) OrElse
                   ClassFormControls.TryParseDate(dateStr, expiryDate) OrElse
                   Date.TryParse(dateStr, ClassFormControls.DefaultCulture, Globalization.DateTimeStyles.None, expiryDate) OrElse Date.TryParse(dateStr, expiryDate) Then
                    ' This subtracts Date.Today directly, whereas CheckExpired uses its reparsed
                    ' compareDate.
                    Dim remaining = (expiryDate - Date.Today).Days
                    ' Cache results for future calls (preserve DB string formats)
                    Class_sharedData.LicenseExpiryDate = expiryDate.ToString("yyyy-MM-dd")
                    Class_sharedData.LicenseRemainingDays = remaining
                    outRemainingDays = remaining
                    Return Class_sharedData.LicenseExpiryDate
                End If
            End If
        Catch ex As Exception
        End Try
        outRemainingDays = 0
        Return ""
    End Function

    ' Formats the expiry date into status strip label and blinks if <= alert days, preserving existing UI patterns
    Public Shared Sub UpdateStatusStripExpiry(lblExpiry As ToolStripStatusLabel)
        ' Shows the cached or recomputed expiry on the label and turns the label red and blinking
        ' when the expiry is near. A null label is ignored, and any failure hides the label and
        ' stops its blinking instead of throwing.
        If lblExpiry Is Nothing Then Return
        Try
            Dim licMgr As New ClassLicenseManager()
            Dim remainingDays As Integer = 0
            Dim expiryDateStr = licMgr.GetLicenseExpiryDate(remainingDays)
            If Not String.IsNullOrEmpty(expiryDateStr) Then
                ' Language handling: TRUE when Class_sharedData.Language is "AR", "ar" or "عربى"
                Dim isArabic As Boolean = (Class_sharedData.Language = "AR" OrElse Class_sharedData.Language = "ar") OrElse (Class_sharedData.Language = "عربى")

                Dim parsedDate As Date
                Dim formattedDateString As String = expiryDateStr
                ' The yyyy-MM-dd string is parsed again under the current culture and shown in
                ' day/month/year order, so "2030-12-31" becomes 31/12/2030. If parsing fails, the
                ' raw string is shown.
                If Date.TryParse(expiryDateStr, parsedDate) Then formattedDateString = parsedDate.ToString("dd/MM/yyyy")

                Dim txt As String
                If isArabic Then txt = " الاشتراك حتى : " Else txt = " Subscription up to : "
                lblExpiry.Text = txt & formattedDateString

                ' Uses the same threshold as CheckExpired: with alertdays at 15, 15 days left
                ' blinks red while 16 shows black. Negative counts also blink.
                If remainingDays <= alertdays Then
                    lblExpiry.ForeColor = System.Drawing.Color.Red
                    ClassLicenseManager.StartBlinking(lblExpiry)
                Else
                    ' Stopping before setting black removes the label from the blink list, so no
                    ' later tick repaints it.
                    ClassLicenseManager.StopBlinking(lblExpiry)
                    lblExpiry.ForeColor = System.Drawing.Color.Black
                End If

                Try
                    ' Replaces the font with a bold copy; a failure is swallowed so the text and
                    ' colour still apply.
                    lblExpiry.Font = New System.Drawing.Font(lblExpiry.Font.FontFamily, lblExpiry.Font.Size, System.Drawing.FontStyle.Bold)
                Catch
                End Try

                ' Move to first position (preserve UI behaviour)
                Dim ss As StatusStrip = TryCast(lblExpiry.Owner, StatusStrip)
                If ss IsNot Nothing Then
                    ' Reinserting at index 0 keeps the expiry label first in its strip.
                    Dim idx As Integer = ss.Items.IndexOf(lblExpiry)
                    If idx <> 0 Then
                        ss.Items.Remove(lblExpiry)
                        ss.Items.Insert(0, lblExpiry)
                    End If
                End If

                lblExpiry.Visible = True
            Else
                ClassLicenseManager.StopBlinking(lblExpiry)
                lblExpiry.Visible = False
            End If
        Catch ex As Exception
            ClassLicenseManager.StopBlinking(lblExpiry)
            lblExpiry.Visible = False
        End Try
    End Sub

    Public Shared Sub StartBlinking(lbl As ToolStripStatusLabel)
        ' Registers a label at most once. It creates the shared 500 ms timer on first use, and
        ' since the Tick handler is attached only at creation, each tick runs it once.
        If lbl Is Nothing Then Return
        If Not blinkingLabels.Contains(lbl) Then blinkingLabels.Add(lbl)
        If blinkTimer Is Nothing Then
            blinkTimer = New Timer()
            blinkTimer.Interval = 500
            AddHandler blinkTimer.Tick, AddressOf BlinkTimer_Tick
        End If
        If Not blinkTimer.Enabled Then
            ' Starting at True makes the first tick flip to hidden and the next one back to red, a
            ' one-second cycle.
            blinkState = True
            blinkTimer.Start()
        End If
    End Sub

    ''' <summary>
    ''' Stops the timer only once no labels remain. The timer object is kept, so a later
    ''' StartBlinking just restarts it.
    ''' </summary>
    Public Shared Sub StopBlinking(lbl As ToolStripStatusLabel)
        If lbl Is Nothing Then Return
        If blinkingLabels.Contains(lbl) Then blinkingLabels.Remove(lbl)
        If blinkingLabels.Count = 0 AndAlso blinkTimer IsNot Nothing Then
            blinkTimer.Stop()
        End If
    End Sub

    ''' <summary>
    ''' Toggles the shared phase once per tick and applies it to every registered label, so all of
    ''' them blink in step.
    ''' </summary>
    Private Shared Sub BlinkTimer_Tick(sender As Object, e As EventArgs)
        blinkState = Not blinkState
        ' Iterating backwards lets RemoveAt drop disposed labels, or labels whose owner is
        ' disposed, without skipping the next entry.
        For i = blinkingLabels.Count - 1 To 0 Step -1
            Dim lbl = blinkingLabels(i)
            If lbl Is Nothing OrElse (lbl IsNot Nothing AndAlso lbl.IsDisposed) OrElse (lbl.Owner IsNot Nothing AndAlso lbl.Owner.IsDisposed) Then
                blinkingLabels.RemoveAt(i)
                Continue For
            End If
            If blinkState Then
                lbl.ForeColor = System.Drawing.Color.Red
            Else
                ' In the hidden phase the text takes the owner's back colour, or white when the
                ' owner is missing or its back colour is transparent.
                Dim backColor As System.Drawing.Color = System.Drawing.Color.White
                If lbl.Owner IsNot Nothing AndAlso lbl.Owner.BackColor <> System.Drawing.Color.Transparent Then
                    backColor = lbl.Owner.BackColor
                End If
                lbl.ForeColor = backColor
            End If
            lbl.Invalidate()
        Next
        ' Stops the timer once pruning has emptied the list.
        If blinkingLabels.Count = 0 AndAlso blinkTimer IsNot Nothing Then blinkTimer.Stop()
    End Sub
End Class
