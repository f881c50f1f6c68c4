Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>The hospital's document (FTP) server settings.</summary>
    Public Class HospitalSettingsDto
        Public Property FtpUserName As String
        Public Property FtpPassword As String
        Public Property FtpImagePath As String
    End Class
End Namespace
