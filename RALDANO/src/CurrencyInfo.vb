''' <summary>
''' Names of a currency and of its fraction in Arabic, in the forms ToWord needs: one, two, three
''' to ten, and eleven upwards (accusative singular).
''' </summary>
Public Class CurrencyInfo
    Public Enum Currencies
        SaudiArabia
    End Enum

    Public ReadOnly Property Currency As Currencies
    Public ReadOnly Property CurrencyCode As String
    Public ReadOnly Property IsCurrencyNameFeminine As Boolean
    Public ReadOnly Property IsCurrencyPartNameFeminine As Boolean
    Public ReadOnly Property Arabic1CurrencyName As String
    Public ReadOnly Property Arabic2CurrencyName As String
    Public ReadOnly Property Arabic310CurrencyName As String
    Public ReadOnly Property Arabic1199CurrencyName As String
    Public ReadOnly Property Arabic1CurrencyPartName As String
    Public ReadOnly Property Arabic2CurrencyPartName As String
    Public ReadOnly Property Arabic310CurrencyPartName As String
    Public ReadOnly Property Arabic1199CurrencyPartName As String
    ''' <summary>
    ''' Number of decimal places of the fraction: 2 means 100 fraction units to one currency unit.
    ''' </summary>
    Public ReadOnly Property PartPrecision As Integer

    Public Sub New(ByVal currency As Currencies)
        Me.Currency = currency
        Select Case currency
            Case Currencies.SaudiArabia
                CurrencyCode = "SAR"
                IsCurrencyNameFeminine = False
                IsCurrencyPartNameFeminine = True
                Arabic1CurrencyName = "ريال سعودي"
                Arabic2CurrencyName = "ريالان سعوديان"
                Arabic310CurrencyName = "ريالات سعودية"
                Arabic1199CurrencyName = "ريالاً سعودياً"
                Arabic1CurrencyPartName = "هللة"
                Arabic2CurrencyPartName = "هللتان"
                Arabic310CurrencyPartName = "هللات"
                Arabic1199CurrencyPartName = "هللة"
                PartPrecision = 2
        End Select
    End Sub
End Class
