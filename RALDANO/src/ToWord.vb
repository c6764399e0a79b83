''' <summary>
''' Writes an amount in Arabic words with the currency and fraction names of a CurrencyInfo, e.g.
''' 1234.56 SAR gives "فقط ألف ومائتان وأربعة وثلاثون ريالاً سعودياً وستة وخمسون هللة لا غير".
''' </summary>
Public Class ToWord
    Private ReadOnly Number As Decimal
    Private ReadOnly Currency As CurrencyInfo

    Private Shared ReadOnly OnesMasculine As String() = {"", "واحد", "اثنان", "ثلاثة", "أربعة", "خمسة", "ستة", "سبعة", "ثمانية", "تسعة", "عشرة"}
    Private Shared ReadOnly OnesFeminine As String() = {"", "واحدة", "اثنتان", "ثلاث", "أربع", "خمس", "ست", "سبع", "ثماني", "تسع", "عشر"}
    Private Shared ReadOnly TeensMasculine As String() = {"أحد عشر", "اثنا عشر", "ثلاثة عشر", "أربعة عشر", "خمسة عشر", "ستة عشر", "سبعة عشر", "ثمانية عشر", "تسعة عشر"}
    Private Shared ReadOnly TeensFeminine As String() = {"إحدى عشرة", "اثنتا عشرة", "ثلاث عشرة", "أربع عشرة", "خمس عشرة", "ست عشرة", "سبع عشرة", "ثماني عشرة", "تسع عشرة"}
    Private Shared ReadOnly Tens As String() = {"", "", "عشرون", "ثلاثون", "أربعون", "خمسون", "ستون", "سبعون", "ثمانون", "تسعون"}
    Private Shared ReadOnly Hundreds As String() = {"", "مائة", "مائتان", "ثلاثمائة", "أربعمائة", "خمسمائة", "ستمائة", "سبعمائة", "ثمانمائة", "تسعمائة"}
    ' Thousand, million, billion, trillion: one, two, three to ten, eleven upwards.
    Private Shared ReadOnly ScaleNames As String(,) = {
        {"ألف", "ألفان", "آلاف", "ألفاً"},
        {"مليون", "مليونان", "ملايين", "مليوناً"},
        {"مليار", "ملياران", "مليارات", "ملياراً"},
        {"تريليون", "تريليونان", "تريليونات", "تريليوناً"}
    }

    Public Sub New(ByVal number As Decimal, ByVal currency As CurrencyInfo)
        Me.Number = number
        Me.Currency = currency
    End Sub

    ''' <summary>
    ''' The amount is rounded to the currency's fraction digits first, so 10.005 SAR reads as ten
    ''' riyals and one halala.
    ''' </summary>
    Public Function ConvertToArabic() As String
        Dim partsPerUnit As Integer = CInt(Math.Pow(10, Currency.PartPrecision))
        Dim amount As Decimal = Math.Round(Math.Abs(Number), Currency.PartPrecision, MidpointRounding.AwayFromZero)
        Dim units As Decimal = Decimal.Truncate(amount)
        Dim parts As Integer = CInt((amount - units) * partsPerUnit)

        Dim unitText As String = CountedWords(units, Currency.IsCurrencyNameFeminine,
                                              Currency.Arabic1CurrencyName, Currency.Arabic2CurrencyName,
                                              Currency.Arabic310CurrencyName, Currency.Arabic1199CurrencyName)
        Dim partText As String = CountedWords(parts, Currency.IsCurrencyPartNameFeminine,
                                              Currency.Arabic1CurrencyPartName, Currency.Arabic2CurrencyPartName,
                                              Currency.Arabic310CurrencyPartName, Currency.Arabic1199CurrencyPartName)

        Dim text As String
        If unitText = "" AndAlso partText = "" Then
            text = "صفر " & Currency.Arabic1CurrencyName
        ElseIf partText = "" Then
            text = unitText
        ElseIf unitText = "" Then
            text = partText
        Else
            text = unitText & " و" & partText
        End If

        If Number < 0 Then text = "سالب " & text
        Return "فقط " & text & " لا غير"
    End Function

    ''' <summary>
    ''' A number followed by the counted name in the form Arabic asks for: 1 and 2 give the name
    ''' alone (singular, dual), 3 to 10 the plural, 11 to 99 the accusative singular, and a round
    ''' hundred the singular. Zero gives an empty string.
    ''' </summary>
    Private Shared Function CountedWords(ByVal value As Decimal, ByVal feminine As Boolean, ByVal name1 As String, ByVal name2 As String, ByVal name310 As String, ByVal name1199 As String) As String
        If value = 0 Then Return ""
        If value = 1 Then Return name1
        If value = 2 Then Return name2

        Dim lastTwo As Integer = CInt(value Mod 100)
        Dim words As String = NumberWords(value, feminine)
        If lastTwo >= 3 AndAlso lastTwo <= 10 Then
            Return words & " " & name310
        ElseIf lastTwo >= 11 Then
            Return words & " " & name1199
        ElseIf lastTwo = 0 Then
            Return ConstructState(words) & " " & name1
        Else
            Return words & " " & name1
        End If
    End Function

    ''' <summary>
    ''' Whole number in words, in groups of three digits from the highest, joined by "و".
    ''' </summary>
    Private Shared Function NumberWords(ByVal value As Decimal, ByVal feminine As Boolean) As String
        Dim groups As New List(Of Integer)
        Dim rest As Decimal = value
        While rest > 0
            groups.Add(CInt(rest Mod 1000))
            rest = Decimal.Truncate(rest / 1000)
        End While

        Dim words As New List(Of String)
        For i As Integer = groups.Count - 1 To 0 Step -1
            If groups(i) = 0 Then Continue For
            If i = 0 Then
                words.Add(GroupWords(groups(i), feminine))
            Else
                words.Add(ScaledGroupWords(groups(i), i - 1))
            End If
        Next
        Return String.Join(" و", words)
    End Function

    ''' <summary>
    ''' A group of thousands, millions, … with its scale name, e.g. 3 → "ثلاثة آلاف", 200 →
    ''' "مائتا ألف", 101 → "مائة ألف وألف".
    ''' </summary>
    Private Shared Function ScaledGroupWords(ByVal group As Integer, ByVal scale As Integer) As String
        Dim lastTwo As Integer = group Mod 100
        If group = 1 Then Return ScaleNames(scale, 0)
        If group = 2 Then Return ScaleNames(scale, 1)
        If lastTwo >= 3 AndAlso lastTwo <= 10 Then Return GroupWords(group, False) & " " & ScaleNames(scale, 2)
        If lastTwo >= 11 Then Return GroupWords(group, False) & " " & ScaleNames(scale, 3)

        Dim hundredsPart As String = ConstructState(GroupWords(group - lastTwo, False)) & " " & ScaleNames(scale, 0)
        If lastTwo = 0 Then Return hundredsPart
        Return hundredsPart & " و" & ScaleNames(scale, lastTwo - 1)
    End Function

    ''' <summary>
    ''' 1 to 999 in words; feminine picks the forms used before a feminine name.
    ''' </summary>
    Private Shared Function GroupWords(ByVal group As Integer, ByVal feminine As Boolean) As String
        Dim words As New List(Of String)
        Dim lastTwo As Integer = group Mod 100
        If group \ 100 > 0 Then words.Add(Hundreds(group \ 100))

        If lastTwo > 0 AndAlso lastTwo <= 10 Then
            words.Add(If(feminine, OnesFeminine(lastTwo), OnesMasculine(lastTwo)))
        ElseIf lastTwo > 10 AndAlso lastTwo < 20 Then
            words.Add(If(feminine, TeensFeminine(lastTwo - 11), TeensMasculine(lastTwo - 11)))
        ElseIf lastTwo >= 20 Then
            Dim unit As Integer = lastTwo Mod 10
            If unit = 0 Then
                words.Add(Tens(lastTwo \ 10))
            ElseIf unit = 1 Then
                words.Add(If(feminine, "إحدى", "واحد") & " و" & Tens(lastTwo \ 10))
            Else
                words.Add(If(feminine, OnesFeminine(unit), OnesMasculine(unit)) & " و" & Tens(lastTwo \ 10))
            End If
        End If
        Return String.Join(" و", words)
    End Function

    ''' <summary>
    ''' Before the counted name a dual drops its final ن ("مائتان" → "مائتا", "ألفان" → "ألفا") and
    ''' an accusative drops its tanwin ("خمسة عشر ألفاً" → "خمسة عشر ألف").
    ''' </summary>
    Private Shared Function ConstructState(ByVal words As String) As String
        If words.EndsWith("ان") Then Return words.Substring(0, words.Length - 1)
        If words.EndsWith("اً") Then Return words.Substring(0, words.Length - 2)
        Return words
    End Function
End Class
