' Plain data holders for a cart line and the modifiers priced on it. Nothing here computes
' Subtotal or any other value from the others.
Option Strict Off
Option Explicit On
Public Class CartItem
    Public Property ItemName As String
    Public Property Quantity As Decimal
    Public Property UnitPrice As Decimal
    Public Property Subtotal As Decimal
    Public Property ItemId As String
    Public Property TaxPercentage As Decimal
    Public Property UnitName As String
    ''' <summary>
    ''' Starts as an empty list, so modifiers can be added without a null check.
    ''' </summary>
    Public Property Modifiers As List(Of ModifierItem) = New List(Of ModifierItem)
    Public Property BaseUnitPrice As Decimal
    Public Property ModifierGroupId As String
End Class

Public Class ModifierItem
    Public Property ModifierId As Integer
    Public Property ModifierName As String
    Public Property Price As Decimal
End Class
