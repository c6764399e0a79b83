''' <summary>
''' The class body is empty, so it defines no members here.
''' </summary>
Public Class ProductImportForm

End Class
