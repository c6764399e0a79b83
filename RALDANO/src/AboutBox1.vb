''' <summary>
''' Shows the program's name and version as the assembly gives them through My.Application.Info.
''' </summary>
Public Class AboutBox1

    Private Sub AboutBox1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Without a product or title attribute the assembly name stands for the program's name.
        Dim ApplicationTitle As String
        If My.Application.Info.ProductName <> "" Then
            ApplicationTitle = My.Application.Info.ProductName
        ElseIf My.Application.Info.Title <> "" Then
            ApplicationTitle = My.Application.Info.Title
        Else
            ApplicationTitle = My.Application.Info.AssemblyName
        End If
        Me.Text = String.Format("About {0}", ApplicationTitle)
        LabelProductName.Text = ApplicationTitle
        LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub
End Class
