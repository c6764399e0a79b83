' Shows the stored daily closing date and lets the user move it forward or back by one day, saving
' the new date and the current user name to [settings]. Load reads the date through obj.gettable
' and takes the first row of obj.dt. Both buttons change the picker first and then save its value,
' so the picker and the table stay in step. The UI culture and input language follow the status
' label on the inventory_management form. They are applied on load and again when the form closes.
Imports System.Globalization
Imports System.Threading
Public Class Daily_Closing
    Dim obj As New Class1
    ''' <summary>
    ''' The label text must be exactly " AR", with a leading space, for Arabic to be applied; any
    ''' other text falls back to English.
    ''' </summary>
    Private Sub Daily_Closing_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
            languageAR()
        Else
            languageEN()
        End If
    End Sub

    Private Sub Daily_Closing_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' If [settings] has no rows, Rows(0) throws and the catch shows the error. In that
            ' case the language switch below is skipped.
            obj.gettable("select  daily_closing_date from [settings] ")
            DateTimePicker1.Value = obj.dt.Rows(0).Item(0).ToString

            If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                languageAR()
            Else
                languageEN()
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")

        End Try
    End Sub
    Sub languageEN()
        Try


            Thread.CurrentThread.CurrentUICulture = New CultureInfo("EN")
            ' Input language index 0 is used for English and index 1 for Arabic.
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(0)
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    Sub languageAR()
        Try

            Thread.CurrentThread.CurrentUICulture = New CultureInfo("AR")
            ' Index 1 needs at least two installed input languages. Otherwise the exception is
            ' caught and reported.
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(1)
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub dateclosebtn_Click(sender As Object, e As EventArgs) Handles dateclosebtn.Click
        Try


            If (MsgBox("Account Closing ", MsgBoxStyle.OkCancel)) = MsgBoxResult.Ok Then
                ' The picker is moved before saving, so the stored value is the new date. For
                ' example, a closing on day N stores day N+1.
                DateTimePicker1.Value = DateTimePicker1.Value.AddDays(1).ToString

                ' Old parameters are cleared because obj.cmd is shared. Both updates below rely on
                ' @closing and @user already being on it.
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@closing", DateTimePicker1.Value)
                obj.cmd.Parameters.AddWithValue("@user", inventory_management.ToolStripStatusLabel3.Text)
                ' Neither update has a WHERE clause, so every row in [settings] gets the value.
                obj.execon("update [settings] set daily_closing_date = @closing ")
                obj.execon("update [settings] set username = @user ")
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Try

            If (MsgBox("Account Revert ", MsgBoxStyle.OkCancel)) = MsgBoxResult.Ok Then
                ' Reverting from day N+1 stores day N, which undoes one closing. The save steps
                ' match the closing handler.
                DateTimePicker1.Value = DateTimePicker1.Value.AddDays(-1)

                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@closing", DateTimePicker1.Value)
                obj.cmd.Parameters.AddWithValue("@user", inventory_management.ToolStripStatusLabel3.Text)
                obj.execon("update [settings] set daily_closing_date = @closing ")
                obj.execon("update [settings] set username = @user ")
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
