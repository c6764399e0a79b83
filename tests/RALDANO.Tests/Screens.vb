' Finds and drives the program's screens in the tests, as a user's clicks reach them.
Public Module Screens

    Public Function Field(Of T)(f As Control, name As String) As T
        Return CType(CObj(f.Controls.Find(name, True).First()), T)
    End Function

    Public Function Opened(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    Public Iterator Function AllItems(items As ToolStripItemCollection) As IEnumerable(Of ToolStripItem)
        For Each i As ToolStripItem In items
            Yield i
            If TypeOf i Is ToolStripDropDownItem Then
                For Each c In AllItems(CType(i, ToolStripDropDownItem).DropDownItems)
                    Yield c
                Next
            End If
        Next
    End Function

    Public Iterator Function Controls(c As Control) As IEnumerable(Of Control)
        For Each child As Control In c.Controls
            Yield child
            For Each g In Controls(child)
                Yield g
            Next
        Next
    End Function

    Public Sub Menu(im As Form, name As String)
        Controls(im).OfType(Of ToolStrip)().SelectMany(Function(s) AllItems(s.Items)).First(Function(i) i.Name = name).PerformClick()
        Application.DoEvents()
    End Sub
End Module
