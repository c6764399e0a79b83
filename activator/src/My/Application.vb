Namespace My
    Partial Friend Class MyApplication
        ''' <summary>
        ''' The login form is created first when the application starts.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.activator.login
        End Sub
    End Class
End Namespace
