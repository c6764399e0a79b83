''' <summary>
''' A form for keeping the rows of accounts_type_master, each an id with an English and an Arabic
''' name. Pressing Enter in the id box loads that row. If the id is empty or unknown, the form
''' proposes the next id after the current maximum instead. Save replaces an existing row or inserts
''' a new one, and delete removes a row, each after an OK/Cancel prompt. Every database call goes
''' through the shared obj, whose cmd parameters are cleared and refilled before each query, and
''' whose dt is read right after gettable as that query's result.
''' </summary>
Public Class Accounts_type
    ''' <summary>
    ''' One Class1 instance serves every handler, so parameters added by one call stay on cmd until
    ''' the next Parameters.Clear.
    ''' </summary>
    Dim obj As New Class1

    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try

            ' An id is needed to look the row up, even though the insert branch below replaces it
            ' with a computed id.
            If ID_txt.Text = "" Then

                MessageBox.Show("Unit Code Missing..!!")
                ID_txt.Focus()
                Exit Sub
            End If

            ' Plain And evaluates both sides, and the save is blocked only when both names are
            ' empty, so one language alone is enough.
            If accounts_type_EN.Text = "" And accounts_type_AR.Text = "" Then
                MessageBox.Show("Accounts Type Missing..!!")
                accounts_type_EN.Focus()
                Exit Sub
            End If

            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", ID_txt.Text)
            obj.gettable("SELECT id FROM accounts_type_master WHERE id=@id")
            ' A matching id takes the replace path; otherwise the row is new and gets inserted.
            If obj.dt.Rows.Count > 0 Then

                Dim a As New MsgBoxResult
                a = MsgBox(Class_MessageHelper.updateMessage, MsgBoxStyle.OkCancel)
                If a = MsgBoxResult.Ok Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", ID_txt.Text)
                    obj.cmd.Parameters.AddWithValue("@acc_type_en", accounts_type_EN.Text)
                    obj.cmd.Parameters.AddWithValue("@acc_type_ar", accounts_type_AR.Text)
                    ' A replace deletes the row and inserts it again with the same id, in one transaction.
                    ' The insert gives no column list, so the table's column order must be id,
                    ' English name, Arabic name.
                    obj.execon("SET XACT_ABORT ON; BEGIN TRANSACTION; delete accounts_type_master WHERE id=@id; insert into accounts_type_master values (@id,@acc_type_en,@acc_type_ar); COMMIT TRANSACTION;")
                    clear()
                    ID_txt.Text = ""
                    Me.ActiveControl = ID_txt
                End If
            Else
                ' A new row never keeps the typed id; it takes the maximum plus one. An empty
                ' table makes MAX return NULL, which is caught by comparing with DBNull's text, so
                ' numbering starts at 1.
                obj.gettable("SELECT MAX(id) FROM accounts_type_master")
                If obj.dt.Rows(0).Item(0).ToString = DBNull.Value.ToString Then
                    ID_txt.Text = 1
                Else
                    ' The numeric string is converted for the addition, so a maximum of "7" gives
                    ' 8.
                    ID_txt.Text = obj.dt.Rows(0).Item(0).ToString + 1
                End If

                Dim a As New MsgBoxResult
                a = MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel)
                If a = MsgBoxResult.Ok Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", ID_txt.Text)
                    obj.cmd.Parameters.AddWithValue("@acc_type_en", accounts_type_EN.Text)
                    obj.cmd.Parameters.AddWithValue("@acc_type_ar", accounts_type_AR.Text)
                    obj.execon("insert into accounts_type_master values (@id,@acc_type_en,@acc_type_ar)")
                    clear()
                    ID_txt.Text = ""
                    Me.ActiveControl = ID_txt
                End If

            End If

        Catch ex As Exception
            ' Any failure, including a validation or conversion error, is shown under the same
            ' connection-error title and the save stops.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
            Exit Sub
        End Try
    End Sub

    Private Sub Accounts_type_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only the first settings row is read. If the table has no rows, both buttons keep their
        ' designer state.
        obj.gettable("SELECT multi_accounts FROM [settings]")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0).Item(0).ToString = "Yes" Then
                savebtn.Enabled = True
                deletebtn.Enabled = True
            Else
                savebtn.Enabled = False
                deletebtn.Enabled = False
            End If
        End If
    End Sub

    Private Sub clearbtn_Click(sender As Object, e As EventArgs) Handles clearbtn.Click
        clear()
        ID_txt.Text = ""
        Me.ActiveControl = ID_txt
    End Sub

    ''' <summary>
    ''' Only the name boxes are reset; each caller empties ID_txt itself when it wants a fresh
    ''' entry.
    ''' </summary>
    Sub clear()
        accounts_type_EN.Text = ""
        accounts_type_AR.Text = ""
    End Sub

    Private Sub deletebtn_Click(sender As Object, e As EventArgs) Handles deletebtn.Click
        Try
            ' The id is checked as a number, so forms such as "01" are blocked too.
            If Val(ID_txt.Text) = 1 Then
                MessageBox.Show("Primary Accounts Type can't delete..!!")
            Else
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@id", ID_txt.Text)
                obj.gettable("SELECT id FROM accounts_type_master WHERE id=@id")
                ' An id that is not in the table makes the button do nothing, with no message.
                If obj.dt.Rows.Count > 0 Then

                    Dim a As New MsgBoxResult
                    a = MsgBox(Class_MessageHelper.DeleteMessage, MsgBoxStyle.OkCancel)
                    If a = MsgBoxResult.Ok Then
                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@id", ID_txt.Text)
                        obj.execon("delete accounts_type_master WHERE id=@id")
                        clear()
                        ID_txt.Text = ""
                        Me.ActiveControl = ID_txt
                    End If
                End If


            End If


        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
            Exit Sub
        End Try
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click

        Me.Close()
    End Sub

    Private Sub ID_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ID_txt.KeyPress
        Try
            ' Character 13 is Enter, so a lookup runs only when the user confirms the id.
            If Asc(e.KeyChar) = 13 Then
                If ID_txt.Text = "" Then
                    obj.gettable("SELECT MAX(id) FROM accounts_type_master")
                    If obj.dt.Rows(0).Item(0).ToString = DBNull.Value.ToString Then
                        ID_txt.Text = 1
                    Else
                        ' Same next-id rule as in save: the maximum plus one, or 1 when the table
                        ' is empty.
                        ID_txt.Text = obj.dt.Rows(0).Item(0).ToString + 1
                    End If
                    clear()
                    accounts_type_EN.Focus()
                Else
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", ID_txt.Text)
                    ' SELECT * relies on column order: item 1 is read as the English name and item
                    ' 2 as the Arabic name.
                    obj.gettable("SELECT * FROM accounts_type_master WHERE id=@id")
                    If obj.dt.Rows.Count > 0 Then
                        accounts_type_EN.Text = obj.dt.Rows(0).Item(1).ToString
                        accounts_type_AR.Text = obj.dt.Rows(0).Item(2).ToString

                    Else

                        ' An unknown id is not kept; the box is rewritten to the next free id. For
                        ' example, typing 50 when the maximum is 12 yields 13.
                        obj.gettable("SELECT MAX(id) FROM accounts_type_master")
                        clear()
                        If obj.dt.Rows(0).Item(0).ToString = DBNull.Value.ToString Then
                            ID_txt.Text = 1
                        Else
                            ID_txt.Text = obj.dt.Rows(0).Item(0).ToString + 1
                        End If
                        accounts_type_EN.Focus()

                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
            Exit Sub
        End Try
    End Sub

    Private Sub ID_txt_TextChanged(sender As Object, e As EventArgs) Handles ID_txt.TextChanged
        Try
            If ID_txt.Text = "" Then Exit Sub

            ' Clearing the text raises TextChanged again, and that second call exits at the empty
            ' check above, so the message appears once.
            If Not IsNumeric(ID_txt.Text) Then
                ID_txt.Text = ""
                MsgBox("Enter  Number Only", MsgBoxStyle.Information, "Error")
                ID_txt.Focus()
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
            Exit Sub
        End Try
    End Sub
End Class
