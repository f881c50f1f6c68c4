' Stand-in for the hospital system's sign-in, which lies outside this page (served at /Login.aspx through bin/Login.compiled).
' It signs in a user code that the users table holds, with no password, and sends the browser back to ReturnUrl.
Imports System.Web
Imports System.Web.UI
Imports Cylaza.Mediware.CAS.Core

Public Class LoginPage
    Inherits Page
    Implements SessionState.IRequiresSessionState

    Private sMessage As String = ""

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        If Request.HttpMethod = "POST" AndAlso Request.Form("UserCode") <> "" Then
            If New ClassDbFunctions().GetDataTable("SELECT 1 FROM users WHERE usc_code = @code",
                                                   ClassDbFunctions.Param("code", Request.Form("UserCode"))).Rows.Count = 0 Then
                sMessage = "<p>Unknown user code.</p>"
                Return
            End If
            Session("UserCode") = Request.Form("UserCode")
            If Request.QueryString("ReturnUrl") <> "" Then
                Response.Redirect(Request.QueryString("ReturnUrl"), True)
            End If
        End If
    End Sub

    Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
        writer.Write("<!DOCTYPE html><html><head><meta charset=""utf-8"" /><title>Sign in</title></head><body><form method=""post"">" & sMessage &
                     "<p>Signed in: " & HttpUtility.HtmlEncode(Convert.ToString(Session("UserCode"))) & "</p>" &
                     "<label>User code <input name=""UserCode"" /></label> <input type=""submit"" value=""Sign in"" /></form></body></html>")
    End Sub
End Class
