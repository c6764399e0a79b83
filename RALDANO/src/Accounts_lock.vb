''' <summary>
''' Form for moving the accounts lock date forward, reading and writing accounts_lock_date in the
''' settings table through the shared obj helper. Load shows the stored date; Button1 saves a new
''' one only if it is more than seven days ago and later than the stored date.
''' </summary>
Public Class Accounts_lock
    Dim obj As New Class1
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim d As New Date
        Try
            obj.gettable("SELECT accounts_lock_date FROM [settings]")
            If obj.dt.Rows.Count > 0 Then
                ' With no settings row, d keeps the default Date, so the later-than-stored check
                ' passes for any date.
                d = obj.dt.Rows(0).Item(0).ToString
            End If
            ' With today on the 10th, a date on or after the 3rd is rejected here.
            If DateTimePicker1.Text >= Date.Now.AddDays(-7) Then
                MessageBox.Show("pls change the date   !!!")
            Else
                If DateTimePicker1.Text <= d Then
                    MessageBox.Show("pls change the date   !!!")
                Else
                    ' obj.cmd is shared across calls, so old parameters are cleared before @date
                    ' is added.
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@date", DateTimePicker1.Value)
                    ' There is no WHERE clause, so every settings row gets the new date.
                    obj.execon("update [settings] set accounts_lock_date = @date ")
                    MessageBox.Show("Process Completed   !!!")
                End If
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub Accounts_lock_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        obj.gettable("SELECT accounts_lock_date FROM [settings]")
        ' A blank stored value is skipped, and the picker keeps its default date.
        If obj.dt.Rows.Count > 0 AndAlso obj.dt.Rows(0).Item(0).ToString <> "" Then
            DateTimePicker1.Value = obj.dt.Rows(0).Item(0).ToString
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

    End Sub
End Class
