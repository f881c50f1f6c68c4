Imports System.IO
Imports System.Web

Namespace Cylaza.Mediware.CAS.Core
    Public Class GenFunction
        ''' <summary>Sends a browser with no signed-in user to the sign-in page, which brings it back here.</summary>
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If context.Session Is Nothing OrElse Convert.ToString(context.Session("UserCode")) = "" Then
                context.Response.Redirect("~/Login.aspx?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl), True)
            End If
        End Sub

        ''' <summary>Appends the message and the exception to App_Data/ErrorLog.txt.</summary>
        Public Sub AddToLogFile(ByVal sMessage As String, ByVal ex As Exception, ByVal sModule As String, ByVal sUser As String)
            Dim sFile As String = Hosting.HostingEnvironment.MapPath("~/App_Data/ErrorLog.txt")
            Directory.CreateDirectory(Path.GetDirectoryName(sFile))
            File.AppendAllText(sFile, DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " " & sModule & " " & sUser & " " & sMessage & Environment.NewLine &
                               Convert.ToString(ex) & Environment.NewLine)
        End Sub
    End Class
End Namespace
