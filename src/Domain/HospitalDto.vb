Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>The hospital's name, address and mail settings.</summary>
    Public Class HospitalDto
        Public Property HospitalName As String
        Public Property HospitalAddress1 As String
        Public Property HospitalAddress2 As String
        Public Property HospitalAddress3 As String
        Public Property HospitalAddress4 As String
        ''' <summary>
        ''' HospitalBLL.Retrieve fills the mail fields from mail_server_ip, flash_mail, mail_id_pwd
        ''' and ssl_enable; sslenable is kept as text, not as a Boolean.
        ''' </summary>
        Public Property mailserverip As String
        Public Property flashmail As String
        Public Property mailidpwd As String
        Public Property sslenable As String
        ''' <summary>
        ''' This is the one Integer property, read from smtp_port.
        ''' </summary>
        Public Property smtpport As Integer
    End Class
End Namespace
