''' <summary>
''' Declares a form class that adds no members or behavior here.
''' </summary>
Public Class EditedInvoiceForm

End Class
