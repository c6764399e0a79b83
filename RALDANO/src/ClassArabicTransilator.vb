Imports System.Text
Imports BroadcastAr.Arabic.Reshaper
Imports System.Net
Imports Newtonsoft.Json.Linq


''' <summary>
''' Translates text through the Google endpoint first and falls back to Translator.
''' </summary>
Public Class ClassArabicTransilator
    Public Shared Function Translate(ByVal text As String,
                                 ByVal fromLanguage As String,
                                 ByVal toLanguage As String) As String
        Try
            ' The service detects the source language itself because of sl=auto.
            Dim url As String = String.Format("https://translate.googleapis.com/translate_a/single?client=gtx&sl=auto&tl={0}&dt=t&q={1}",
                                          toLanguage, Uri.EscapeDataString(text))

            Using wc As New WebClient()
                wc.Encoding = Encoding.UTF8
                Dim result As String = wc.DownloadString(url)
                ' The reply's first element holds one [translation, source, ...] entry per sentence,
                ' and the translations of all entries are joined.
                Dim translatedText As String = String.Concat(JArray.Parse(result)(0).Select(Function(s) s(0).ToString()))
                Return translatedText
            End Using
        Catch ex As Exception
            ' Any failure returns the input unchanged, which the fallback treats as no
            ' translation.
            Return text
        End Try
    End Function

    Public Shared Function TranslateWithFallback(ByVal sourceText As String,
                                             ByVal fromCode As String,
                                             ByVal toCode As String,
                                             ByVal fromLangName As String,
                                             ByVal toLangName As String) As String
        ' First try Google Translate (fast path)
        Dim googleTranslation As String = Translate(sourceText, fromCode, toCode)

        ' If Google returned a valid translation, use it
        If Not String.IsNullOrEmpty(googleTranslation) AndAlso googleTranslation <> sourceText Then
            ' A result equal to the source counts as failed, so text that needs no change also
            ' goes to the slower fallback.
            Return googleTranslation
        End If

        ' Otherwise fall back to MyMemory (slow path)
        Dim myMemoryTranslator As Object = New Translator()
        Return myMemoryTranslator.Translate(sourceText, fromLangName, toLangName)

    End Function


End Class
