''' <summary>
''' Small message box in the lower right corner of the screen that stays on top without taking the
''' focus: Label1 the message, Label2 and Label3 its details (e.g. the return voucher number and
''' amount of a returned invoice). The callers fill and hide or close it.
''' </summary>
Public Class notification

    Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
        Get
            Return True
        End Get
    End Property

    Private Sub notification_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim WorkingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        Me.Location = New Point(WorkingArea.Right - Me.Width - 10, WorkingArea.Bottom - Me.Height - 10)
    End Sub
End Class
