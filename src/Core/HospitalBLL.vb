Imports Cylaza.Mediware.CAS.Domain

Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' Builds the SELECT on the hospital table, adds a WHERE only when the criteria give a
    ''' condition, and turns each row into a HospitalDto.
    ''' </summary>
    Public Class HospitalBLL
        Public Function Retrieve(ByVal objCriteria As Criteria) As List(Of HospitalDto)
            Dim sSql As String = "SELECT hospital_name, address1, address2, address3, address4, mail_server_ip, flash_mail, mail_id_pwd, ssl_enable, smtp_port FROM hospital"
            Dim sWhere As String = objCriteria.GetCriteria()
            ' GetCriteria returns an empty string, so the WHERE is never added and every hospital
            ' row is read.
            If sWhere <> "" Then
                sSql &= " WHERE " & sWhere
            End If
            Dim hospitals As New List(Of HospitalDto)
            ' GetDataTable opens and closes its own connection for this one query, which has no
            ' parameters.
            For Each row As DataRow In New ClassDbFunctions().GetDataTable(sSql).Rows
                hospitals.Add(New HospitalDto With {
                    .HospitalName = row("hospital_name"), .HospitalAddress1 = row("address1"), .HospitalAddress2 = row("address2"),
                    .HospitalAddress3 = row("address3"), .HospitalAddress4 = row("address4"), .mailserverip = row("mail_server_ip"),
                    .flashmail = row("flash_mail"), .mailidpwd = row("mail_id_pwd"), .sslenable = row("ssl_enable"), .smtpport = row("smtp_port")})
            Next
            ' The list is empty when the table has no rows.
            Return hospitals
        End Function
    End Class
End Namespace
