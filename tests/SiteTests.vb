Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>
''' One SiteFixture, and so one running site, is shared by all tests in this class.
''' </summary>
Public Class SiteTests
    Implements IClassFixture(Of SiteFixture)

    Private ReadOnly client As HttpClient

    Public Sub New(site As SiteFixture)
        client = site.Client
    End Sub

    ' Posts the form at url with the hidden fields that the page gave, as the button Enviar does.
    Private Function Enviar(url As String, password As String, confirmar As String) As HttpResponseMessage
        ' The form is fetched first because the postback must carry the __VIEWSTATE and
        ' __EVENTVALIDATION values that this page rendered.
        Dim form As String = client.GetStringAsync(url).Result
        Dim fields As New Dictionary(Of String, String) From {
            {"txtPassword", password}, {"txtConfirmar", confirmar}, {"cmdEnviar", "Enviar"}}
        For Each hidden As String In {"__VIEWSTATE", "__EVENTVALIDATION"}
            ' Takes the value attribute that directly follows the field's id; if none matches, an
            ' empty value is posted.
            fields(hidden) = Regex.Match(form, $"id=""{hidden}"" value=""([^""]*)""").Groups(1).Value
        Next
        Return client.PostAsync(url, New FormUrlEncodedContent(fields)).Result
    End Function

    <Theory>
    <InlineData("validarvb.aspx")>
    <InlineData("validarvb")>
    Public Sub FormIsServedWithoutRedirect(url As String)
        ' The client does not follow redirects, so 200 here means both URL forms are served in
        ' place.
        Dim response As HttpResponseMessage = client.GetAsync(url).Result
        Assert.Equal(HttpStatusCode.OK, response.StatusCode)
        Assert.Contains("id=""cmdEnviar""", response.Content.ReadAsStringAsync().Result)
    End Sub

    <Fact>
    Public Sub EqualNumericPasswordsGoOnToValidar2()
        Dim response As HttpResponseMessage = Enviar("validarvb", "1234", "1234")
        ' A valid pair answers 302 Found; the target named in Location must then load with 200.
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        Assert.EndsWith("validar2.html", response.Headers.Location.OriginalString)
        Assert.Equal(HttpStatusCode.OK, client.GetAsync(response.Headers.Location).Result.StatusCode)
    End Sub

    <Theory>
    <InlineData("", "", "Escriba la contraseña.|Confirme la contraseña.")>
    <InlineData("abc", "abc", "La contraseña debe ser numérica.")>
    <InlineData("12", "13", "Las contraseñas no coinciden.")>
    Public Sub BadInputShowsTheValidatorMessage(password As String, confirmar As String, messages As String)
        Dim response As HttpResponseMessage = Enviar("validarvb.aspx", password, confirmar)
        Assert.Equal(HttpStatusCode.OK, response.StatusCode)
        ' Singleline lets .*? span line breaks, and the lazy match stops at the first </div> after
        ' the summary's opening tag.
        Dim summary As String = Regex.Match(response.Content.ReadAsStringAsync().Result,
            "<div id=""valSumario""[^>]*>(.*?)</div>", RegexOptions.Singleline).Groups(1).Value
        For Each message As String In messages.Split("|"c)
            Assert.Contains(message, summary)
        Next
    End Sub
End Class
