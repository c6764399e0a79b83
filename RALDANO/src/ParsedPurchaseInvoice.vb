''' <summary>
''' Result of parsing a supplier PDF invoice: the fields and line items read from it.
''' </summary>
Public Class ParsedPurchaseInvoice
    Public Property SourceFile As String = ""
    Public Property ExtractionMethod As String = ""

    Public Property SupplierName As String = ""
    Public Property SupplierVat As String = ""
    Public Property InvoiceNumber As String = ""
    ''' <summary>
    ''' InvoiceDate starts as today, so check HasParsedDate to tell a date read from the document
    ''' from this fallback.
    ''' </summary>
    Public Property InvoiceDate As Date = Date.Today
    Public Property HasParsedDate As Boolean = False

    Public Property Subtotal As Decimal = 0D
    Public Property VatAmount As Decimal = 0D
    Public Property GrandTotal As Decimal = 0D

    Public Property RawText As String = ""
    Public Property Items As New List(Of ParsedPurchaseItem)
End Class

Public Class ParsedPurchaseItem
    Public Property LineNo As Integer
    Public Property ItemCode As String = ""
    Public Property Description As String = ""
    Public Property Unit As String = "Pcs"
    ''' <summary>
    ''' Each item starts as one unit with a VatRate of 15 until the parser sets other values.
    ''' </summary>
    Public Property Qty As Decimal = 1D
    Public Property UnitPrice As Decimal = 0D
    Public Property VatRate As Decimal = 15D
    Public Property VatAmount As Decimal = 0D
    Public Property LineTotal As Decimal = 0D

    ' The product each line matches in the products table, shown in the preview
    Public Property MatchedBarcode As String = ""
    Public Property MatchedProductName As String = ""
    ''' <summary>
    ''' Items start as "Unmatched" with a blank barcode and product name.
    ''' </summary>
    Public Property MatchStatus As String = "Unmatched"

End Class
