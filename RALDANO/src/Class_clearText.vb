''' <summary>
''' Clears text boxes, deselects combos and sets date pickers to today, recursing only into controls
''' that are none of these types.
''' </summary>
Public Class Class_clearText
    Public Shared Sub ClearTextBoxes(ByVal container As Control)
        For Each ctrl As Control In container.Controls
            If TypeOf ctrl Is TextBox Then
                DirectCast(ctrl, TextBox).Clear()
            ElseIf TypeOf ctrl Is ComboBox Then
                ' These two named combos keep their selection.
                If ctrl.Name <> "parentGroupCombo" AndAlso ctrl.Name <> "Balance_mode" Then
                    DirectCast(ctrl, ComboBox).SelectedIndex = -1
                End If
            ElseIf TypeOf ctrl Is RichTextBox Then
                DirectCast(ctrl, RichTextBox).Clear()
            ElseIf TypeOf ctrl Is DateTimePicker Then
                DirectCast(ctrl, DateTimePicker).Value = DateTime.Today

            ElseIf ctrl.HasChildren Then
                ' Recursively clear child controls
                ClearTextBoxes(ctrl)
            End If
        Next

    End Sub
End Class
