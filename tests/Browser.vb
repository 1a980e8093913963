Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

' Uses the running portal (stubs/portal) as a browser would: keeps the session cookie, and posts the
' current page's form back to its action with its hidden and text fields.
Public Class Browser
    Private Shared ReadOnly Root As String = "http://127.0.0.1:" & If(Environment.GetEnvironmentVariable("PORTAL_PORT"), "8080") & "/"
    Private ReadOnly Client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer})
    Public Page As String = ""

    Public Function Open(ByVal url As String) As String
        Page = Client.GetStringAsync(Root & url).Result
        Return Page
    End Function

    ' fields: name, value pairs that are posted besides or instead of the page's own.
    Public Function Submit(ByVal ParamArray fields() As String) As String
        Dim form As New Dictionary(Of String, String)
        For Each m As Match In Regex.Matches(Page, "<input type=""(?:hidden|text)""[^>]*>")
            Dim value = Regex.Match(m.Value, "value=""([^""]*)""").Groups(1).Value
            form(Regex.Match(m.Value, "name=""([^""]*)""").Groups(1).Value) = WebUtility.HtmlDecode(value)
        Next
        For i = 0 To fields.Length - 1 Step 2
            form(fields(i)) = fields(i + 1)
        Next
        Dim action = WebUtility.HtmlDecode(Regex.Match(Page, "<form method=""post"" action=""([^""]*)""").Groups(1).Value)
        Dim answer = Client.PostAsync(Root & action.TrimStart("/"c), New FormUrlEncodedContent(form)).Result
        Page = answer.EnsureSuccessStatusCode().Content.ReadAsStringAsync().Result
        Return Page
    End Function

    Public Function Text(ByVal id As String) As String
        Return Regex.Match(Page, "<span id=""ctl00_" & id & """>([^<]*)</span>").Groups(1).Value
    End Function
End Class
