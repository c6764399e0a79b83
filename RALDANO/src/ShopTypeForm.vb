''' <summary>
''' Opened for the support sign-in: sets settings.shop_type, which login reads (first row, without
''' a company filter) to choose the main window. The values are the shop types the program routes
''' on, stored in English.
''' </summary>
Public Class ShopTypeForm
    Dim obj As New Class1
    Dim language As String

    Private Sub ShopTypeForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            language = Class_sharedData.Language
            ClassThemeManager.StyleButton(savebtn, "primary")
            ClassThemeManager.StyleButton(exit_btn, "exit")
            ClassThemeManager.StyleForm(Me, Headerlabel)
            If language = "AR" Then
                Me.Text = "نوع النشاط"
                Headerlabel.Text = "نوع النشاط"
                Label1.Text = "نوع النشاط"
                savebtn.Text = "حفظ"
                exit_btn.Text = "خروج"
            End If
            shopTypeCombo.Items.Clear()
            shopTypeCombo.Items.AddRange(New Object() {"ERP", "Super Market", "Vegitables", "Spare Parts", "Workshop", "Electronics",
                                                      "Mobile Shop", "Restaurant", "Coffee Shop", "Travels", "Petrol Station", "Others"})
            ' The command on obj is reused across calls, so its parameters are cleared before this
            ' read.
            obj.cmd.Parameters.Clear()
            obj.gettable("SELECT [shop_type] FROM [settings]")
            If obj.dt.Rows.Count > 0 Then
                Dim current As String = obj.dt.Rows(0)(0).ToString()
                ' If the stored type is not in the fixed list, it is added so the current value
                ' can still be selected instead of being lost; an empty value is not added.
                If current <> "" AndAlso Not shopTypeCombo.Items.Contains(current) Then shopTypeCombo.Items.Add(current)
                shopTypeCombo.SelectedItem = current
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            ' A SelectedIndex below 0 means no item is chosen, so the method returns before any
            ' database write.
            If shopTypeCombo.SelectedIndex < 0 Then
                MessageBox.Show(If(language = "AR", "الرجاء اختيار نوع النشاط..!!", "Please select the shop type..!!"))
                Return
            End If
            If MsgBox(SaveMessage, MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then Return
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@shop_type", shopTypeCombo.SelectedItem.ToString())
            ' No company is signed in yet, and login reads the first settings row, so every row
            ' gets the same type.
            Dim res As String = obj.execon("UPDATE [settings] SET [shop_type] = @shop_type")
            ' A numeric result from execon counts as success; any other text is shown as the
            ' error, and the form stays open.
            If Not IsNumeric(res) Then
                MsgBox("Error saving record: " & res, MsgBoxStyle.Critical, "Database Error")
                Return
            End If
            ' The shared shop type is changed only after the update succeeds, so the session value
            ' matches the stored one.
            Class_sharedData.Shoptype = shopTypeCombo.SelectedItem.ToString()
            Me.Close()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Error !!")
        End Try
    End Sub

    Private Sub exit_btn_Click(sender As Object, e As EventArgs) Handles exit_btn.Click
        Me.Close()
    End Sub
End Class
