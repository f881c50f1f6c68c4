Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports System.Text
Imports System.Web
Imports System.Web.UI
Imports System.IO
Imports System.Net.Mail
Imports System.Net 'For NetworkCredential
Imports System.Configuration
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Web.Services

Partial Public Class NS_DischargeRequest
    Inherits System.Web.UI.Page

#Region " Page Setup Events "
    ''' <summary>
    ''' Request-scoped helper. Page_Load uses it for the session check and SaveButton_Click uses it
    ''' for error logging; the other methods create their own GenFunction instances.
    ''' </summary>
    Private objGenFun As New GenFunction
    ''' <summary>
    ''' These are filled from ViewState inside the mail loop on each save. LoadPageContent writes
    ''' those ViewState entries on the first load, so the names survive postbacks even though these
    ''' fields start empty on every request.
    ''' </summary>
    Private insurancename, tpaname As String
    ''' <summary>
    ''' On every request this clears the message area and checks the session. Only on the first GET
    ''' does it load the request details, build the query log and publish the allowed file types.
    ''' QueryLog runs after LoadPageContent, so its "SurgeryRequest" value is what hidFolderName
    ''' holds when the page renders.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' With an empty message, ShowMessage only registers a script that empties and hides
        ' #divMessage. Any message left over from the previous request therefore disappears on
        ' each round trip.
        ShowMessage("", True)
        objGenFun.CheckSession()
        If IsPostBack = False Then
            LoadPageContent()
            txtRemarks.Focus()
            QueryLog()
            ' The comma-separated list is cached in ViewState, and uploadfile re-reads the setting
            ' on each upload. If the setting is missing, the ToString call below throws, and
            ' Page_Load has no handler around it.
            ViewState("sFileTypes") = ConfigurationManager.AppSettings("DocumentFileTypes")

            Dim filetypes As String = ViewState("sFileTypes").ToString()
            Dim rfilteypes As String()
            Dim lbltypes As String
            ' Entries are split on commas and rejoined with ", ", without trimming. For example,
            ' "pdf,jpg" becomes "pdf, jpg" for both labels, and the hidden field becomes "Upload
            ' pdf, jpg Files".
            rfilteypes = filetypes.Split(",")
            lbltypes = String.Join(", ", rfilteypes)
            lbltypeNames.Text = lbltypes
            lblFileNames2.Text = lbltypes
            hdnFIleTypes.Value = "Upload " + lbltypeNames.Text + " Files"

        End If

    End Sub
#End Region
#Region " Control Events "
    ''' <summary>
    ''' The handler branches on the chosen status. "S" updates the surgery request and then emails
    ''' the TPA or insurer contacts once per hospital record. "I" and "E" record an internal query
    ''' or reply in the query log. When none of the early exits fire, the success, dialog-close and
    ''' parent-refresh scripts are registered. Any exception is logged and shown through ShowError.
    ''' </summary>
    Protected Sub SaveButton_Click(sender As Object, e As EventArgs) Handles btSave.Click
        Try

            Dim objInsurance As New InsuranceBLL
            Dim objInsuranceDto As New InsurancePreRequestMasterDto
            Dim hospital As New List(Of HospitalDto)
            Dim bllHospital As New HospitalBLL
            Dim objcriteria As Criteria
            objcriteria = New Criteria()
            ' The criteria object is filled by GetCriteria and handed to HospitalBLL.Retrieve.
            ' Each HospitalDto returned drives one full pass of the mail-building loop below,
            ' including its own template read and its own SMTP settings.
            objcriteria.GetCriteria()

            hospital = bllHospital.Retrieve(objcriteria)
            ' Message is replaced by a fresh MailMessage for each contact row that wants mail, and
            ' it is disposed after each send or skip. Repeated Dispose calls on the same instance
            ' are allowed by MailMessage.
            Dim Message As New MailMessage
            Dim Messageins As New MailMessage

            ' The first cell of the first row is the base web path for stored documents. Every use
            ' of it in this class checks that cell for DBNull first and throws if it is null.
            Dim dtweblink As DataTable = objInsurance.Getweblink
            ' lblClaim is set by an upload that succeeds or is rejected. When it is empty, the
            ' claim file name left in ViewState by an earlier upload is cleared, so it is not
            ' saved with this request.
            If lblClaim.Value = "" Then
                ViewState("Weburl") = ""
            End If
            If lblFile.Value = "" Then
                ViewState("Othrs_Weburl") = ""
            End If

            ' "S" sends the request. Inside this branch op_Status is "S", so the guard below
            ' depends only on whether the page was opened with status "I".
            If op_Status.Value = "S" Then
                ' A request whose current status is an internal query ("I") cannot be sent until a
                ' reply has been recorded.
                If hdnPreReqStatus.Value = "I" AndAlso op_Status.Value <> "E" Then
                    RunScript("ShowError('Warning','Please enter internal query reply for corresponding internal query ask ');LoadQuery();", False)
                    txtRemarks.Value = ""
                    op_Status.Focus()
                    Exit Sub
                End If
                Dim status_result As Boolean
                Dim stat As String = "IP"
                ' The database update runs before any mail is built. If a later SMTP or attachment
                ' step throws, the catch shows an error even though this update has already been
                ' saved. Weburl carries the claim file name that FileUpload stored.
                status_result = objInsurance.UpdateSurgeryRequestTable("Send", Request.QueryString("SlNo"), DateTime.Now, "", Me.txtRemarks.Value, Session("UserCode"), ViewState("Weburl"), "", Me.hdnIPNo.Value, Request("SurReqType"), "", Nothing, "")

                If status_result = False Then

                    RunScript("ShowError('Error','Failed to save.');LoadQuery();", False)
                    Exit Sub
                End If
                ' Each hospital record yields its own body and its own recipients. Several records
                ' mean the same contacts may be mailed once per record.
                For Each item As HospitalDto In hospital
                    'Write Mail

                    If item.mailserverip = "" Then
                        ' A hospital record with no SMTP host falls back to a fixed default host.
                        item.mailserverip = "smtp.gmail.com"
                    End If
                    ' With no sender address configured, the sender, password and SSL flag are all
                    ' replaced together, so SSL is forced on for the default sender.
                    If item.flashmail = "" Then
                        item.flashmail = "noreply@mail.example"
                        item.mailidpwd = "YOUR_SMTP_PASSWORD"
                        item.sslenable = 1
                    End If

                    Dim html As String
                    Dim fileloc As String
                    ' The template is read from disk once per hospital record. Its placeholders
                    ' ([Head], [INSURANCE], [INSURANCEADDRESS], [Date], [Content1], [PrintDate],
                    ' [Address]) are replaced below.
                    fileloc = Server.MapPath("~/Insurance/html/InsuranceRequestSentMailPattern.htm")
                    Dim patternfile As FileInfo = New FileInfo(fileloc)
                    Dim sr As StreamReader = patternfile.OpenText
                    Dim s As String = ""
                    Dim str As String = ""
                    ' The file text is HTML-decoded before substitution, so entity-encoded markup
                    ' in the template becomes real markup in the mail body.
                    s = Server.HtmlDecode(sr.ReadToEnd())
                    str = s
                    sr.Close()
                    ' The table has ten header columns and a single data row numbered 1. The cell
                    ' values come from the labels that LoadPageContent filled. TPA precedes
                    ' Insurance in both the header and the data row.
                    Dim sbtable As StringBuilder = New StringBuilder()

                    sbtable.AppendLine("<table class='TableData' cellspacing='0' cellpadding='4' style='width:100%;'>")
                    sbtable.AppendLine("<tr  style='vertical-align: middle;height:40px'>")
                    sbtable.AppendLine("<td height='30'  style='width:5%;color:#000;background-color:#DDDDDD;height:25px;margin-bottom:5px;'>")
                    sbtable.AppendLine("<strong style='float:left'>")
                    sbtable.AppendLine("Sl#</strong></td>")
                    sbtable.AppendLine("<td height='30'  style='width:12%;color:#000;background-color:#DDDDDD;height:25px;margin-bottom:5px;'>")
                    sbtable.AppendLine("<strong style='float:left'>")
                    sbtable.AppendLine("Patient No</strong></td>")
                    sbtable.AppendLine("<td height='25'  style='color:#000;background-color:#DDDDDD;height:25px;margin-bottom:5px;'>")
                    sbtable.AppendLine("<strong style='float:left'>")
                    sbtable.AppendLine("Patient Name </strong></td>")
                    sbtable.AppendLine("<td height='25'  style='width:15%;color:#000;background-color:#DDDDDD;height:25px;margin-bottom:5px;'>")
                    sbtable.AppendLine("<strong style='float:left'>")
                    sbtable.AppendLine("Surgery</strong></td>")
                    sbtable.AppendLine("<td style='width:8%;text-align:left;color:#000;background-color:#DDDDDD;height:25px;margin-bottom:5px;'><strong >")
                    sbtable.AppendLine("TPA</strong></td>")
                    sbtable.AppendLine("<td style='width:8%;text-align:left;color:#000;background-color:#DDDDDD;height:25px;margin-bottom:5px;'><strong >")
                    sbtable.AppendLine("Insurance</strong></td>")
                    sbtable.AppendLine("<td style='width:12%;text-align:right;color:#000;background-color:#DDDDDD;height:25px;margin-bottom:5px;'><strong >")
                    sbtable.AppendLine("Doctor</strong></td>")
                    sbtable.AppendLine("<td style='width:12%;text-align:right;color:#000;background-color:#DDDDDD;height:25px;margin-bottom:5px;'><strong >")
                    sbtable.AppendLine("Nursing Station</strong></td>")
                    sbtable.AppendLine("<td style='width:12%;text-align:right;color:#000;background-color:#DDDDDD;height:25px;margin-bottom:5px;'><strong >")
                    sbtable.AppendLine("Surgery Date</strong></td>")
                    sbtable.AppendLine("<td style='width:12%;text-align:right;color:#000;background-color:#DDDDDD;height:25px;margin-bottom:5px;'><strong >")
                    sbtable.AppendLine("Booked Date</strong></td>")
                    sbtable.AppendLine("</tr>")
                    ' When the database value was null, LoadPageContent stored nothing, so these
                    ' become Nothing. VB's string comparison treats Nothing as "", so a missing
                    ' TPA name falls through to the insurer branch.
                    insurancename = ViewState("insurancename")
                    tpaname = ViewState("tpaname")


                    sbtable.AppendLine("<tr>")
                    sbtable.AppendLine("<td class='TableData' style='width:5%;text-align:left'>1</td>")
                    sbtable.AppendLine("<td class='TableData'style='width:12%;white-space:normal;' >" & divLbl_pId.InnerText & "</td>")
                    sbtable.AppendLine("<td class='TableData'style='white-space:normal;' >" & divLbl_PatientName.InnerText & "</td>")
                    sbtable.AppendLine("<td class='TableData'style='white-space:normal;' >" & divLbl_Surgery.InnerText & "</td>")
                    sbtable.AppendLine("<td class='TableData'style='width:15%;white-space:normal;' >" & tpaname & "</td>")
                    sbtable.AppendLine("<td class='TableData'style='width:8%;white-space:normal;' >" & insurancename & "</td>")
                    sbtable.AppendLine("<td class='TableData'style='width:8%;white-space:normal;' >" & divLbl_Doctor.InnerText & "</td>")
                    sbtable.AppendLine("<td class='TableData'style='text-align:right;width:12%;white-space:normal;' >" & divLbl_NS.InnerText & "</td>")
                    sbtable.AppendLine("<td class='TableData'style='text-align:right;width:12%;white-space:normal;' >" & divLbl_SurgDate.InnerText & "</td>")
                    sbtable.AppendLine("<td class='TableData'style='text-align:right;width:12%;white-space:normal;' >" & divLbl_BookDate.InnerText & "</td>")
                    sbtable.AppendLine("</tr>")

                    sbtable.AppendLine("</table>")

                    ' Rendering the Literal through an HtmlTextWriter writes its text into sb, so
                    ' html ends up holding the table markup that replaces [Content1].
                    Dim li_tb As New System.Web.UI.WebControls.Literal()
                    li_tb.Text = sbtable.ToString()
                    Dim sb As New System.Text.StringBuilder
                    Dim stringWriter As New System.IO.StringWriter(sb)
                    Dim htmlTextWriter As New System.Web.UI.HtmlTextWriter(stringWriter)
                    li_tb.RenderControl(htmlTextWriter)
                    html = sb.ToString()
                    Message.IsBodyHtml = True
                    Messageins.IsBodyHtml = True

                    ' The VB Replace function and String.Replace both replace every occurrence,
                    ' case-sensitively. [Address] is left in place here and filled later from the
                    ' first matching contact row.
                    s = Replace(s, "[Head]", " Surgery Requested Details ")
                    s = Replace(s, "[INSURANCE]", item.HospitalName)
                    ' The address parts are joined as Address1, ", ", Address2 followed directly
                    ' by Address3, ", ", Address4. For example, "A1","A2","A3","A4" gives "A1,
                    ' A2A3, A4".
                    s = Replace(s, "[INSURANCEADDRESS]", item.HospitalAddress1 & ", " & item.HospitalAddress2 & item.HospitalAddress3 & ", " & item.HospitalAddress4)
                    ' [Date] uses the day/abbreviated-month/four-digit-year pattern with
                    ' current-culture month names. [PrintDate] uses the invariant culture with a
                    ' 12-hour clock and AM/PM.
                    s = Replace(s, "[Date]", DateTime.Today.Date.ToString("dd/MMM/yyyy"))
                    s = s.Replace("[Content1]", html)
                    s = s.Replace("[PrintDate]", System.DateTime.Now.ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture))

                    ' A non-empty TPA name takes precedence. Its contact rows are looked up and
                    ' only rows of TYPE "T" are used. Otherwise the insurer name is looked up and
                    ' only TYPE "I" rows are used.
                    Dim addrestable As New DataTable
                    ' emailad is declared once per hospital record, not per contact row. A row
                    ' with an empty EMAILID therefore reuses the previous row's address. For
                    ' example, rows X (with an email) then Y (without one) send Y's mail to X's
                    ' address.
                    Dim emailad As String = ""
                    If tpaname <> "" Then
                        addrestable = objInsurance.GetInsurance(tpaname.Trim())
                        If addrestable.Rows.Count > 0 Then
                            For i = 0 To addrestable.Rows.Count - 1
                                If addrestable.Rows(i)("TYPE").ToString = "T" Then
                                    Dim add As String
                                    ' Name and ADD1 are always included. ADD2 and PHNO are
                                    ' appended on new lines only when non-empty, so for example
                                    ' "N<br/>L1<br/>P" results when ADD2 is blank.
                                    add = addrestable.Rows(i)("NAME").ToString + "<br/>" + addrestable.Rows(i)("ADD1").ToString
                                    If addrestable.Rows(i)("ADD2").ToString <> "" Then
                                        add += "<br/>" + addrestable.Rows(i)("ADD2").ToString
                                    End If
                                    If addrestable.Rows(i)("PHNO").ToString <> "" Then
                                        add += "<br/>" + addrestable.Rows(i)("PHNO").ToString
                                    End If

                                    If addrestable.Rows(i)("EMAILID").ToString <> "" Then
                                        emailad = addrestable.Rows(i)("EMAILID").ToString
                                    End If
                                    ' After the first matching row replaces [Address], later rows
                                    ' find no placeholder. Every mail in this loop therefore
                                    ' carries the first row's address block.
                                    s = Replace(s, "[Address]", add)
                                    ' EMAILREQ "N" suppresses mail for this contact. Any other
                                    ' value, including empty, sends.
                                    If addrestable.Rows(i)("EMAILREQ").ToString = "N" Then
                                        Message.Dispose()
                                    Else
                                        ' A new MailMessage is needed because the previous one was
                                        ' disposed after its send or skip.
                                        Message = New MailMessage
                                        Message.IsBodyHtml = True
                                        Message.Subject = " Surgery Requested Details "
                                        Message.Body = s
                                        Message.From = New MailAddress(item.flashmail)
                                        If emailad <> "" Then
                                            Message.To.Add(emailad)
                                            ' The logo is attached with ContentId
                                            ' "HospitalLogo.png". This lets an HTML body reference
                                            ' it as cid:HospitalLogo.png under the MIME content-id
                                            ' convention.
                                            Dim imagepath As String = Server.MapPath("~/img/HospitalLogo.png")
                                            Dim inlineLogo As System.Net.Mail.Attachment = New System.Net.Mail.Attachment(imagepath)
                                            inlineLogo.ContentId = "HospitalLogo.png"
                                            Message.Attachments.Add(inlineLogo)
                                            ' Pathforsent is the local temp path that FileUpload
                                            ' saved for the last upload. When present, that file
                                            ' is attached as well. A null web path here throws,
                                            ' and the outer catch stops all remaining mails.
                                            If Me.ViewState("Pathforsent") <> Nothing Then
                                                If IsDBNull(dtweblink.Rows(0)(0)) Then
                                                    Throw New Exception("Field HOC_WEB_IMAGEPATH in hospital table is empty")
                                                End If
                                                Dim imagepaths As String
                                                imagepaths = dtweblink.Rows(0)(0).ToString()
                                                hidFolderName.Value = "ClaimForm"
                                                ' The patient folder is resolved the same way as in
                                                ' LoadPageContent: a missing setting gives
                                                ' "PatientDocs/", an empty one gives "", and any
                                                ' other value gets a trailing slash.
                                                Dim patientfolder As String = ConfigurationManager.AppSettings("PatientFileFolder")
                                                If IsNothing(patientfolder) Then
                                                    patientfolder = "PatientDocs/"
                                                Else
                                                    If String.IsNullOrEmpty(patientfolder) Then
                                                        patientfolder = ""
                                                    Else
                                                        patientfolder = patientfolder & "/"
                                                    End If
                                                End If
                                                Dim sentFilePath As String
                                                Dim sentFile = Me.ViewState("Pathforsent")
                                                ' Round-tripping through Uri normalises the stored
                                                ' path. For example,
                                                ' "D:\app\Insurance\..\Documents\Temp\x.pdf" comes
                                                ' back from LocalPath as
                                                ' "D:\app\Documents\Temp\x.pdf".
                                                Dim sentUri As New Uri(sentFile)
                                                sentFilePath = sentUri.LocalPath

                                                Dim attchedfile As Net.Mail.Attachment = New Net.Mail.Attachment(sentFilePath)
                                                Message.Attachments.Add(attchedfile)
                                            End If

                                            ' A new SmtpClient is built for each message from the
                                            ' hospital record. Credentials are set only when a
                                            ' password exists. The sslenable text is trimmed and
                                            ' compared numerically, so " 1" enables SSL and
                                            ' anything else that converts disables it.
                                            Dim smtpMail As SmtpClient = New SmtpClient(item.mailserverip)
                                            If item.mailidpwd <> "" Then
                                                smtpMail.Credentials = New System.Net.NetworkCredential(item.flashmail, item.mailidpwd)
                                            End If
                                            If item.sslenable.Trim() = 1 Then
                                                smtpMail.EnableSsl = True
                                            Else
                                                smtpMail.EnableSsl = False
                                            End If
                                            smtpMail.Port = item.smtpport
                                            ' Send is synchronous. A rejected recipient or a
                                            ' connection failure throws straight to the outer
                                            ' catch, and no further contacts or hospitals are
                                            ' mailed.
                                            smtpMail.Send(Message)
                                            Message.Dispose()
                                            smtpMail.Dispose()
                                        Else
                                            Message.Dispose()
                                        End If
                                    End If

                                Else
                                    ' Rows of a different TYPE are skipped; the only action is
                                    ' disposing the current message.
                                    Message.Dispose()
                                End If

                            Next
                        End If
                    Else
                        If Trim(insurancename) <> "" Then

                            ' The insurer branch mirrors the TPA branch above. It runs only when
                            ' no TPA name exists and the insurer name is non-blank after trimming.
                            addrestable = objInsurance.GetInsurance(insurancename.Trim())

                            If addrestable.Rows.Count > 0 Then

                                For i = 0 To addrestable.Rows.Count - 1
                                    ' Only insurer rows (TYPE "I") are used here. The
                                    ' address-placeholder, reused-email and EMAILREQ rules are the
                                    ' same as in the TPA branch.
                                    If addrestable.Rows(i)("TYPE").ToString = "I" Then
                                        Dim add As String
                                        add = addrestable.Rows(i)("NAME").ToString + "<br/>" + addrestable.Rows(i)("ADD1").ToString
                                        If addrestable.Rows(i)("ADD2").ToString <> "" Then
                                            add += "<br/>" + addrestable.Rows(i)("ADD2").ToString
                                        End If
                                        If addrestable.Rows(i)("PHNO").ToString <> "" Then
                                            add += "<br/>" + addrestable.Rows(i)("PHNO").ToString
                                        End If

                                        If addrestable.Rows(i)("EMAILID").ToString <> "" Then
                                            emailad = addrestable.Rows(i)("EMAILID").ToString
                                        End If
                                        s = Replace(s, "[Address]", add)
                                        If addrestable.Rows(i)("EMAILREQ").ToString = "N" Then
                                            Message.Dispose()
                                        Else
                                            Message = New MailMessage
                                            Message.IsBodyHtml = True
                                            ' The subject matches the TPA branch apart from
                                            ' trailing spaces. Attachment, SMTP and disposal steps
                                            ' are identical.
                                            Message.Subject = " Surgery Requested Details  "
                                            Message.Body = s
                                            Message.From = New MailAddress(item.flashmail)
                                            If emailad <> "" Then
                                                Message.To.Add(emailad)
                                                Dim imagepath As String = Server.MapPath("~/img/HospitalLogo.png")
                                                Dim inlineLogo As System.Net.Mail.Attachment = New System.Net.Mail.Attachment(imagepath)
                                                inlineLogo.ContentId = "HospitalLogo.png"
                                                Message.Attachments.Add(inlineLogo)
                                                If Me.ViewState("Pathforsent") <> Nothing Then
                                                    If IsDBNull(dtweblink.Rows(0)(0)) Then
                                                        Throw New Exception("Field HOC_WEB_IMAGEPATH in hospital table is empty")
                                                    End If
                                                    Dim imagepaths As String
                                                    imagepaths = dtweblink.Rows(0)(0).ToString()
                                                    hidFolderName.Value = "ClaimForm"
                                                    Dim patientfolder As String = ConfigurationManager.AppSettings("PatientFileFolder")
                                                    If IsNothing(patientfolder) Then
                                                        patientfolder = "PatientDocs/"
                                                    Else
                                                        If String.IsNullOrEmpty(patientfolder) Then
                                                            patientfolder = ""
                                                        Else
                                                            patientfolder = patientfolder & "/"
                                                        End If
                                                    End If
                                                    Dim sentFilePath As String
                                                    Dim sentFile = Me.ViewState("Pathforsent")
                                                    Dim sentUri As New Uri(sentFile)
                                                    sentFilePath = sentUri.LocalPath

                                                    Dim attchedfile As Net.Mail.Attachment = New Net.Mail.Attachment(sentFilePath)
                                                    Message.Attachments.Add(attchedfile)
                                                End If

                                                Dim smtpMail As SmtpClient = New SmtpClient(item.mailserverip)
                                                If item.mailidpwd <> "" Then
                                                    smtpMail.Credentials = New System.Net.NetworkCredential(item.flashmail, item.mailidpwd)
                                                End If
                                                If item.sslenable.Trim() = 1 Then
                                                    smtpMail.EnableSsl = True
                                                Else
                                                    smtpMail.EnableSsl = False
                                                End If
                                                smtpMail.Port = item.smtpport
                                                smtpMail.Send(Message)
                                                Message.Dispose()
                                                smtpMail.Dispose()
                                            Else
                                                Message.Dispose()
                                            End If
                                        End If

                                    Else
                                        Message.Dispose()
                                    End If
                                Next
                            End If

                        End If
                    End If

                Next
            ElseIf op_Status.Value = "I" Or op_Status.Value = "E" Then
                If hdnPreReqStatus.Value <> op_Status.Value Then
                    If op_Status.Value = "I" Then
                        If txt_queryasked.Value = "" Then
                            RunScript("ShowError('Warning','Please enter internal  query to ask');LoadQuery();", False)
                            txt_queryasked.Focus()
                            Exit Sub
                        End If

                        ' SurReqType "R" maps to log type "T" and source "SurgeryReq"; any other
                        ' value maps to "S" and "Surgery". qryAskTo holds the last log entry's
                        ' target, as set by QueryLog, unless the client changed it.
                        If objInsurance.SaveQueryLog(Request.QueryString("SlNo"), IIf(Request("SurReqType") = "R", "T", "S"), op_Status.Value, txt_queryasked.Value, hdnDoCode.Value, hdnPtNo.Value, qryAskTo.Value, ViewState("Weburl"), "IP", Me.hdnIPNo.Value, IIf(Request("SurReqType") = "R", "SurgeryReq", "Surgery"), ViewState("Othrs_Weburl")) = False Then
                            RunScript("ShowError('Error','Failed to savefile query log.');LoadQuery();", False)
                            Exit Sub
                        End If

                    ElseIf op_Status.Value = "E" Then
                        ' A reply ("E") requires reply text. It is logged with the same arguments
                        ' as an ask, with the reply text in place of the question.
                        If txt_queryreplied.Value = "" Then
                            RunScript("ShowError('Warning','Please enter internal query to reply');LoadQuery();", False)
                            txt_queryreplied.Focus()
                            Exit Sub
                        End If

                        If objInsurance.SaveQueryLog(Request.QueryString("SlNo"), IIf(Request("SurReqType") = "R", "T", "S"), op_Status.Value, txt_queryreplied.Value, hdnDoCode.Value, hdnPtNo.Value, qryAskTo.Value, ViewState("Weburl"), "IP", Me.hdnIPNo.Value, IIf(Request("SurReqType") = "R", "SurgeryReq", "Surgery"), ViewState("Othrs_Weburl")) = False Then
                            RunScript("ShowError('Error','Failed to save query log.');LoadQuery();", False)
                            Exit Sub
                        End If
                    End If

                Else
                    RunScript("ShowError('Warning','Please change the status ');LoadQuery();", False)
                    op_Status.Focus()
                    Exit Sub
                End If

            End If
            ' These scripts run for every path that did not exit early. That includes a status
            ' outside S/I/E, which saves nothing. The dialog-close and parent-refresh scripts
            ' assume the page runs inside a parent window's jQuery dialog.
            RunScript("ShowSuccess();", False)
            RunScript("window.parent.$('#CallingPageDiv').dialog('close');", False)

            RunScript(" window.parent.$('#btnShow').click();", False)

        Catch ex As Exception
            ' JavaScriptStringEncode escapes quotes and line breaks in the exception text so the
            ' injected ShowError call stays valid script.
            objGenFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Error','" & HttpUtility.JavaScriptStringEncode(ex.Message) & "');LoadQuery();", False)
        End Try
    End Sub
    ''' <summary>
    ''' Page method called from client script with a key/value map. It returns a marker naming the
    ''' removal state: "rmvStatA" or "rmvStatC" when the flag short-circuits, "A" or "C" after a
    ''' database call, or the text "False" when SaveFilePath fails. Missing keys throw
    ''' KeyNotFoundException before the Try, so they are not logged.
    ''' </summary>
    <WebMethod()>
    Public Shared Function btnRemovAFileSatus(paramData As Dictionary(Of String, String)) As String
        Dim removeResult As String
        Dim currentPtNo As String = paramData("ptno")
        Dim type As String = paramData("type")
        Dim divId As String = paramData("divId")
        Dim slno As String = paramData("slno")
        Dim flag As String = paramData("flag")
        Dim ipno As String = paramData("ipno")
        Try
            Dim objInsurance As New InsuranceBLL
            Dim result As Integer = 0
            Dim objfunc As New GenFunction
            ' For "A", flag "2" returns "rmvStatA" without touching the database. Any other flag
            ' calls SaveFilePath with type "S" regardless of the request type. For example, divId
            ' "A" with flag "1" saves, and returns "A" on success or "False" on failure.
            If divId = "A" Then
                If flag = "2" Then
                    divId = "rmvStatA"
                Else
                    Dim statusAres = objInsurance.SaveFilePath(slno, "S", "IP", ipno, "A", flag, "")
                    If statusAres = False Then
                        result = result + 1
                        divId = "A"
                    End If

                End If

            ElseIf divId = "C" Then
                ' For "C", flag "1" returns "rmvStatC" without a database call. Otherwise type "R"
                ' maps to "T" and anything else to "S". For example, divId "C", flag "0", type "R"
                ' calls SaveFilePath(slno,"T","IP",ipno,"C","0","").
                If flag = "1" Then
                    divId = "rmvStatC"
                Else
                    Dim statusCres = objInsurance.SaveFilePath(slno, IIf(type = "R", "T", "S"), "IP", ipno, "C", flag, "")
                    If statusCres = False Then
                        result = result + 1
                        divId = "C"
                    End If
                End If

            End If
            If result = 0 Then

            Else
                ' Assigning the Boolean False to the String variable yields "False". That is the
                ' value the client receives when any SaveFilePath call reports failure.
                removeResult = False
                Return removeResult
            End If
        Catch ex As Exception
            Dim objGenFun As New GenFunction
            objGenFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
        ' This point is reached on success and after a logged exception. In both cases the caller
        ' gets divId as it stood, either the original value or one of the markers set above.
        removeResult = divId.ToString()
        Return removeResult
    End Function

#End Region
#Region " Custom Methods "
    ''' <summary>
    ''' Loads the single surgery request identified by the SlNo, SurReqType and Pt_No query values
    ''' and fills the labels and hidden fields that the save and upload handlers read back. It also
    ''' stores the insurance and TPA names in ViewState and builds the existing claim-file link. Any
    ''' failure, including no rows or missing query keys, is only logged, leaving the page partly
    ''' filled.
    ''' </summary>
    Private Sub LoadPageContent()
        Try

            Dim objinsurance As New InsuranceBLL
            Dim dt As New DataTable
            Dim objFun As New GenFunction
            dt = objinsurance.GetSurgeryRequests("", Request.QueryString("SlNo").ToString(), "", "", "", Nothing, Nothing, Request("SurReqType"), Request.QueryString("Pt_No").ToString())
            hdnSlno.Value = Request.QueryString("SlNo").ToString()
            hdnTbSlNo.Value = Request("SurReqType").ToString()
            divLbl_pId.InnerText = Request.QueryString("Pt_No").ToString()
            ' Periods are stripped from the salutation, one period is appended, and the
            ' upper-cased name follows with no space. For example, "Dr." and "x y" become "Dr.X
            ' Y"; a null salutation gives just "X Y".
            divLbl_PatientName.InnerText = IIf(IsDBNull(dt.Rows(0)("SALDESC")), "", Replace(dt.Rows(0)("SALDESC"), ".", "") + ".") & dt.Rows(0)("PATIENTNAME").ToString.ToUpper
            ' These columns are assigned without DBNull checks. A null in any of them throws, and
            ' the remaining fields, including the status and file link, are left unset.
            divLbl_Surgery.InnerText = dt.Rows(0)("SRC_DESC")
            divLbl_Doctor.InnerText = dt.Rows(0)("DOC_NAME")
            divLbl_NS.InnerText = dt.Rows(0)("NSC_DESC")
            divLbl_IPNo.InnerText = dt.Rows(0)("ip_no")
            divLbl_SurgDate.InnerText = dt.Rows(0)("TBD_DATE")
            divLbl_BookDate.InnerText = dt.Rows(0)("BKD_DATE")
            If Not IsDBNull(dt.Rows(0)("INC_DESC")) Then
                ViewState("insurancename") = dt.Rows(0)("INC_DESC")
            End If
            If Not IsDBNull(dt.Rows(0)("TPA_NAME")) Then
                ViewState("tpaname") = dt.Rows(0)("TPA_NAME")
            End If
            hdnPtNo.Value = Request.QueryString("Pt_No").ToString()
            If Not IsDBNull(dt.Rows(0)("ip_no")) Then
                hdnIPNo.Value = dt.Rows(0)("ip_no")
            End If
            If Not IsDBNull(dt.Rows(0)("DO_CODE")) Then
                hdnDoCode.Value = dt.Rows(0)("DO_CODE")
            End If

            ' A missing Status gives "". Status "P" leaves the dropdown at its markup default; any
            ' other value, including "", is preselected in op_Status.
            hdnPreReqStatus.Value = IIf(IsNothing(Request.QueryString("Status")), "", Request.QueryString("Status"))
            If hdnPreReqStatus.Value <> "P" Then
                op_Status.Value = hdnPreReqStatus.Value
            End If

            Dim dtweblink As DataTable = objinsurance.Getweblink
            If IsDBNull(dtweblink.Rows(0)(0)) Then
                Throw New Exception("Field HOC_WEB_IMAGEPATH in hospital table is empty")
            End If
            Dim imagepaths As String
            imagepaths = dtweblink.Rows(0)(0).ToString()
            ' The link is built as base/folder/PatientNo/ClaimForm/file. For example, base B,
            ' setting "Files", patient "P100" and file "c.pdf" give B/Files/P100/ClaimForm/c.pdf.
            ' Value "3" marks a claim file that already existed, while uploadfile sets "1".
            If Not IsDBNull(dt.Rows(0)("sfilepath")) Then
                hidFolderName.Value = "ClaimForm"

                ' A missing setting falls back to "PatientDocs/". An empty setting gives no folder
                ' prefix, and any other value gets a trailing slash.
                Dim patientfolder As String = ConfigurationManager.AppSettings("PatientFileFolder")
                If IsNothing(patientfolder) Then
                    patientfolder = "PatientDocs/"
                Else
                    If String.IsNullOrEmpty(patientfolder) Then
                        patientfolder = ""
                    Else
                        patientfolder = patientfolder & "/"
                    End If
                End If
                Dim PatFoldername As String = patientfolder & divLbl_pId.InnerText & "/" & hidFolderName.Value.Trim()
                Dim pos As Integer = dt.Rows(0)("sfilepath").ToString().LastIndexOf("/") + 1
                Dim LengthFilename As Integer = dt.Rows(0)("sfilepath").ToString().Length - (dt.Rows(0)("sfilepath").ToString().LastIndexOf("/") + 1)
                Dim claimfilename As String = dt.Rows(0)("sfilepath").ToString()
                _a_claim.HRef = imagepaths & "/" & PatFoldername & "/" & dt.Rows(0)("sfilepath")
                _a_claim.InnerText = claimfilename
                ImgClaim.Visible = True
                hdnCheckFileUploaded1.Value = "3"
            Else
                ImgClaim.Visible = False
                _a_claim.HRef = ""
                _a_claim.InnerText = ""
            End If
            ImageFile.Visible = False
            _a_file.Visible = False
            _a_file.InnerText = ""

            ' Default attachment name: IP number plus ".pdf" when an IP number exists, otherwise
            ' patient number plus ".pdf". A claim-form upload overwrites it.
            If Me.divLbl_IPNo.InnerText.Trim() <> "" Then
                hdnIPNo.Value = Me.divLbl_IPNo.InnerText
                ViewState("filename") = Me.hdnIPNo.Value + ".pdf"
            Else
                ViewState("filename") = Me.divLbl_pId.InnerText + ".pdf"
            End If

        Catch ex As Exception
            Dim objGenFun As New GenFunction
            objGenFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Each registration key combines the current second with a Rnd value. Several calls within one
    ''' request therefore get different keys; a repeated key would make RegisterClientScriptBlock
    ''' drop the later script. With addScriptTag the script is deferred until jQuery's
    ''' document-ready.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub
    ''' <summary>
    ''' An empty message hides and empties #divMessage. Otherwise the text is inserted as HTML,
    ''' shown, and with bAutoHide faded out after 6000 ms. It uses the same per-call key scheme as
    ''' RunScript.
    ''' </summary>
    Private Sub ShowMessage(ByVal sMessage As String, Optional ByVal bAutoHide As Boolean = True)
        Dim sScript As String
        If sMessage = "" Then
            sScript = "$('#divMessage').html('').hide();"
        Else
            sScript = "$('#divMessage').html('" & sMessage & "');$('#divMessage').show();"
            If bAutoHide Then
                sScript += "$('#divMessage').delay(6000).fadeOut('slow');"
            End If
        End If
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(500), sScript, True)
    End Sub

#End Region
    ''' <summary>
    ''' Claim-form upload ("CF"). The client setStatus function is called after a successful or
    ''' failed attempt, but not when no file is chosen.
    ''' </summary>
    Protected Sub btn_upload_Click(sender As Object, e As EventArgs) Handles btn_upload.Click
        If txt_fileupload.HasFile Then
            uploadfile("CF")
            RunScript(" setStatus();", False)

        Else
            RunScript("ShowError('Warning','Choose a file to upload');", False)
        End If
    End Sub
    ''' <summary>
    ''' Mode "CF" takes the claim-form control and stores under ClaimForm; "OTHRS" takes the
    ''' attachment control and stores under SurgeryRequest. Both modes strip spaces from the name,
    ''' check the extension against DocumentFileTypes, and hand off to FileUpload. Other mode values
    ''' do nothing after the folder setup. Exceptions are only logged.
    ''' </summary>
    Public Sub uploadfile(Optional FileAttachementMode As String = "CF", Optional AttachmentMode As String = "")
        ViewState("Ftypes") = ".pdf"
        Dim objdb As ClassDbFunctions
        Dim bllphyfile As New PhyFileBLL
        Dim dt As New DataTable

        ' MapPath(".") is the directory of the current page, so the temp folder is a
        ' Documents\Temp folder beside it.
        Dim Tempfoldername As String = Server.MapPath(".") & "\..\Documents\Temp\"
        Dim folderstr As String = divLbl_pId.InnerText

        Dim foldermas() As String
        ' Only the text before the first "/" of the patient number is used. For example, "P1/23"
        ' gives folder "P1".
        foldermas = folderstr.Split("/")
        Dim temppatfolder As String
        If FileAttachementMode = "OTHRS" Then
            hidFolderName.Value = "SurgeryRequest"
        ElseIf FileAttachementMode = "CF" Then
            hidFolderName.Value = "ClaimForm"
        End If
        Dim patientfolder = ConfigurationManager.AppSettings("PatientFileFolder")
        If IsNothing(patientfolder) Then
            patientfolder = "PatientDocs/"
        Else
            If String.IsNullOrEmpty(patientfolder) Then
                patientfolder = ""
            Else
                patientfolder = patientfolder & "/"
            End If
        End If

        ' For example, with the setting missing, patient "P100" and mode "CF" give
        ' "PatientDocs/P100/ClaimForm". FileUpload creates this relative path on the FTP root and
        ' uploads into it.
        temppatfolder = patientfolder + foldermas(0).Trim() & "/" & hidFolderName.Value.Trim() ''temp hospital
        objdb = New ClassDbFunctions

        Try

            If FileAttachementMode = "CF" Then
                If txt_fileupload.HasFile Then
                    Dim filename As String
                    If txt_fileupload.HasFile Then


                        filename = txt_fileupload.FileName
                        Dim fileitem As String = filename


                        Dim space As String = " "
                        ' Only spaces are removed, even though an underscore also triggers the
                        ' check. For example, "my claim_1.pdf" becomes "myclaim_1.pdf".
                        If fileitem.Contains(space) Or fileitem.Contains("_") Then
                            filename = fileitem.Replace(" ", "")
                        End If

                        ' The cleaned name is recorded in ViewState, the status flag and lblClaim
                        ' before the type check. A rejected file therefore still leaves its name
                        ' in lblClaim.
                        ViewState("filename") = filename
                        hdnCheckFileUploaded1.Value = "1"
                        lblClaim.Value = filename

                        ViewState("sFileTypes") = ConfigurationManager.AppSettings("DocumentFileTypes")
                        Dim ftypes As String = ViewState("sFileTypes").ToString()
                        Dim rfiltetyp As String()

                        rfiltetyp = ftypes.Split(",")


                        ' The text after the last dot is compared case-sensitively with each
                        ' trimmed configured type, and blank entries are ignored. For example,
                        ' with types "pdf, jpg", "scan.PDF" is rejected. A name with no dot
                        ' compares the whole name.
                        Dim getfiletype = From type In rfiltetyp Where type.Trim = filename.Substring(filename.LastIndexOf(".") + 1).Trim And Not type = "" Select type
                        Dim matchedtype As String
                        matchedtype = getfiletype.FirstOrDefault()
                        ' FirstOrDefault returns Nothing when nothing matches, and VB treats
                        ' Nothing = "" as true, so no match means rejection.
                        If matchedtype = "" Then
                            RunScript("ShowError('Warning','Uploaded file type is not allowed');", False)
                            Exit Sub
                        End If

                        Dim objcommon As New GenFunction

                        Dim objSettingsBLL As New SettingsBLL
                        Dim objHospitalSettingsDto As New HospitalSettingsDto
                        objHospitalSettingsDto = objSettingsBLL.GetHospitalSettings()

                        Dim ftpport As String = ""


                        If FileUpload(Me.ViewState("filename"), Tempfoldername, temppatfolder, patientfolder & "/" & foldermas(0).Trim() & "/", FileAttachementMode, patientfolder) Then
                            ImgClaim.Visible = True
                            RunScript("ShowError('Warning','File uploaded.');", False)

                        Else
                            If Me.ViewState("filename") <> "" Then

                            End If

                            RunScript("ShowError('Warning','Upload failed');", False)
                            txt_fileupload.Focus()

                            Exit Sub
                        End If

                    End If

                Else
                    txt_fileupload.Focus()
                    RunScript("ShowError('Warning','File cannot be blank');", False)
                    Exit Sub
                End If
            ElseIf FileAttachementMode = "OTHRS" Then
                If txt_attachement.HasFile Then
                    Dim filename As String
                    If txt_attachement.HasFile Then

                        filename = txt_attachement.FileName
                        Dim fileitem As String = filename
                        Dim space As String = " "
                        If fileitem.Contains(space) Or fileitem.Contains("_") Then
                            filename = fileitem.Replace(" ", "")
                        End If


                        ' Value "2" marks an uploaded other attachment. The name is kept both in
                        ' lblFile and in ViewState under a separate key from the claim-form name.
                        Me.hdnCheckFileUploaded2.Value = "2"
                        Me.lblFile.Value = filename
                        Me.ViewState("othrs_filename") = Me.lblFile.Value
                        ViewState("sFileTypes") = ConfigurationManager.AppSettings("DocumentFileTypes")
                        Dim ftypes As String = ViewState("sFileTypes").ToString()
                        Dim rfiltetyp As String()

                        rfiltetyp = ftypes.Split(",")


                        Dim getfiletype = From type In rfiltetyp Where type.Trim = filename.Substring(filename.LastIndexOf(".") + 1).Trim And Not type = "" Select type
                        Dim matchedtype As String
                        matchedtype = getfiletype.FirstOrDefault()
                        If matchedtype = "" Then
                            RunScript("ShowError('Warning','Uploaded file type is not allowed');", False)
                            Exit Sub
                        End If

                        ' This uses the same FileUpload path as the claim form; the mode decides
                        ' which control is saved and which link is updated.
                        If FileUpload(Me.ViewState("othrs_filename"), Tempfoldername, temppatfolder, patientfolder & "/" & foldermas(0).Trim() & "/", FileAttachementMode, patientfolder) Then
                            RunScript("ShowError('Warning','File uploaded.');", False)

                            RunScript("$('#txt_fileupload').txt_fileupload({replaceFileInput: false});", False)


                        Else
                            If Me.ViewState("filename") <> "" Then

                            End If

                            RunScript("ShowError('Warning','Upload failed');", False)
                            txt_fileupload.Focus()

                            Exit Sub
                        End If

                    End If

                Else
                    txt_fileupload.Focus()
                    RunScript("ShowError('Warning','File cannot be blank');", False)
                    Exit Sub
                End If
            End If



        Catch ex As Exception
            Dim objGenFun As New GenFunction
            objGenFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Makes sure the target folder exists on the FTP server and saves the posted file to the local
    ''' temp folder under a timestamp prefix. It then reads the file back and uploads it to
    ''' FtpImagePath/folderName/name. On success it updates the mode's link controls and ViewState
    ''' entries and returns True; any exception is logged and gives False.
    ''' </summary>
    Private Function FileUpload(ByVal FileName As String, ByVal sFilePath As String,
                                ByVal folderName As String, ByVal patientfolder As String,
                                ByVal FileAttachementMode As String, ByVal rootfolder As String) As Boolean


        Dim objInsurance As New InsuranceBLL
        Dim insurance As New InsuranceDto
        Dim objdb As New ClassDbFunctions

        Try
            Dim filenamefinal As String
            Dim directoryname As String
            Dim objSettingsBLL As New SettingsBLL
            Dim objHospitalSettingsDto As New HospitalSettingsDto
            objHospitalSettingsDto = objSettingsBLL.GetHospitalSettings()

            ' The array has three slots, so the length test always passes. For example,
            ' "claim.pdf" splits into "claim" and "pdf" and rejoins as "claim.pdf". A name with no
            ' dot, or only a leading dot, leaves the first slot empty and yields ".".
            Dim namesplit(2) As String
            If FolderCreate(folderName, objHospitalSettingsDto.FtpUserName, objHospitalSettingsDto.FtpPassword, objHospitalSettingsDto.FtpImagePath, patientfolder) Then
                Dim dot = FileName.LastIndexOf(".")
                If dot > 0 Then
                    namesplit(0) = FileName.Substring(0, dot)
                    namesplit(1) = FileName.Substring(dot + 1)
                End If
                filenamefinal = namesplit(0)
                If namesplit.Length > 1 Then
                    filenamefinal = filenamefinal & "." & namesplit(1)
                End If

                ' The prefix joins day, month, year, hour, minute and second without zero padding.
                ' For example, day 1 and month 12 give "112", the same as day 11 and month 2. The
                ' prefix appears only in the local temp name; the FTP name does not have it.
                Dim datesplit(5) As String
                datesplit(0) = Date.Now.Day.ToString().Trim()
                datesplit(1) = Date.Now.Month.ToString().Trim()
                datesplit(2) = Date.Now.Year.ToString().Trim()
                datesplit(3) = Date.Now.Hour.ToString().Trim()
                datesplit(4) = Date.Now.Minute.ToString().Trim()
                datesplit(5) = Date.Now.Second.ToString().Trim()

                directoryname = String.Concat(datesplit)
                If FileAttachementMode = "CF" Then
                    txt_fileupload.SaveAs(sFilePath & directoryname & filenamefinal)
                ElseIf FileAttachementMode = "OTHRS" Then
                    txt_attachement.SaveAs(sFilePath & directoryname & filenamefinal)
                End If
                ' The prefixed local path is what SaveButton_Click attaches to outgoing mail. The
                ' temp file must still exist when the mail is sent.
                ViewState("Pathforsent") = (sFilePath & directoryname & filenamefinal)
                Dim fileExtension As String
                fileExtension = filenamefinal
                If fileExtension.EndsWith(".pdf") Then
                End If
                Dim dtweblink As DataTable = objInsurance.Getweblink
                Try

                    '
                    '******************FTP Upload SURGERY REQUEST FILES*********************
                    '

                    Dim ftpRequest As System.Net.FtpWebRequest = DirectCast(System.Net.WebRequest.Create(objHospitalSettingsDto.FtpImagePath.Trim() & "/" & folderName & "/" & filenamefinal), System.Net.FtpWebRequest)
                    ' The request is a passive-mode binary upload, and the control connection
                    ' closes after this single transfer.
                    ftpRequest.Method = System.Net.WebRequestMethods.Ftp.UploadFile
                    ftpRequest.Credentials = New System.Net.NetworkCredential(objHospitalSettingsDto.FtpUserName, objHospitalSettingsDto.FtpPassword)
                    ftpRequest.UsePassive = True
                    ftpRequest.UseBinary = True
                    ftpRequest.KeepAlive = False
                    Dim tempfile As String = sFilePath & directoryname & filenamefinal
                    Dim filedata As Byte()
                    ' The whole temp file is read in one call into an array sized from its length.
                    ' The Integer conversion limits this to files under 2 GB.
                    Using fs As FileStream = New FileStream(tempfile, FileMode.OpenOrCreate)
                        ReDim filedata(CType(fs.Length, Integer) - 1)
                        fs.Read(filedata, 0, CType(fs.Length, Integer))
                        fs.Flush()
                        fs.Close()
                    End Using

                    ' The upload completes only when GetResponse returns. A server refusal
                    ' surfaces there as a WebException, which the handler below logs and rethrows.
                    ftpRequest.ContentLength = filedata.Length
                    Dim requestStream As IO.Stream
                    requestStream = ftpRequest.GetRequestStream()
                    requestStream.Write(filedata, 0, filedata.Length)
                    requestStream.Close()
                    Dim ftpResponse As System.Net.FtpWebResponse = CType(ftpRequest.GetResponse(), System.Net.FtpWebResponse)
                    ftpResponse.Close()
                    ' This check runs after the transfer, so a null web path fails the call even
                    ' though the file is already on the server.
                    If IsDBNull(dtweblink.Rows(0)(0)) Then
                        Throw New Exception("Feild HOC_WEB_IMAGEPATH in hospital table is empty")
                    End If
                    Dim imagepaths As String
                    imagepaths = dtweblink.Rows(0)(0).ToString()
                    ' Weburl and Othrs_Weburl hold only the stored file name. SaveButton_Click
                    ' passes them to the database, and the anchors get the full base/folder/name
                    ' link.
                    If FileAttachementMode = "CF" Then
                        ImgClaim.Visible = True
                        Me.lblClaim.Value = filenamefinal
                        ViewState("Weburl") = lblClaim.Value
                        Me._a_claim.HRef = imagepaths & "/" & folderName & "/" & filenamefinal
                        Me._a_claim.Title = filenamefinal
                        _a_claim.Visible = True
                        Me._a_claim.InnerText = filenamefinal
                    ElseIf FileAttachementMode = "OTHRS" Then
                        ImageFile.Visible = True
                        Me.lblFile.Value = filenamefinal
                        ViewState("Othrs_Weburl") = lblFile.Value
                        Me._a_file.HRef = imagepaths & "/" & folderName & "/" & filenamefinal
                        Me._a_file.Title = filenamefinal
                        _a_file.Visible = True
                        Me._a_file.InnerText = filenamefinal
                    End If

                Catch ex As System.Net.WebException
                    ' The FTP error is logged here and rethrown. The outer catch logs it again and
                    ' turns it into a False result.
                    Dim ftpresponses As System.Net.FtpWebResponse = CType(ex.Response, System.Net.FtpWebResponse)
                    Dim objGenFun As New GenFunction
                    objGenFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")

                    Throw
                End Try

                System.IO.File.Delete(sFilePath & filenamefinal)
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Dim objGenFun As New GenFunction
            objGenFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Issues an FTP MakeDirectory for ftpPath/folder_name. A 550 ActionNotTakenFileUnavailable
    ''' reply, which servers commonly send when the directory already exists, is treated as success.
    ''' Other WebExceptions are logged, and the function still returns True afterwards.
    ''' </summary>
    Private Function FolderCreate(ByVal folder_name As String, ByVal userName As String, ByVal pass As String, ByVal ftpPath As String, ByVal patientfolder As String) As Boolean
        Try
            Dim ftpRequest As System.Net.FtpWebRequest = DirectCast(System.Net.WebRequest.Create(ftpPath & "/" & folder_name), System.Net.FtpWebRequest)

            ftpRequest.Credentials = New System.Net.NetworkCredential(userName, pass)
            ftpRequest.Method = System.Net.WebRequestMethods.Ftp.MakeDirectory
            ftpRequest.KeepAlive = False
            Dim ftpResponse As System.Net.FtpWebResponse = CType(ftpRequest.GetResponse(), System.Net.FtpWebResponse)
            ftpResponse.Close()
        Catch ex As System.Net.WebException
            Dim response As System.Net.FtpWebResponse = CType(ex.Response, System.Net.FtpWebResponse)
            If response.StatusCode = System.Net.FtpStatusCode.ActionNotTakenFileUnavailable Then
                Return True
            Else
                response.Close()
                Dim objGenFun As New GenFunction
                objGenFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            End If
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Renders the internal and external query history for this request into divDetails as an HTML
    ''' table. Rows are grouped by QDATE, asks are shown left and replies right. The last entry
    ''' pre-fills the ask/reply boxes and qryAskTo used on save. The web-path check sits outside the
    ''' Try, so a null there propagates to Page_Load.
    ''' </summary>
    Public Sub QueryLog(Optional Type As String = "")
        Dim objfunc As New GenFunction
        Dim folderstr As String
        Dim objInsurance As New InsuranceBLL

        Dim dtweblink As DataTable = objInsurance.Getweblink
        If IsDBNull(dtweblink.Rows(0)(0)) Then
            Throw New Exception("Field HOC_WEB_IMAGEPATH in hospital table is empty")
        End If
        Dim imagepaths As String
        imagepaths = dtweblink.Rows(0)(0).ToString()
        ' Overwrites the "ClaimForm" value that LoadPageContent set. Because Page_Load calls this
        ' method second, the page renders with "SurgeryRequest".
        hidFolderName.Value = "SurgeryRequest"

        Dim patientfolder As String = ConfigurationManager.AppSettings("PatientFileFolder")
        If IsNothing(patientfolder) Then
            patientfolder = "PatientDocs/"
        Else
            If String.IsNullOrEmpty(patientfolder) Then
                patientfolder = ""
            Else
                patientfolder = patientfolder & "/"
            End If
        End If

        ' The patient number is percent-escaped for use in links. For example, "P 1" gives
        ' "PatientDocs/P%201/SurgeryRequest" when the setting is missing.
        folderstr = patientfolder & Uri.EscapeDataString(Request.QueryString("Pt_No").ToString) & "/" & hidFolderName.Value.Trim()
        Try

            ' ASP.NET query-string lookup is case-insensitive, so "Slno" reads the same value as
            ' "SlNo". SurReqType "R" selects log type "T"; anything else selects "S".
            Dim dt = objInsurance.GetQueryData(Request.QueryString("Slno").ToString(), IIf(Request("SurReqType") = "R", "T", "S"), "")
            Dim tb As String
            If Not IsNothing(dt) AndAlso dt.Rows.Count > 0 Then
                tb = "<table id='tblIssItem' class='mdl_rigt_cntnt_table CommonTable' style='width:100%;height:auto;colour:black; border:none;padding:7px;'>"
                ' currtype tracks the current date group, and a hidden header row is emitted
                ' whenever QDATE changes. For example, dates A, A, B give headers before the first
                ' and third rows.
                Dim currtype As Object = IIf(IsDBNull(dt.Rows(0)("QDATE")), "", dt.Rows(0)("QDATE"))
                For i As Integer = 0 To dt.Rows.Count - 1
                    If i = 0 Then
                        tb = tb & "<tr><td   style=' display:none;' ><strong>"
                        tb = tb & IIf(IsDBNull(dt.Rows(i)("QDATE")), "", dt.Rows(i)("QDATE"))
                        tb = tb & "</strong><img src='../Img/print.png' alt='Print' title='Print Query Log' style='border: none;float:right;display:none;' id='btnPrint'></td></tr>"

                    ElseIf Not currtype = IIf(IsDBNull(dt.Rows(i)("QDATE")), "", dt.Rows(i)("QDATE")) Then
                        tb = tb & "<tr><td  style=' display:none;'  class='HeadDt' colspan='1' align='center'><strong>"
                        tb = tb & IIf(IsDBNull(dt.Rows(i)("QDATE")), "", dt.Rows(i)("QDATE"))
                        tb = tb & "</strong></td></tr>"
                        currtype = IIf(IsDBNull(dt.Rows(i)("QDATE")), "", dt.Rows(i)("QDATE"))
                    End If

                    ' Asks are left-aligned with an insurance badge. The external-query icon is
                    ' added whenever IQC_QUERYTYPE is anything other than "I".
                    If dt.Rows(i)("TYPE") = "ASK" Then
                        tb = tb & "<tr>"
                        tb = tb & "<td align='left' style='padding:3px;align=left;white-space:pre-line;width: 100px; max-width: 100px;word-break: break-word; overflow: hidden; text-overflow: ellipsis;' >"
                        tb = tb & "<div class='UserType' title='Insurance' style='background:yellow;color:black; !important'>I</div>"
                        If dt.Rows(i)("IQC_QUERYTYPE") <> "I" Then
                            tb = tb & "<img class='UserType' title='External Query' style='width: 15px;' src='../img/Priority03.png' tooltip='External Query'>"
                        End If
                        tb = tb & "<div><i><strong>" & "&nbsp;&nbsp;" & IIf(IsDBNull(dt.Rows(i)("USC_NAME")), "", dt.Rows(i)("USC_NAME")) & "&nbsp;Asked ></strong></i> "

                        tb = tb & "<i><strong>" & IIf(IsDBNull(dt.Rows(i)("QDATETIME")), "", Format(dt.Rows(i)("QDATETIME"), "dd/MM/yyyy hh:mm:ss tt")) & "</strong></i></div>"
                        ' The query text is HTML-encoded both in the tooltip and in the visible
                        ' body. QDATETIME is shown with a 12-hour clock and AM/PM.
                        tb = tb & "<div class='Query' title='" & IIf(IsDBNull(dt.Rows(i)("USC_NAME")), "", dt.Rows(i)("USC_NAME")) & "&nbsp;Asked :&nbsp;" & Server.HtmlEncode(IIf(IsDBNull(dt.Rows(i)("QUERY")), "", dt.Rows(i)("QUERY"))) & "' >"
                        tb = tb & Server.HtmlEncode(IIf(IsDBNull(dt.Rows(i)("QUERY")), "", dt.Rows(i)("QUERY")))
                        If Not IsDBNull(dt.Rows(i)("FILEPATH")) Then
                            ' Attachment links follow
                            ' base/PatientFolder/PatientNo/SurgeryRequest/escaped file name, using
                            ' the folderstr built above.
                            tb = tb & "<a target='_blank' href='" & imagepaths & "/" & folderstr & "/" & Uri.EscapeDataString(dt.Rows(i)("FILEPATH")) & "'><img title='FileAttached' src='../img/Attach.png' style='width:16px;' >"
                        End If
                        tb = tb & "</div>"
                        tb = tb & "</td>"
                        tb = tb & "</tr>"
                    ElseIf dt.Rows(i)("TYPE") = "REP" Then
                        tb = tb & "<tr>"
                        tb = tb & "<td align='right' style='padding:3px;align=left;white-space:pre-line;width: 100px; max-width: 100px;word-break: break-word; overflow: hidden; text-overflow: ellipsis;' >"
                        tb = tb & "<div><i><strong> < " & IIf(IsDBNull(dt.Rows(i)("USC_NAME")), "", dt.Rows(i)("USC_NAME")) & "&nbsp;Replied </strong></i>"
                        ' The reply badge follows IQC_QUERYASKTO: "D" shows a red Doctor badge,
                        ' "N" a green Nurse badge, and any other value the yellow Insurance badge.
                        If dt.Rows(i)("IQC_QUERYASKTO") = "D" Then
                            tb = tb & "<div class='RUserType' title='Doctor' style='background:red  !important'>D</div>"
                        ElseIf dt.Rows(i)("IQC_QUERYASKTO") = "N" Then
                            tb = tb & "<div class='RUserType' title='Nurse' style='background:green !important'>N</div>"
                        Else
                            tb = tb & "<div class='RUserType' title='Insurance' style='background:yellow;color:black; !important'>I</div>"
                        End If
                        If dt.Rows(i)("IQC_QUERYTYPE") <> "I" Then
                            tb = tb & "<img class='RUserType' title='External Query' style='width: 15px;' src='../img/Priority03.png' tooltip='External Query'>"
                        End If
                        tb = tb & " <i><strong>" & IIf(IsDBNull(dt.Rows(i)("QDATETIME")), "", Format(dt.Rows(i)("QDATETIME"), "dd/MM/yyyy hh:mm:ss tt")) & "</strong></i></div>"
                        tb = tb & "<div class='RQuery' title='" & IIf(IsDBNull(dt.Rows(i)("USC_NAME")), "", dt.Rows(i)("USC_NAME")) & "&nbsp;Replied :&nbsp;" & Server.HtmlEncode(IIf(IsDBNull(dt.Rows(i)("QUERY")), "", dt.Rows(i)("QUERY"))) & "' >"
                        tb = tb & Server.HtmlEncode(IIf(IsDBNull(dt.Rows(i)("QUERY")), "", dt.Rows(i)("QUERY")))
                        If Not IsDBNull(dt.Rows(i)("FILEPATH")) Then
                            tb = tb & "<a  target='_blank' href='" & imagepaths & "/" & folderstr & "/" & Uri.EscapeDataString(dt.Rows(i)("FILEPATH")) & "'><img title='FileAttached' src='../img/Attach.png' style='width:16px;' >"
                        End If
                        tb = tb & "</div>"
                        tb = tb & "</td>"
                        tb = tb & "</tr>"
                    ElseIf dt.Rows(i)("TYPE") = "EXTSUBMIT" Then
                        tb = tb & "<tr>"
                        tb = tb & "<td align='left' style='padding:3px;align=left;white-space:pre-line;width: 100px; max-width: 100px;word-break: break-word; overflow: hidden; text-overflow: ellipsis;' >"
                        tb = tb & "<div class='UserType' title='Insurance' style='background:yellow;color:black; !important'>I</div>"
                        ' External submissions are drawn like asks, but the external icon appears
                        ' only when IQC_QUERYTYPE is "W".
                        If dt.Rows(i)("IQC_QUERYTYPE") = "W" Then
                            tb = tb & "<img class='UserType' title='External Query' style='width: 15px;' src='../img/Priority03.png' tooltip='External Query Submitted'>"
                        End If
                        tb = tb & "<div><i><strong>" & "&nbsp;&nbsp;" & IIf(IsDBNull(dt.Rows(i)("USC_NAME")), "", dt.Rows(i)("USC_NAME")) & "&nbsp;Asked >" & "</strong></i><br>"

                        tb = tb & "<i><strong>" & IIf(IsDBNull(dt.Rows(i)("QDATETIME")), "", Format(dt.Rows(i)("QDATETIME"), "dd/MM/yyyy hh:mm:ss tt")) & "</strong></i></div>"
                        tb = tb & "<div class='Query' title='" & IIf(IsDBNull(dt.Rows(i)("USC_NAME")), "", dt.Rows(i)("USC_NAME")) & "&nbsp;Asked :&nbsp;" & Server.HtmlEncode(IIf(IsDBNull(dt.Rows(i)("QUERY")), "", dt.Rows(i)("QUERY"))) & "' >"
                        tb = tb & Server.HtmlEncode(IIf(IsDBNull(dt.Rows(i)("QUERY")), "", dt.Rows(i)("QUERY")))
                        If Not IsDBNull(dt.Rows(i)("FILEPATH")) Then
                            tb = tb & "<a target='_blank' href='" & imagepaths & "/" & folderstr & "/" & Uri.EscapeDataString(dt.Rows(i)("FILEPATH")) & "'><img title='FileAttached' src='../img/Attach.png' style='width:16px;' >"
                        End If
                        tb = tb & "</div>"
                        tb = tb & "</td>"
                        tb = tb & "</tr>"
                    End If

                    ' The last entry decides the pre-filled boxes. A final ASK fills the asked box
                    ' and clears the reply box, a final REP does the opposite, and an EXTSUBMIT
                    ' leaves both unchanged. SaveButton_Click later validates against these
                    ' values.
                    If i = dt.Rows.Count - 1 Then
                        If dt.Rows(i)("TYPE") = "ASK" Then
                            txt_queryasked.Value = IIf(IsDBNull(dt.Rows(i)("QUERY")), "", dt.Rows(i)("QUERY"))
                            txt_queryreplied.Value = ""
                        ElseIf dt.Rows(i)("TYPE") = "REP" Then
                            txt_queryasked.Value = ""
                            txt_queryreplied.Value = IIf(IsDBNull(dt.Rows(i)("QUERY")), "", dt.Rows(i)("QUERY"))
                        End If
                        If Not IsDBNull(dt.Rows(i)("IQC_QUERYASKTO")) Then
                            qryAskTo.Value = IIf(IsDBNull(dt.Rows(i)("IQC_QUERYASKTO")), "", dt.Rows(i)("IQC_QUERYASKTO"))
                        End If
                    End If
                Next
                tb = tb & "</td></tr></table>"
            Else
                ' A null or empty result shows a single "No Data Found." row. The legend below is
                ' appended in both cases.
                tb = "<table id='tblIssItem' class='mdl_rigt_cntnt_table CommonTable'  ><tr><td>No Data Found.</td></tr></table>"
            End If
            ' The fixed-position legend explains the icon and the I/D/N badges used in the rows
            ' above.
            tb = tb & "<div style='position:fixed;bottom:120px;font-size: 11px; '> <table class='mdl_rigt_cntnt_table' style='width:100%;height:auto;colour:black; border:none;padding:0px;'><tr><td  align='left'><img class='UserType' title='External Query' style='width: 15px;' src='../img/Priority03.png' tooltip='External Query'><span class='UserTypeText' >Ext. Query</span><span class='UserType' title='Insurance' style='background:yellow;color:black; !important'>I</span><span class='UserTypeText' >Insurance</span><span class='UserType' title='Doctor' style='background:red !important'>D</span><span class='UserTypeText' >Doctor</span><span class='UserType' title='Nurse' style='background:green !important'>N</span><span class='UserTypeText' >Nurse</span> </td></tr></table> </div>"
            divDetails.InnerHtml = tb
        Catch ex As Exception
            objfunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Other-attachment upload ("OTHRS"). The change trigger on #op_status is wrapped in
    ''' document-ready, so it fires after the page's own scripts have bound their handlers.
    ''' </summary>
    Protected Sub btn_uploadattachement_Click(sender As Object, e As EventArgs) Handles btn_uploadattachement.Click
        If txt_attachement.HasFile Then
            uploadfile("OTHRS")
            RunScript(" setStatus();", False)
            RunScript("$('#op_status').trigger('change');", True)
        Else
            RunScript("ShowError('Warning','Choose a file to Upload');", False)
        End If
    End Sub

    ''' <summary>
    ''' Reads the file categories for the patient. When at least one row exists, the first row's
    ''' slno and Name go into the hidden fields. Request("PT_NO") searches the query string, form,
    ''' cookies and server variables in turn.
    ''' </summary>
    Private Sub LoadPatFiles()
        Dim dt As New DataTable
        Dim sb As New StringBuilder
        Dim bllphyfile As New PhyFileBLL

        ' The arguments "Y", 0, True, False and "" are passed through to PhyFileBLL unchanged, and
        ' only the first returned row is read.
        dt = bllphyfile.GetPhyFileCategory("Y", Request("PT_NO"), 0, True, False, "")
        If dt.Rows.Count > 0 Then
            hidphyslno.Value = dt.Rows(0)("slno").ToString().Trim()
            hidFolderName.Value = dt.Rows(0)("Name").ToString().Trim()
        End If
    End Sub

End Class
