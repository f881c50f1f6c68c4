Option Strict On
Option Explicit On

Namespace ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Public Class insurance_surgerydetailsviewtosend_aspx
    Inherits Global.NS_DischargeRequest
    Implements Global.System.Web.SessionState.IRequiresSessionState

    '''<summary>
    '''hidSelectedDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''ScriptManager1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''UpdateProgess1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''divLbl_pId control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''divLbl_PatientName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''divLbl_Surgery control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''divLbl_Doctor control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''divLbl_NS control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''divLbl_SurgDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''divLbl_IPNo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''divLbl_BookDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''txt_fileupload control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''btn_upload control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''ImgClaim control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''lbltypeNames control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''txt_attachement control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''btn_uploadattachement control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''ImageFile control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''lblFileNames2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''op_Status control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''qryAskTo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''txt_queryreplied control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''txt_queryasked control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''Label1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''txtRemarks control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''divDetails control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''hdnremoveButn control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''_a_claim control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''_a_file control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''txtChangeEvent control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''btSave control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''hdnPreReqStatus control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''hdnDoCode control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''hdnPtNo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''hdnIPNo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''hdnTbSlNo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''hdnPath control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''hdnpatyp control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''hdnSlno control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''hdnQueryAttachFile control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''hdnClaimFile control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''hdnCheckFileUploaded1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''hdnCheckFileUploaded2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''hidFolderName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''hidphyslno control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''hdnFIleTypes control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''lblClaim control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''lblFile control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''UpdatePanel1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    '''<summary>
    '''DischargeRequest control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>

    Private Shared __initialized As Boolean
    Private Shared __stringResource As Object
    Private Shared __fileDependencies As Object

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        Me.AppRelativeVirtualPath = "~/Insurance/SurgeryDetailsViewToSend.aspx"
        If Not __initialized Then
            __stringResource = Me.ReadStringResource()
            Dim dependencies(1) As String
            dependencies(0) = "~/Insurance/SurgeryDetailsViewToSend.aspx"
            dependencies(1) = "~/Insurance/SurgeryDetailsViewToSend.aspx.vb"
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
        Server.ScriptTimeout = 30000000
    End Sub

    Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
        Get
            Return False
        End Get
    End Property

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidSelectedDate() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidSelectedDate = ctrl
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidSelectedDate"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlScriptManager1() As Global.System.Web.UI.ScriptManager
        Dim ctrl As New Global.System.Web.UI.ScriptManager()
        ScriptManager1 = ctrl
        ctrl.ID = "ScriptManager1"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control2(ByVal __ctrl As Global.System.Web.UI.Control)
        Dim parser As Global.System.Web.UI.IParserAccessor = __ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                <div class=""divLoadStatus"">" & vbCrLf & "                    Processing.. Please Wait...</div>" & vbCrLf & "            "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlUpdateProgess1() As Global.System.Web.UI.UpdateProgress
        Dim ctrl As New Global.System.Web.UI.UpdateProgress()
        UpdateProgess1 = ctrl
        ctrl.ProgressTemplate = New Global.System.Web.UI.CompiledTemplateBuilder(New Global.System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control2))
        ctrl.ID = "UpdateProgess1"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_pId() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        divLbl_pId = ctrl
        ctrl.ID = "divLbl_pId"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_PatientName() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        divLbl_PatientName = ctrl
        ctrl.ID = "divLbl_PatientName"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_Surgery() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        divLbl_Surgery = ctrl
        ctrl.ID = "divLbl_Surgery"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_Doctor() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        divLbl_Doctor = ctrl
        ctrl.ID = "divLbl_Doctor"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_NS() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        divLbl_NS = ctrl
        ctrl.ID = "divLbl_NS"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_SurgDate() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        divLbl_SurgDate = ctrl
        ctrl.ID = "divLbl_SurgDate"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_IPNo() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        divLbl_IPNo = ctrl
        ctrl.ID = "divLbl_IPNo"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_BookDate() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        divLbl_BookDate = ctrl
        ctrl.ID = "divLbl_BookDate"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxt_fileupload() As Global.System.Web.UI.WebControls.FileUpload
        Dim ctrl As New Global.System.Web.UI.WebControls.FileUpload()
        txt_fileupload = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txt_fileupload"
        ctrl.Width = New Global.System.Web.UI.WebControls.Unit(60.0R, Global.System.Web.UI.WebControls.UnitType.Percentage)
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "border-color: #C3C1C1;")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtn_upload() As Global.System.Web.UI.WebControls.Button
        Dim ctrl As New Global.System.Web.UI.WebControls.Button()
        btn_upload = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btn_upload"
        ctrl.Text = "Upload"
        ctrl.CssClass = "NewButton"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlImgClaim() As Global.System.Web.UI.HtmlControls.HtmlImage
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlImage()
        ImgClaim = ctrl
        ctrl.Src = "../img/view_attachment.png"
        ctrl.ID = "ImgClaim"
        ctrl.Alt = "View Attachment"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("title", "View Claim Form")
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "height: 25px;float:right; ")
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "viewattach cssBlink")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllbltypeNames() As Global.System.Web.UI.WebControls.Label
        Dim ctrl As New Global.System.Web.UI.WebControls.Label()
        lbltypeNames = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lbltypeNames"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "font-size: 11px !important; font-style: italic;")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxt_attachement() As Global.System.Web.UI.WebControls.FileUpload
        Dim ctrl As New Global.System.Web.UI.WebControls.FileUpload()
        txt_attachement = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txt_attachement"
        ctrl.Width = New Global.System.Web.UI.WebControls.Unit(60.0R, Global.System.Web.UI.WebControls.UnitType.Percentage)
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "border-color: #C3C1C1;")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtn_uploadattachement() As Global.System.Web.UI.WebControls.Button
        Dim ctrl As New Global.System.Web.UI.WebControls.Button()
        btn_uploadattachement = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btn_uploadattachement"
        ctrl.Text = "Upload"
        ctrl.CssClass = "NewButton"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlImageFile() As Global.System.Web.UI.HtmlControls.HtmlImage
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlImage()
        ImageFile = ctrl
        ctrl.Src = "../img/view_attachment.png"
        ctrl.ID = "ImageFile"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("target", "_blank")
        ctrl.Alt = "View Attachment"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("title", "View File")
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "float:right; height:24px; position: relative;")
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "viewattach cssBlink")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblFileNames2() As Global.System.Web.UI.WebControls.Label
        Dim ctrl As New Global.System.Web.UI.WebControls.Label()
        lblFileNames2 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblFileNames2"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "font-size: 11px !important; font-style: italic;")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control3() As Global.System.Web.UI.WebControls.ListItem
        Dim item As New Global.System.Web.UI.WebControls.ListItem()
        item.Value = "S"
        item.Text = "Sent"
        Return item
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control4() As Global.System.Web.UI.WebControls.ListItem
        Dim item As New Global.System.Web.UI.WebControls.ListItem()
        item.Value = "I"
        item.Text = "Int. Query Asked"
        Return item
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control5() As Global.System.Web.UI.WebControls.ListItem
        Dim item As New Global.System.Web.UI.WebControls.ListItem()
        item.Value = "E"
        item.Text = "Int. Query Replied"
        Return item
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlop_Status() As Global.System.Web.UI.HtmlControls.HtmlSelect
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlSelect()
        op_Status = ctrl
        ctrl.ID = "op_Status"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "input_allocate bedshift_popup_txt2")
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 100%")
        ctrl.Name = "D1"
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        parser.AddParsedSubObject(__BuildControl__control3())
        parser.AddParsedSubObject(__BuildControl__control4())
        parser.AddParsedSubObject(__BuildControl__control5())
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control6() As Global.System.Web.UI.WebControls.ListItem
        Dim item As New Global.System.Web.UI.WebControls.ListItem()
        item.Value = "I"
        item.Text = "Insurance"
        Return item
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control7() As Global.System.Web.UI.WebControls.ListItem
        Dim item As New Global.System.Web.UI.WebControls.ListItem()
        item.Value = "D"
        item.Text = "Doctor"
        Return item
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control8() As Global.System.Web.UI.WebControls.ListItem
        Dim item As New Global.System.Web.UI.WebControls.ListItem()
        item.Value = "N"
        item.Text = "Nurse"
        Return item
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlqryAskTo() As Global.System.Web.UI.HtmlControls.HtmlSelect
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlSelect()
        qryAskTo = ctrl
        ctrl.ID = "qryAskTo"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "input_allocate bedshift_popup_txt2")
        ctrl.Name = "D1"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("tabindex", "1")
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        parser.AddParsedSubObject(__BuildControl__control6())
        parser.AddParsedSubObject(__BuildControl__control7())
        parser.AddParsedSubObject(__BuildControl__control8())
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxt_queryreplied() As Global.System.Web.UI.HtmlControls.HtmlTextArea
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlTextArea()
        txt_queryreplied = ctrl
        ctrl.ID = "txt_queryreplied"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width:93%")
        ctrl.Cols = 50
        ctrl.Rows = 3
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("maxlength", "500")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxt_queryasked() As Global.System.Web.UI.HtmlControls.HtmlTextArea
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlTextArea()
        txt_queryasked = ctrl
        ctrl.ID = "txt_queryasked"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width:93%")
        ctrl.Cols = 50
        ctrl.Rows = 3
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("maxlength", "500")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLabel1() As Global.System.Web.UI.WebControls.Label
        Dim ctrl As New Global.System.Web.UI.WebControls.Label()
        Label1 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Label1"
        ctrl.Text = "Remarks"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtRemarks() As Global.System.Web.UI.HtmlControls.HtmlTextArea
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlTextArea()
        txtRemarks = ctrl
        ctrl.ID = "txtRemarks"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width:93%")
        ctrl.Cols = 50
        ctrl.Rows = 3
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("maxlength", "500")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivDetails() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        divDetails = ctrl
        ctrl.ID = "divDetails"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "padding:0px; ")
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "                "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnremoveButn() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnremoveButn = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnremoveButn"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl_a_claim() As Global.System.Web.UI.HtmlControls.HtmlAnchor
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlAnchor()
        _a_claim = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "_a_claim"
        ctrl.HRef = "javascript:void(0);"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("onclick", "__doPostBack('_a_claim', '');")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl_a_file() As Global.System.Web.UI.HtmlControls.HtmlAnchor
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlAnchor()
        _a_file = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "_a_file"
        ctrl.HRef = "javascript:void(0);"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("onclick", "__doPostBack('_a_file', '');")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtChangeEvent() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        txtChangeEvent = ctrl
        ctrl.TemplateControl = Me
        ctrl.Name = "txtChangeEvent"
        ctrl.ID = "txtChangeEvent"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.Value = "ReqDis"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtSave() As Global.System.Web.UI.WebControls.Button
        Dim ctrl As New Global.System.Web.UI.WebControls.Button()
        btSave = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("name", "SaveButton")
        ctrl.AccessKey = "S"
        ctrl.CssClass = "NewButton"
        ctrl.ID = "btSave"
        ctrl.Text = "Save[Alt+S]"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", " height: 30px; width: 100px; top: 0px; left: 0px;")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnPreReqStatus() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnPreReqStatus = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnPreReqStatus"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnDoCode() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnDoCode = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnDoCode"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnPtNo() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnPtNo = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnPtNo"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnIPNo() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnIPNo = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnIPNo"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnTbSlNo() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnTbSlNo = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnTbSlNo"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnPath() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnPath = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnPath"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnpatyp() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnpatyp = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnpatyp"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnSlno() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnSlno = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnSlno"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnQueryAttachFile() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnQueryAttachFile = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnQueryAttachFile"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnClaimFile() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnClaimFile = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnClaimFile"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnCheckFileUploaded1() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnCheckFileUploaded1 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnCheckFileUploaded1"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnCheckFileUploaded2() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnCheckFileUploaded2 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnCheckFileUploaded2"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidFolderName() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidFolderName = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hidFolderName"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidphyslno() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidphyslno = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hidphyslno"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnFIleTypes() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnFIleTypes = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnFIleTypes"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblClaim() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        lblClaim = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblClaim"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblFile() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        lblFile = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblFile"
        DirectCast(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control9(ByVal __ctrl As Global.System.Web.UI.Control)
        Dim parser As Global.System.Web.UI.IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 270, True))
        parser.AddParsedSubObject(__BuildControlhdnremoveButn())
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(270, 554, True))
        parser.AddParsedSubObject(__BuildControl_a_claim())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                            "))
        parser.AddParsedSubObject(__BuildControl_a_file())
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(824, 649, True))
        parser.AddParsedSubObject(__BuildControltxtChangeEvent())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                      " & vbCrLf & "                  " & vbCrLf & vbCrLf & "                        "))
        parser.AddParsedSubObject(__BuildControlbtSave())
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1473, 322, True))
        parser.AddParsedSubObject(__BuildControlhdnPreReqStatus())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(__BuildControlhdnDoCode())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(__BuildControlhdnPtNo())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(__BuildControlhdnIPNo())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(__BuildControlhdnTbSlNo())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(__BuildControlhdnPath())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                         "))
        parser.AddParsedSubObject(__BuildControlhdnpatyp())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(__BuildControlhdnSlno())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(__BuildControlhdnQueryAttachFile())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(__BuildControlhdnClaimFile())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                         "))
        parser.AddParsedSubObject(__BuildControlhdnCheckFileUploaded1())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(__BuildControlhdnCheckFileUploaded2())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                          "))
        parser.AddParsedSubObject(__BuildControlhidFolderName())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(__BuildControlhidphyslno())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                         "))
        parser.AddParsedSubObject(__BuildControlhdnFIleTypes())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                         "))
        parser.AddParsedSubObject(__BuildControllblClaim())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        "))
        parser.AddParsedSubObject(__BuildControllblFile())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                        " & vbCrLf & "                    </div>" & vbCrLf & "                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlUpdatePanel1() As Global.System.Web.UI.UpdatePanel
        Dim ctrl As New Global.System.Web.UI.UpdatePanel()
        UpdatePanel1 = ctrl
        ctrl.ContentTemplate = New Global.System.Web.UI.CompiledTemplateBuilder(New Global.System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control9))
        ctrl.ID = "UpdatePanel1"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDischargeRequest() As Global.System.Web.UI.HtmlControls.HtmlForm
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlForm()
        DischargeRequest = ctrl
        ctrl.ID = "DischargeRequest"
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "        "))
        parser.AddParsedSubObject(__BuildControlhidSelectedDate())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "        "))
        parser.AddParsedSubObject(__BuildControlScriptManager1())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "            "))
        parser.AddParsedSubObject(__BuildControlUpdateProgess1())
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1795, 884, True))
        parser.AddParsedSubObject(__BuildControldivLbl_pId())
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2679, 285, True))
        parser.AddParsedSubObject(__BuildControldivLbl_PatientName())
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2964, 290, True))
        parser.AddParsedSubObject(__BuildControldivLbl_Surgery())
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3254, 393, True))
        parser.AddParsedSubObject(__BuildControldivLbl_Doctor())
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3647, 287, True))
        parser.AddParsedSubObject(__BuildControldivLbl_NS())
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3934, 290, True))
        parser.AddParsedSubObject(__BuildControldivLbl_SurgDate())
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4224, 391, True))
        parser.AddParsedSubObject(__BuildControldivLbl_IPNo())
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4615, 280, True))
        parser.AddParsedSubObject(__BuildControldivLbl_BookDate())
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4895, 1199, True))
        parser.AddParsedSubObject(__BuildControltxt_fileupload())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                    "))
        parser.AddParsedSubObject(__BuildControlbtn_upload())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "                " & vbCrLf & "                      "))
        parser.AddParsedSubObject(__BuildControlImgClaim())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                    <br />  "))
        parser.AddParsedSubObject(__BuildControllbltypeNames())
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6094, 296, True))
        parser.AddParsedSubObject(__BuildControltxt_attachement())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                    "))
        parser.AddParsedSubObject(__BuildControlbtn_uploadattachement())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "              " & vbCrLf & "                     "))
        parser.AddParsedSubObject(__BuildControlImageFile())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(" " & vbCrLf & "                                   <br />   "))
        parser.AddParsedSubObject(__BuildControllblFileNames2())
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6390, 592, True))
        parser.AddParsedSubObject(__BuildControlop_Status())
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6982, 287, True))
        parser.AddParsedSubObject(__BuildControlqryAskTo())
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7269, 590, True))
        parser.AddParsedSubObject(__BuildControltxt_queryreplied())
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7859, 288, True))
        parser.AddParsedSubObject(__BuildControltxt_queryasked())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width:12%;"">" & vbCrLf & "                                         "))
        parser.AddParsedSubObject(__BuildControlLabel1())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width:22%;"">" & vbCrLf & "                                      "))
        parser.AddParsedSubObject(__BuildControltxtRemarks())
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(8147, 592, True))
        parser.AddParsedSubObject(__BuildControldivDetails())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "            "))
        parser.AddParsedSubObject(__BuildControlUpdatePanel1())
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        <!--SummaryDiv""-->" & vbCrLf & "    "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As insurance_surgerydetailsviewtosend_aspx)
        __ctrl.EnableEventValidation = False
        InitializeCulture()
        Dim form As Global.System.Web.UI.HtmlControls.HtmlForm = __BuildControlDischargeRequest()
        Dim parser As Global.System.Web.UI.IParserAccessor = __ctrl
        parser.AddParsedSubObject(form)
        __ctrl.SetRenderMethodDelegate(New Global.System.Web.UI.RenderMethod(AddressOf __Render__control1))
    End Sub

    Private Sub __Render__control1(ByVal __w As Global.System.Web.UI.HtmlTextWriter, ByVal parameterContainer As Global.System.Web.UI.Control)
        Me.WriteUTF8ResourceString(__w, 8739, 3370, True)
        __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("SlNo")))
        Me.WriteUTF8ResourceString(__w, 12109, 971, True)
        __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("Pt_No")))
        __w.Write("' + '&IpNo=' + '")
        __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("IpNo")))
        __w.Write("' + '&DoCode=' + '")
        __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("DoCode")))
        __w.Write("' + '&AdmitDate=' + '")
        __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("AdmitDate")))
        Me.WriteUTF8ResourceString(__w, 13080, 20049, True)
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        __BuildControlTree(Me)
        AddWrappedFileDependencies(__fileDependencies)
        Request.ValidateInput()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return 1347666442
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As Global.System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
