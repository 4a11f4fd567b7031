Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

' Un browser minimo sul sito avviato: segue i redirect, tiene i cookie e nei postback rimanda i campi nascosti.
Public Class Sito
    ''' <summary>
    ''' The default handler follows redirects and keeps cookies, so each Sito acts as one browser
    ''' session.
    ''' </summary>
    Private ReadOnly client As New HttpClient With {.BaseAddress = New Uri("http://127.0.0.1:8080/")}
    Public Html As String
    Public Url As Uri

    Public Sub Apri(ByVal indirizzo As String)
        Leggi(client.GetAsync(indirizzo).Result)
    End Sub

    Public Sub Invia(ByVal ParamArray campi() As String)
        Dim form As New Dictionary(Of String, String)
        ' Collects hidden inputs whose attributes appear in the order type, name, id, value, and
        ' HTML-decodes their values; this needs Html and Url from an earlier Apri or Invia.
        For Each m As Match In Regex.Matches(Html, "type=""hidden"" name=""(\w+)"" id=""\w+"" value=""([^""]*)""")
            form(m.Groups(1).Value) = WebUtility.HtmlDecode(m.Groups(2).Value)
        Next
        ' The caller's fields come in name, value pairs and overwrite hidden fields of the same
        ' name.
        For i = 0 To campi.Length - 1 Step 2
            form(campi(i)) = campi(i + 1)
        Next
        Leggi(client.PostAsync(Url, New FormUrlEncodedContent(form)).Result)
    End Sub

    Private Sub Leggi(ByVal risposta As HttpResponseMessage)
        ' After redirects the request message carries the final address, so Url is where the
        ' session landed.
        Url = risposta.RequestMessage.RequestUri
        Html = risposta.Content.ReadAsStringAsync().Result
    End Sub
End Class
