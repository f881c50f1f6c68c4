<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Serving the page: what a signed-in user sees of a request, and the sign-in a visitor is sent to.</summary>
Public Class PageTests
    <Fact>
    Public Sub SignedInUserSeesTheRequestDetails()
        Dim html = Browser.SignedIn(2, "P2", "S").Html
        For Each shown In {">P2<", "Mrs.BEENA THOMAS", "Knee Replacement", "Dr. Sheela Varghese", "Surgical Ward B",
                           "21/12/2026", "11/12/2026", "IP1002", "pdf, jpg, png", "No Data Found."}
            Assert.Contains(shown, html)
        Next
        ' Request type R reads the request of kind T, which shares its SlNo with one of kind S.
        Assert.Contains(">Ms.DIVYA MENON<", Browser.SignedIn(1, "P4", "R").Html)
        ' The page's script carries the request values that it is opened with.
        Assert.Contains("'&DoCode=' + 'D2' + '&AdmitDate=' + '11/12/2026'",
                        Browser.SignedIn(2, "P2", "S").Open(Browser.PageUrl(2, "P2", "S", "P") & "&DoCode=D2&AdmitDate=11/12/2026"))
    End Sub

    <Fact>
    Public Sub VisitorIsSentToTheSignInPage()
        Dim client As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False})
        Dim response = client.GetAsync(Browser.PageUrl(1, "P1", "S", "P")).Result
        Assert.Equal(Net.HttpStatusCode.Redirect, response.StatusCode)
        Assert.StartsWith("/Login.aspx?ReturnUrl=%2fInsurance%2fSurgeryDetailsViewToSend.aspx", response.Headers.Location.OriginalString)
    End Sub
End Class
