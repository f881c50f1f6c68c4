Imports System.IO

''' <summary>Uploading the claim form and other attachments to the FTP document server, and removing a file through the page method.</summary>
Public Class FileTests
    <Fact>
    Public Sub ClaimFormIsUploadedAndLinked()
        ' Request S 2 of patient P2; the claim-form upload should store the file under
        ' PatientDocs/P2/ClaimForm in the FTP store root.
        Dim page = Browser.SignedIn(2, "P2", "S")
        page.Upload("btn_upload", "txt_fileupload", "form2.pdf", "%PDF form of P2")
        Assert.Equal("%PDF form of P2", File.ReadAllText(Path.Combine(Store.FtpRoot, "PatientDocs/P2/ClaimForm/form2.pdf")))
        ' The page should link the file at the same relative path, under the web path of the
        ' document store.
        Assert.Contains("href=""http://127.0.0.1:8080/PatientFiles/PatientDocs/P2/ClaimForm/form2.pdf""", page.Html)
    End Sub

    <Fact>
    Public Sub UploadWithoutFileOrOfAnotherTypeIsRefused()
        Dim page = Browser.SignedIn(2, "P2", "S")
        ' A .exe is refused and never reaches the store.
        Assert.Contains("ShowError('Warning','Uploaded file type is not allowed')", page.Upload("btn_upload", "txt_fileupload", "tool.exe", "MZ"))
        Assert.False(File.Exists(Path.Combine(Store.FtpRoot, "PatientDocs/P2/ClaimForm/tool.exe")))
        ' Click posts no file part at all, so the page sees no chosen file and gives a different
        ' warning.
        Assert.Contains("ShowError('Warning','Choose a file to upload')", page.Click("btn_upload"))
    End Sub

    <Fact>
    Public Sub OtherAttachmentIsUploadedAndShownWithTheNextQuery()
        Dim page = Browser.SignedIn(1, "P4", "R")
        ' Spaces are taken out of the stored name, so "patient's scan.png" becomes
        ' "patient'sscan.png" under SurgeryRequest, and the apostrophe stays.
        page.Upload("btn_uploadattachement", "txt_attachement", "patient's scan.png", "PNG scan of P4")
        Assert.Equal("PNG scan of P4", File.ReadAllText(Path.Combine(Store.FtpRoot, "PatientDocs/P4/SurgeryRequest/patient'sscan.png")))
        page.Click("btSave", "op_Status", "I", "txt_queryasked", "See the attached scan")
        ' In this link the apostrophe is percent-encoded as %27 and the href is single-quoted,
        ' unlike the claim-form link.
        Assert.Contains("href='http://127.0.0.1:8080/PatientFiles/PatientDocs/P4/SurgeryRequest/patient%27sscan.png'", page.Open(Browser.PageUrl(1, "P4", "R", "I")))
    End Sub

    ''' <summary>Saves the claim form of request S 3 as savedFile, removes it with the flag given and returns the page method's answer.</summary>
    Private Shared Function RemoveClaimForm(ByVal savedFile As String, ByVal flag As String) As String
        ' Sets the saved claim-form path straight in the database, so each removal test starts
        ' from a known value.
        Store.Scalar("UPDATE surgery_request SET sfilepath = @p0 WHERE req_table = 'S' AND slno = 3", savedFile)
        ' In paramData, divId C picks the claim form and flag says whether the stored path is to
        ' be cleared.
        Return Browser.SignedIn(3, "P3", "S").RemoveFile("{""ptno"":""P3"",""type"":""S"",""divId"":""C"",""slno"":""3"",""flag"":""" & flag & """,""ipno"":""IP1003""}")
    End Function

    <Fact>
    Public Sub SavedClaimFormIsRemoved()
        ' Flag 3 is a saved file: the page method answers "C" and sfilepath becomes NULL.
        Assert.Equal("C", RemoveClaimForm("saved.pdf", "3"))
        Assert.Null(Store.Scalar("SELECT sfilepath FROM surgery_request WHERE req_table = 'S' AND slno = 3"))
    End Sub

    <Fact>
    Public Sub JustUploadedClaimFormIsOnlyHidden()
        ' Flag 1 is a file just uploaded: the answer is "rmvStatC" and the stored value stays as
        ' it was.
        Assert.Equal("rmvStatC", RemoveClaimForm("kept.pdf", "1"))
        Assert.Equal("kept.pdf", Store.Scalar("SELECT sfilepath FROM surgery_request WHERE req_table = 'S' AND slno = 3"))
    End Sub
End Class
