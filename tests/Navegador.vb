Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Uses the started site as a browser does: GETs a page, keeps the session cookie, and posts the form
''' back with its hidden fields (__VIEWSTATE, __EVENTVALIDATION), the form's fields and __EVENTTARGET.
''' </summary>
Public Class Navegador
    Private ReadOnly _cliente As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()}) With {.BaseAddress = New Uri("http://127.0.0.1:8080/")}
    Public Html As String
    Public Url As Uri

    Public Function Abrir(ruta As String) As String
        Return Recibir(_cliente.GetAsync(ruta).Result)
    End Function

    ''' <summary>
    ''' Posts the form back as a browser does: enabled fields, checked boxes, selected options,
    ''' changed by campos (a submit button goes in as its name and value there).
    ''' </summary>
    Public Function PostBack(objetivo As String, ParamArray campos As String()) As String
        Return PostBackArg(objetivo, "", campos)
    End Function

    ''' <summary>A postback with __EVENTARGUMENT, as a calendar day or a grid button sends it.</summary>
    Public Function PostBackArg(objetivo As String, argumento As String, ParamArray campos As String()) As String
        Dim datos = CamposDelForm()
        datos("__EVENTTARGET") = objetivo
        datos("__EVENTARGUMENT") = argumento
        For i = 0 To campos.Length - 1 Step 2
            datos(campos(i)) = campos(i + 1)
        Next
        Dim accion = WebUtility.HtmlDecode(Regex.Match(Html, "<form[^>]*action=""([^""]*)""").Groups(1).Value)
        Return Recibir(_cliente.PostAsync(New Uri(Url, accion), New FormUrlEncodedContent(datos)).Result)
    End Function

    Private Function Recibir(respuesta As HttpResponseMessage) As String
        Url = respuesta.RequestMessage.RequestUri
        Html = respuesta.Content.ReadAsStringAsync().Result
        Assert.True(respuesta.StatusCode = HttpStatusCode.OK, respuesta.StatusCode & " " & Regex.Match(Html, "Exception\]:[^<]*").Value)
        Return Html
    End Function

    Private Shared Function Atributos(etiqueta As String) As Dictionary(Of String, String)
        Dim a As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each m As Match In Regex.Matches(etiqueta, "([\w:-]+)=""([^""]*)""")
            a(m.Groups(1).Value) = WebUtility.HtmlDecode(m.Groups(2).Value)
        Next
        Return a
    End Function

    Private Function CamposDelForm() As Dictionary(Of String, String)
        Dim datos As New Dictionary(Of String, String)
        For Each m As Match In Regex.Matches(Html, "<input\b[^>]*>")
            Dim a = Atributos(m.Value)
            Dim tipo = If(a.GetValueOrDefault("type"), "text").ToLowerInvariant()
            If Not a.ContainsKey("name") OrElse a.ContainsKey("disabled") OrElse {"submit", "button", "image", "reset"}.Contains(tipo) Then Continue For
            If (tipo = "radio" OrElse tipo = "checkbox") AndAlso Not a.ContainsKey("checked") Then Continue For
            datos(a("name")) = If(a.GetValueOrDefault("value"), "")
        Next
        For Each m As Match In Regex.Matches(Html, "<select\b([^>]*)>(.*?)</select>", RegexOptions.Singleline)
            Dim a = Atributos(m.Groups(1).Value)
            If a.ContainsKey("disabled") Then Continue For
            Dim opciones = Regex.Matches(m.Groups(2).Value, "<option\b([^>]*)>(.*?)</option>", RegexOptions.Singleline).Cast(Of Match)().ToList()
            Dim elegida = If(opciones.FirstOrDefault(Function(o) o.Groups(1).Value.Contains("selected")), opciones.FirstOrDefault())
            If elegida IsNot Nothing Then datos(a("name")) = If(Atributos(elegida.Groups(1).Value).GetValueOrDefault("value"), WebUtility.HtmlDecode(elegida.Groups(2).Value))
        Next
        For Each m As Match In Regex.Matches(Html, "<textarea\b([^>]*)>(.*?)</textarea>", RegexOptions.Singleline)
            Dim a = Atributos(m.Groups(1).Value)
            If Not a.ContainsKey("disabled") Then datos(a("name")) = WebUtility.HtmlDecode(m.Groups(2).Value.TrimStart(ChrW(13), ChrW(10)))
        Next
        Return datos
    End Function

    ''' <summary>The value of the input with that id.</summary>
    Public Function Valor(id As String) As String
        Dim m = Regex.Match(Html, "<input\b[^>]*\bid=""" & id & """[^>]*>")
        Assert.True(m.Success, "no input " & id)
        Return If(Atributos(m.Value).GetValueOrDefault("value"), "")
    End Function

    ''' <summary>Checks the value of each input named.</summary>
    Public Sub VerValores(esperado As IDictionary(Of String, String))
        For Each par In esperado
            Assert.True(par.Value = Valor(par.Key), par.Key & ": " & Valor(par.Key))
        Next
    End Sub

    ''' <summary>The text inside the element with that id.</summary>
    Public Function Texto(id As String) As String
        Dim m = Regex.Match(Html, "<(\w+)\b[^>]*\bid=""" & id & """[^>]*>(.*?)</\1>", RegexOptions.Singleline)
        Assert.True(m.Success, "no element " & id)
        Return WebUtility.HtmlDecode(m.Groups(2).Value).Trim()
    End Function

    ''' <summary>The option values of the list with that id.</summary>
    Public Function Opciones(id As String) As List(Of String)
        Dim m = Regex.Match(Html, "<select\b[^>]*\bid=""" & id & """[^>]*>(.*?)</select>", RegexOptions.Singleline)
        Assert.True(m.Success, "no list " & id)
        Return Regex.Matches(m.Groups(1).Value, "value=""([^""]*)""").Select(Function(o) WebUtility.HtmlDecode(o.Groups(1).Value)).ToList()
    End Function

    ''' <summary>Whether the element with that id is rendered disabled.</summary>
    Public Function Desactivado(id As String) As Boolean
        Dim m = Regex.Match(Html, "<\w+\b[^>]*\bid=""" & id & """[^>]*>")
        Assert.True(m.Success, "no element " & id)
        Return Atributos(m.Value).ContainsKey("disabled")
    End Function
End Class
