Imports System.Globalization
Imports System.Net
Imports System.Text
Imports Newtonsoft.Json.Linq

''' <summary>
''' Second web translator, through the MyMemory service. It takes language names in English
''' ("English", "Arabic") where ClassArabicTransilator takes codes.
''' </summary>
Public Class Translator

    ''' <summary>
    ''' Returns an empty string when the translation fails (no network, unknown language name, an
    ''' error reply), which the callers treat as no translation.
    ''' </summary>
    Public Function Translate(ByVal text As String, ByVal fromLanguageName As String, ByVal toLanguageName As String) As String
        Try
            Dim fromCode As String = LanguageCode(fromLanguageName)
            Dim toCode As String = LanguageCode(toLanguageName)
            If String.IsNullOrEmpty(text) OrElse fromCode = "" OrElse toCode = "" Then Return ""

            Dim url As String = String.Format("https://api.mymemory.translated.net/get?q={0}&langpair={1}|{2}",
                                              Uri.EscapeDataString(text), fromCode, toCode)

            Using wc As New WebClient()
                wc.Encoding = Encoding.UTF8
                Dim reply As JObject = JObject.Parse(wc.DownloadString(url))
                If reply.Value(Of Integer)("responseStatus") <> 200 Then Return ""
                Return WebUtility.HtmlDecode(reply("responseData").Value(Of String)("translatedText"))
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Two-letter code of a language given by its English name, e.g. "Arabic" → "ar"; "" when the
    ''' name is unknown.
    ''' </summary>
    Private Shared Function LanguageCode(ByVal languageName As String) As String
        For Each culture As CultureInfo In CultureInfo.GetCultures(CultureTypes.NeutralCultures)
            If String.Equals(culture.EnglishName, languageName, StringComparison.OrdinalIgnoreCase) Then
                Return culture.TwoLetterISOLanguageName
            End If
        Next
        Return ""
    End Function
End Class
