' Stand-in for the Chilkat .NET library (Chilkat.Rest, Xml, BinData, JsonObject, StringBuilder):
' only the members the program calls, done with .NET's own HTTP client, System.Xml, Base64 and
' Newtonsoft.Json. Rest goes to the host the caller names, or to the one in the environment
' variable CHILKAT_REST_HOST ("host", "host:port" or "http://host:port" / "https://host:port").
Imports System.IO
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Net.Sockets
Imports System.Xml
Imports Newtonsoft.Json.Linq

Namespace Chilkat

    Public Class StringBuilder
        Private ReadOnly _text As New System.Text.StringBuilder()

        Public Function GetAsString() As String
            Return _text.ToString()
        End Function

        Friend Function Append(value As String) As Boolean
            _text.Append(value)
            Return True
        End Function

        Friend Sub Clear()
            _text.Clear()
        End Sub

        ' The text between the first beginMark and the next endMark after it; Nothing when either
        ' mark is missing.
        Public Function GetBetween(beginMark As String, endMark As String) As String
            Dim s As String = _text.ToString()
            Dim i As Integer = s.IndexOf(beginMark, StringComparison.Ordinal)
            If i < 0 Then Return Nothing
            i += beginMark.Length
            Dim j As Integer = s.IndexOf(endMark, i, StringComparison.Ordinal)
            If j < 0 Then Return Nothing
            Return s.Substring(i, j - i)
        End Function
    End Class

    Public Class JsonObject
        Private ReadOnly _obj As New JObject()

        Public Function UpdateString(name As String, value As String) As Boolean
            _obj(name) = value
            Return True
        End Function

        ' Appends the object as compact JSON.
        Public Function EmitSb(sb As StringBuilder) As Boolean
            Return sb.Append(_obj.ToString(Newtonsoft.Json.Formatting.None))
        End Function
    End Class

    Public Class BinData
        Private _data As New MemoryStream()

        Public Function LoadFile(path As String) As Boolean
            Try
                _data = New MemoryStream()
                Dim bytes = File.ReadAllBytes(path)
                _data.Write(bytes, 0, bytes.Length)
                Return True
            Catch
                Return False
            End Try
        End Function

        Public Function WriteFile(path As String) As Boolean
            Try
                File.WriteAllBytes(path, _data.ToArray())
                Return True
            Catch
                Return False
            End Try
        End Function

        ' Only the "base64" encoding is used by the program.
        Public Function GetEncoded(encoding As String) As String
            ' An encoding other than base64 gives Nothing in this stub, while Chilkat's BinData
            ' also encodes to other forms such as hex.
            If Not String.Equals(encoding, "base64", StringComparison.OrdinalIgnoreCase) Then Return Nothing
            Return Convert.ToBase64String(_data.ToArray())
        End Function

        Public Function AppendEncoded(encData As String, encoding As String) As Boolean
            ' Here only base64 text is taken and any other encoding name gives False, while
            ' Chilkat's BinData also decodes other encodings such as hex before appending.
            If encData Is Nothing OrElse Not String.Equals(encoding, "base64", StringComparison.OrdinalIgnoreCase) Then Return False
            Try
                Dim bytes = Convert.FromBase64String(encData)
                _data.Write(bytes, 0, bytes.Length)
                Return True
            Catch
                Return False
            End Try
        End Function
    End Class

    Public Class Xml
        Private _doc As XmlDocument
        Public Property LastErrorText As String = ""

        Public Function LoadXmlFile(path As String) As Boolean
            Try
                Dim doc As New XmlDocument() With {.PreserveWhitespace = True}
                doc.Load(path)
                _doc = doc
                LastErrorText = ""
                Return True
            Catch ex As Exception
                LastErrorText = ex.Message
                Return False
            End Try
        End Function

        ' path: child tags from the root separated by "|", each optionally with a zero-based index
        ' among the children of that tag, e.g. "cac:Attachment|ds:Reference[0]|ds:DigestValue".
        ' Returns the text of the element reached, or Nothing when the path leads nowhere.
        Public Function GetChildContent(path As String) As String
            If _doc Is Nothing OrElse _doc.DocumentElement Is Nothing Then Return Nothing
            Dim node As XmlElement = _doc.DocumentElement
            For Each part As String In path.Split("|"c)
                Dim tag As String = part
                Dim index As Integer = 0
                Dim b As Integer = part.IndexOf("["c)
                If b >= 0 AndAlso part.EndsWith("]") Then
                    tag = part.Substring(0, b)
                    index = CInt(part.Substring(b + 1, part.Length - b - 2))
                End If
                Dim found As XmlElement = Nothing
                For Each child As XmlNode In node.ChildNodes
                    Dim el = TryCast(child, XmlElement)
                    If el IsNot Nothing AndAlso el.Name = tag Then
                        If index = 0 Then
                            found = el
                            Exit For
                        End If
                        index -= 1
                    End If
                Next
                If found Is Nothing Then Return Nothing
                node = found
            Next
            Return node.InnerText
        End Function
    End Class

    Public Class Rest
        Private _client As HttpClient
        Private _baseUri As Uri
        Private ReadOnly _headers As New List(Of KeyValuePair(Of String, String))

        Public Property ResponseStatusCode As Integer
        Public Property LastErrorText As String = ""

        Public Function Connect(hostname As String, port As Integer, tls As Boolean, autoReconnect As Boolean) As Boolean
            Dim target As String = Environment.GetEnvironmentVariable("CHILKAT_REST_HOST")
            If Not String.IsNullOrEmpty(target) Then
                If target.Contains("://") Then
                    Dim u As New Uri(target)
                    hostname = u.Host
                    port = u.Port
                    tls = (u.Scheme = Uri.UriSchemeHttps)
                Else
                    Dim parts = target.Split(":"c)
                    hostname = parts(0)
                    If parts.Length > 1 Then port = CInt(parts(1))
                End If
            End If
            Try
                ' The server must answer on its port, as a socket connect would tell.
                Using probe As New TcpClient()
                    If Not probe.ConnectAsync(hostname, port).Wait(10000) Then
                        LastErrorText = "Timed out connecting to " & hostname & ":" & port
                        Return False
                    End If
                End Using
                _baseUri = New UriBuilder(If(tls, "https", "http"), hostname, port).Uri
                _client = New HttpClient() With {.BaseAddress = _baseUri}
                LastErrorText = ""
                Return True
            Catch ex As Exception
                LastErrorText = ex.GetBaseException().Message
                Return False
            End Try
        End Function

        Public Function Disconnect(maxWaitMs As Integer) As Boolean
            ' maxWaitMs is ignored in this stub and the client is simply disposed, while Chilkat's
            ' Rest waits up to that many milliseconds for the connection to close cleanly.
            If _client IsNot Nothing Then _client.Dispose()
            _client = Nothing
            Return True
        End Function

        Public Function AddHeader(name As String, value As String) As Boolean
            _headers.RemoveAll(Function(h) String.Equals(h.Key, name, StringComparison.OrdinalIgnoreCase))
            _headers.Add(New KeyValuePair(Of String, String)(name, value))
            Return True
        End Function

        Public Sub ClearAllHeaders()
            _headers.Clear()
        End Sub

        ' Sends the request with the body and headers given; True once a response (of any status)
        ' came back, whose status goes to ResponseStatusCode and whose body to responseBody.
        Public Function FullRequestSb(httpVerb As String, uriPath As String, requestBody As StringBuilder, responseBody As StringBuilder) As Boolean
            If _client Is Nothing Then
                LastErrorText = "Not connected"
                Return False
            End If
            Try
                Using request As New HttpRequestMessage(New HttpMethod(httpVerb), uriPath)
                    request.Content = New StringContent(requestBody.GetAsString(), System.Text.Encoding.UTF8)
                    For Each h In _headers
                        If String.Equals(h.Key, "Content-Type", StringComparison.OrdinalIgnoreCase) Then
                            request.Content.Headers.ContentType = MediaTypeHeaderValue.Parse(h.Value)
                        Else
                            request.Headers.TryAddWithoutValidation(h.Key, h.Value)
                        End If
                    Next
                    Using response = _client.SendAsync(request).Result
                        ResponseStatusCode = CInt(response.StatusCode)
                        responseBody.Clear()
                        responseBody.Append(response.Content.ReadAsStringAsync().Result)
                    End Using
                End Using
                LastErrorText = ""
                Return True
            Catch ex As Exception
                LastErrorText = ex.GetBaseException().Message
                Return False
            End Try
        End Function
    End Class

End Namespace
