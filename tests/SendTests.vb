''' <summary>Send (Status Sent, then Save): the request is marked sent and the mail goes to the TPA, else the insurer.</summary>
Public Class SendTests
    Private Shared Function Request(ByVal column As String, ByVal table As String, ByVal slNo As Integer) As Object
        Return Store.Scalar("SELECT " & column & " FROM surgery_request WHERE req_table = @p0 AND slno = @p1", table, slNo)
    End Function

    <Fact>
    Public Sub SendWithClaimFormMailsTheTpaAndLinksTheClaimForm()
        ' Request S 1 has a TPA, so the mail should go to the TPA rather than the insurer.
        Dim page = Browser.SignedIn(1, "P1", "S")
        ' The claim form is uploaded before sending so that the mail carries it as an attachment.
        page.Upload("btn_upload", "txt_fileupload", "claim one.pdf", "%PDF claim of P1")
        page.Click("btSave", "op_Status", "S", "txtRemarks", "Sent with claim")

        Assert.Contains("ShowSuccess();", page.Html)
        Assert.Equal("S", Request("status", "S", 1))
        Assert.Equal("Sent with claim", Request("remarks", "S", 1))
        Assert.Equal("U1", Request("sent_by", "S", 1))
        ' Assert.Single needs exactly one mail to that address, so a second send would fail the
        ' test.
        Dim mail = Assert.Single(Store.MailsTo("desk@tpa.test"))
        Assert.Contains("Subject: Surgery Requested Details", mail)
        Assert.Contains(">Mr.ARUN KUMAR</td>", mail)
        Assert.Contains(">Appendectomy</td>", mail)
        ' The logo is embedded under content ID HospitalLogo.png, and the header is compared
        ' without regard to case.
        Assert.Contains("content-ID: <HospitalLogo.png>", mail, StringComparison.OrdinalIgnoreCase)
        ' The attached name is digits followed by the upload name without its space, for example
        ' "claim one.pdf" as 123claimone.pdf.
        Assert.Matches("filename=\d+claimone\.pdf", mail)

        ' Reopened, the page links the claim form where the upload put it.
        Dim link = Text.RegularExpressions.Regex.Match(page.Open(Browser.PageUrl(1, "P1", "S", "S")), "id=""_a_claim"" href=""([^""]+)""").Groups(1).Value
        ' The stored claim form has no digit prefix, so the link ends in ClaimForm/claimone.pdf.
        Assert.Equal("http://127.0.0.1:8080/PatientFiles/PatientDocs/P1/ClaimForm/claimone.pdf", link)
        ' Fetching the link with the same client returns the uploaded content, which shows that
        ' the stored file and the link agree.
        Assert.Equal("%PDF claim of P1", page.Fetch(New HttpRequestMessage(HttpMethod.Get, link)))
    End Sub

    <Fact>
    Public Sub SendWithoutTpaMailsTheInsurer()
        ' Request S 2 has no TPA, so the insurer gets the mail.
        Browser.SignedIn(2, "P2", "S").Click("btSave", "op_Status", "S")
        Assert.Equal("S", Request("status", "S", 2))
        Assert.Contains(">Mrs.BEENA THOMAS</td>", Assert.Single(Store.MailsTo("claims@insurer.test")))
    End Sub

    <Fact>
    Public Sub RecipientTakingNoMailIsMarkedSentWithoutMail()
        ' The recipient of request S 3 takes no mail, yet the request is still marked sent.
        Dim page = Browser.SignedIn(3, "P3", "S")
        page.Click("btSave", "op_Status", "S")
        Assert.Contains("ShowSuccess();", page.Html)
        Assert.Equal("S", Request("status", "S", 3))
        Assert.Empty(Store.MailsTo("noreply@quiet.test"))

        ' A request with neither an insurer nor a TPA is marked sent too, with no one to mail.
        Store.Scalar("INSERT INTO surgery_request (req_table, slno, pt_no, ip_no, do_code, nsc_code, src_code, tbd_date, bkd_date) " &
                     "VALUES ('S', 4, 'P3', 'IP1005', 'D1', 'NS1', 'SR3', '2026-12-24', '2026-12-14') ON CONFLICT DO NOTHING")
        ' Request S 4 was inserted above with neither insurer nor TPA; ON CONFLICT DO NOTHING lets
        ' the insert be repeated when the row already exists.
        Dim uninsured = Browser.SignedIn(4, "P3", "S")
        uninsured.Click("btSave", "op_Status", "S")
        Assert.Contains("ShowSuccess();", uninsured.Html)
        Assert.Equal("S", Request("status", "S", 4))
    End Sub

    <Fact>
    Public Sub OpenInternalQueryBlocksSending()
        Dim page = Browser.SignedIn(1, "P4", "R", "I")
        page.Click("btSave", "op_Status", "S")
        Assert.Contains("ShowError('Warning','Please enter internal query reply for corresponding internal query ask ')", page.Html)
        Assert.Equal("P", Request("status", "T", 1))
    End Sub
End Class
