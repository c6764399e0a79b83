Public Class ClassFormOpen

    ''' <summary>
    ''' These initializers read the session when the object is created, so a later language or
    ''' main-form change is not seen.
    ''' </summary>
    Dim language As String = RALDANO.Class_sharedData.Language 'INITIALIZES!
    Dim MainFormShared As System.Windows.Forms.Form = RALDANO.Class_sharedData.MainForm 'INITIALIZES!
    Dim clientModeString As String

    Public Sub ShowClientForm(ByVal parentgroupString As String)
        ' Only the exact, case-sensitive "Sundry Debtors" means customer; every other group, empty
        ' included, opens as supplier.
        If (parentgroupString = "Sundry Debtors") Then
            If language = "AR" Then
                clientModeString = "تفاصيل العميل"
            Else
                clientModeString = "Customer Detail"

            End If
        Else
            If language = "AR" Then
                clientModeString = "تفاصيل المورد"
            Else
                clientModeString = "Supplier Detail"

            End If
        End If

        ' Show the form as a modal dialog
        Using newForm As New ClientDetailForm()

            ' Set mode before loading (will be used in Form_Load)
            newForm.ParentGroup_String = parentgroupString
            newForm.clientMode_String = clientModeString
            newForm.Owner = MainFormShared


            ' Fit the form to the screen's working area
            Dim screenArea As Rectangle = Screen.PrimaryScreen.WorkingArea
            ' On a 1920 x 1040 working area at (0,0) the form sits at (5,0) and is 1905 x 790.
            newForm.SetBounds(screenArea.Left + 5, screenArea.Top, screenArea.Width - 15, screenArea.Height - 250)

            newForm.ShowDialog()
        End Using
    End Sub

End Class
