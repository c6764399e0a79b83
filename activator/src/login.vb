Imports System.Data.OleDb

Public Class login
    Dim obj As New Class1
    ''' <summary>
    ''' Both boxes must exactly match the fixed credentials to open the registration form; any other
    ''' input does nothing and shows no message.
    ''' </summary>
    Private Sub login_SuperAdmin()
        Try
            If (usernametxt1.Text = "superadmin" And PasswordText.Text = "pos1351421") Then
                usernametxt1.Text = "superadmin"
                My.Forms.registration.Show()
                ' The form is hidden rather than closed, because closing it runs FormClosed, which
                ' ends the whole program.
                Me.Visible = False
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Close()
    End Sub
    Private Sub okbtn_Click(sender As Object, e As EventArgs) Handles okbtn.Click
        Try
            Call login_SuperAdmin()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    Private Sub login_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' End stops the application at once, so exiting here also closes the registration form.
    ''' </summary>
    Private Sub login_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub
End Class
