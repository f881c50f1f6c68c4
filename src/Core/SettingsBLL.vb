Imports Cylaza.Mediware.CAS.Domain

Namespace Cylaza.Mediware.CAS.Core
    Public Class SettingsBLL
        Public Function GetHospitalSettings() As HospitalSettingsDto
            ' Only the first hospital row is read, and Rows(0) throws when the table has no row,
            ' so a hospital row must exist.
            Dim row As DataRow = New ClassDbFunctions().GetDataTable("SELECT ftp_user_name, ftp_password, ftp_image_path FROM hospital LIMIT 1").Rows(0)
            ' ToString turns a NULL column into an empty string rather than failing.
            Return New HospitalSettingsDto With {
                .FtpUserName = row("ftp_user_name").ToString(), .FtpPassword = row("ftp_password").ToString(), .FtpImagePath = row("ftp_image_path").ToString()}
        End Function
    End Class
End Namespace
