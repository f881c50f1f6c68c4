''' <summary>Internal queries (Status I) and replies (Status E) on the request of kind T, request type R.</summary>
Public Class QueryTests
    ''' <summary>
    ''' Counts the log rows of one type (ASK or REP) for request T 1, so tests compare counts before
    ''' and after instead of fixed totals.
    ''' </summary>
    Private Shared Function LogRows(ByVal type As String) As Long
        Return Store.Scalar("SELECT count(*) FROM query_log WHERE req_table = 'T' AND slno = 1 AND type = @p0", type)
    End Function

    <Fact>
    Public Sub AskedQueryIsLoggedAndShown()
        Dim page = Browser.SignedIn(1, "P4", "R")
        ' The quote and the less-than sign check that the text is stored raw and encoded only when
        ' shown.
        page.Click("btSave", "op_Status", "I", "txt_queryasked", "Is the 'knee' implant covered for < 2 lakh?", "qryAskTo", "D")
        Assert.Contains("ShowSuccess();", page.Html)
        ' The stored text equals the typed one, and user_code is U1, the code SignedIn signs in
        ' with.
        Assert.Equal("U1", Store.Scalar("SELECT user_code FROM query_log WHERE type = 'ASK' AND ask_to = 'D' AND query = @p0", "Is the 'knee' implant covered for < 2 lakh?"))
        ' The log shows the text as written, in the box's tooltip and in the box.
        Dim shown = "Is the &#39;knee&#39; implant covered for &lt; 2 lakh?"
        ' Reopened with Status I, the log shows the text HTML-encoded (' as &#39;, < as &lt;) both
        ' in the tooltip attribute and in the box.
        Assert.Contains("Desk User&nbsp;Asked :&nbsp;" & shown & "' >" & shown, page.Open(Browser.PageUrl(1, "P4", "R", "I")))
    End Sub

    <Fact>
    Public Sub RepliedQueryIsLogged()
        Dim replies = LogRows("REP")
        Browser.SignedIn(1, "P4", "R", "I").Click("btSave", "op_Status", "E", "txt_queryreplied", "Covered up to the limit.")
        Assert.Equal(replies + 1, LogRows("REP"))
        Assert.Equal("U1", Store.Scalar("SELECT user_code FROM query_log WHERE type = 'REP' AND query = 'Covered up to the limit.'"))
    End Sub

    <Fact>
    Public Sub EmptyQueryOrReplyAndUnchangedStatusAreRefused()
        ' The sum of both types is taken first, so the check below proves that none of the three
        ' refusals added a row.
        Dim rows = LogRows("ASK") + LogRows("REP")
        Dim page = Browser.SignedIn(1, "P4", "R")
        Assert.Contains("ShowError('Warning','Please enter internal  query to ask')", page.Click("btSave", "op_Status", "I", "txt_queryasked", ""))
        Assert.Contains("ShowError('Warning','Please enter internal query to reply')", page.Click("btSave", "op_Status", "E", "txt_queryreplied", ""))
        Dim reopened = Browser.SignedIn(1, "P4", "R", "I")
        Assert.Contains("ShowError('Warning','Please change the status ')", reopened.Click("btSave", "txt_queryasked", "Asked again"))
        Assert.Equal(rows, LogRows("ASK") + LogRows("REP"))
    End Sub
End Class
