Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Web

''' <summary>A browser's session on the running site (SITE_URL): its cookies, the page it shows and the form fields it posts back.</summary>
Public Class Browser
    Public Shared ReadOnly SiteUrl As String = Environment.GetEnvironmentVariable("SITE_URL")
    Private ReadOnly client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()})
    Private currentUrl As String
    Public Property Html As String

    Public Shared Function PageUrl(ByVal slNo As Integer, ByVal ptNo As String, ByVal reqType As String, ByVal status As String) As String
        Return $"{SiteUrl}/Insurance/SurgeryDetailsViewToSend.aspx?SlNo={slNo}&Pt_No={ptNo}&SurReqType={reqType}&Status={status}"
    End Function

    ''' <summary>Signs in through the sign-in page and opens the request's page.</summary>
    Public Shared Function SignedIn(ByVal slNo As Integer, ByVal ptNo As String, ByVal reqType As String, Optional ByVal status As String = "P") As Browser
        Dim browser As New Browser
        browser.Fetch(New HttpRequestMessage(HttpMethod.Post, SiteUrl & "/Login.aspx") With {
            .Content = New FormUrlEncodedContent({New KeyValuePair(Of String, String)("UserCode", "U1")})})
        browser.Open(PageUrl(slNo, ptNo, reqType, status))
        Return browser
    End Function

    Public Function Open(ByVal url As String) As String
        currentUrl = url
        Html = Fetch(New HttpRequestMessage(HttpMethod.Get, url))
        Return Html
    End Function

    Public Function Fetch(ByVal request As HttpRequestMessage) As String
        Return client.SendAsync(request).Result.Content.ReadAsStringAsync().Result
    End Function

    ''' <summary>What the shown form posts: each hidden input's value, each select's chosen option, each textarea's text.</summary>
    Private Function Fields() As Dictionary(Of String, String)
        Dim values As New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(Html, "<input[^>]*type=""hidden""[^>]*>")
            values(Attribute(input.Value, "name")) = Attribute(input.Value, "value")
        Next
        For Each sel As Match In Regex.Matches(Html, "<select name=""([^""]+)""[^>]*>(.*?)</select>", RegexOptions.Singleline)
            Dim chosen = Regex.Match(sel.Groups(2).Value, "<option selected=""selected"" value=""([^""]*)""")
            If Not chosen.Success Then chosen = Regex.Match(sel.Groups(2).Value, "<option[^>]*value=""([^""]*)""")
            values(sel.Groups(1).Value) = chosen.Groups(1).Value
        Next
        For Each area As Match In Regex.Matches(Html, "<textarea name=""([^""]+)""[^>]*>(.*?)</textarea>", RegexOptions.Singleline)
            values(area.Groups(1).Value) = HttpUtility.HtmlDecode(area.Groups(2).Value.TrimStart(ControlChars.Cr, ControlChars.Lf))
        Next
        Return values
    End Function

    Private Shared Function Attribute(ByVal tag As String, ByVal name As String) As String
        Return HttpUtility.HtmlDecode(Regex.Match(tag, "\s" & name & "=""([^""]*)""").Groups(1).Value)
    End Function

    ''' <summary>Posts the form back as a browser does when the button is clicked, with the fields changed as given (name, value, ...).</summary>
    Public Function Click(ByVal button As String, ByVal ParamArray changes() As String) As String
        Return Post(button, changes, Nothing)
    End Function

    ''' <summary>Chooses a file in the file field and clicks the upload button.</summary>
    Public Function Upload(ByVal button As String, ByVal fileField As String, ByVal fileName As String, ByVal fileContent As String) As String
        Dim file As New StringContent(fileContent)
        file.Headers.ContentType = New Headers.MediaTypeHeaderValue("application/octet-stream")
        Return Post(button, {}, file, fileField, fileName)
    End Function

    Private Function Post(ByVal button As String, ByVal changes() As String, ByVal file As HttpContent,
                          Optional ByVal fileField As String = Nothing, Optional ByVal fileName As String = Nothing) As String
        Dim values = Fields()
        For i = 0 To changes.Length - 1 Step 2
            values(changes(i)) = changes(i + 1)
        Next
        values(button) = Attribute(Regex.Match(Html, "<input[^>]*name=""" & button & """[^>]*>").Value, "value")
        Dim form As New MultipartFormDataContent
        For Each field In values
            form.Add(New StringContent(field.Value), field.Key)
        Next
        If file IsNot Nothing Then form.Add(file, fileField, fileName)
        Html = Fetch(New HttpRequestMessage(HttpMethod.Post, currentUrl) With {.Content = form})
        Return Html
    End Function

    ''' <summary>Calls the page method that removes a file, as the page's remove control does, and returns its answer.</summary>
    Public Function RemoveFile(ByVal paramData As String) As String
        Dim json = Fetch(New HttpRequestMessage(HttpMethod.Post, SiteUrl & "/Insurance/SurgeryDetailsViewToSend.aspx/btnRemovAFileSatus") With {
            .Content = New StringContent("{""paramData"":" & paramData & "}", Text.Encoding.UTF8, "application/json")})
        Return Regex.Match(json, """d"":""([^""]*)""").Groups(1).Value
    End Function
End Class
