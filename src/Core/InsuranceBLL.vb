Imports System.Web

Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>Surgery requests, their query log and the insurers and TPAs they go to.</summary>
    Public Class InsuranceBLL
        Private ReadOnly objDb As New ClassDbFunctions

        ''' <summary>The table a request type stands in: T for request type R, else S.</summary>
        Private Shared Function RequestTable(ByVal sReqType As String) As String
            Return IIf(sReqType = "R", "T", "S")
        End Function

        ''' <summary>The surgery requests of the type given; each other argument left empty or Nothing filters nothing.</summary>
        Public Function GetSurgeryRequests(ByVal sIpNo As String, ByVal sSlNo As String, ByVal sDoCode As String, ByVal sNscCode As String,
                                           ByVal sSrcCode As String, ByVal dtFrom As Object, ByVal dtTo As Object,
                                           ByVal sReqType As String, ByVal sPtNo As String) As DataTable
            Return objDb.GetDataTable(
                "SELECT r.slno, p.saldesc, p.patientname, s.src_desc, d.doc_name, n.nsc_desc, r.ip_no, " &
                "to_char(r.tbd_date, 'DD/MM/YYYY') AS tbd_date, to_char(r.bkd_date, 'DD/MM/YYYY') AS bkd_date, " &
                "i.name AS inc_desc, t.name AS tpa_name, r.do_code, r.sfilepath " &
                "FROM surgery_request r JOIN patient p ON p.pt_no = r.pt_no JOIN surgery s ON s.src_code = r.src_code " &
                "JOIN doctor d ON d.do_code = r.do_code JOIN nursing_station n ON n.nsc_code = r.nsc_code " &
                "LEFT JOIN insurance i ON i.ins_code = r.inc_code LEFT JOIN insurance t ON t.ins_code = r.tpa_code " &
                "WHERE r.req_table = @reqtable AND (COALESCE(@ipno, '') = '' OR r.ip_no = @ipno) " &
                "AND (COALESCE(@slno, '') = '' OR r.slno::text = @slno) AND (COALESCE(@docode, '') = '' OR r.do_code = @docode) " &
                "AND (COALESCE(@nsccode, '') = '' OR r.nsc_code = @nsccode) AND (COALESCE(@srccode, '') = '' OR r.src_code = @srccode) " &
                "AND (CAST(@fromdate AS date) IS NULL OR r.tbd_date >= CAST(@fromdate AS date)) " &
                "AND (CAST(@todate AS date) IS NULL OR r.tbd_date <= CAST(@todate AS date)) " &
                "AND (COALESCE(@ptno, '') = '' OR r.pt_no = @ptno) ORDER BY r.slno",
                ClassDbFunctions.Param("reqtable", RequestTable(sReqType)), ClassDbFunctions.Param("ipno", sIpNo),
                ClassDbFunctions.Param("slno", sSlNo), ClassDbFunctions.Param("docode", sDoCode),
                ClassDbFunctions.Param("nsccode", sNscCode), ClassDbFunctions.Param("srccode", sSrcCode),
                ClassDbFunctions.Param("fromdate", dtFrom), ClassDbFunctions.Param("todate", dtTo), ClassDbFunctions.Param("ptno", sPtNo))
        End Function

        ''' <summary>One row: the web address under which the uploaded documents are seen.</summary>
        Public Function Getweblink() As DataTable
            Return objDb.GetDataTable("SELECT web_image_path AS hoc_web_imagepath FROM hospital LIMIT 1")
        End Function

        ''' <summary>A request's query log, oldest first; sQueryType ("": all) keeps the rows of one query type.</summary>
        Public Function GetQueryData(ByVal sSlNo As String, ByVal sReqTable As String, ByVal sQueryType As String) As DataTable
            Return objDb.GetDataTable(
                "SELECT to_char(q.qdatetime, 'DD/MM/YYYY') AS qdate, q.type, q.query_type AS iqc_querytype, q.ask_to AS iqc_queryaskto, " &
                "u.usc_name, q.qdatetime, q.query, q.filepath FROM query_log q LEFT JOIN users u ON u.usc_code = q.user_code " &
                "WHERE q.slno::text = @slno AND q.req_table = @reqtable AND (COALESCE(@querytype, '') = '' OR q.query_type = @querytype) " &
                "ORDER BY q.qdatetime, q.id",
                ClassDbFunctions.Param("slno", sSlNo), ClassDbFunctions.Param("reqtable", sReqTable), ClassDbFunctions.Param("querytype", sQueryType))
        End Function

        ''' <summary>The insurers and TPAs of that name.</summary>
        Public Function GetInsurance(ByVal sName As String) As DataTable
            Return objDb.GetDataTable("SELECT type, name, add1, add2, phno, emailid, emailreq FROM insurance WHERE name = @name",
                                      ClassDbFunctions.Param("name", sName))
        End Function

        ''' <summary>Mode Send marks the request sent on that date, with the remarks, the user and the claim file (when one is given).
        ''' The other arguments belong to other modes. True when a request was updated.</summary>
        Public Function UpdateSurgeryRequestTable(ByVal sMode As String, ByVal sSlNo As String, ByVal dtDate As DateTime, ByVal sStatus As String,
                                                  ByVal sRemarks As String, ByVal sUserCode As String, ByVal sClaimFile As String,
                                                  ByVal sOtherFile As String, ByVal sIpNo As String, ByVal sReqType As String,
                                                  ByVal sApprovalNo As String, ByVal dtApproval As Object, ByVal sApprovalAmount As String) As Boolean
            If sMode <> "Send" Then
                Return False
            End If
            Return objDb.ExecuteNonQuery(
                "UPDATE surgery_request SET status = 'S', sent_date = @sentdate, remarks = @remarks, sent_by = @user, " &
                "sfilepath = COALESCE(NULLIF(@claimfile, ''), sfilepath) WHERE req_table = @reqtable AND slno::text = @slno",
                ClassDbFunctions.Param("sentdate", dtDate), ClassDbFunctions.Param("remarks", sRemarks), ClassDbFunctions.Param("user", sUserCode),
                ClassDbFunctions.Param("claimfile", sClaimFile), ClassDbFunctions.Param("reqtable", RequestTable(sReqType)),
                ClassDbFunctions.Param("slno", sSlNo)) > 0
        End Function

        ''' <summary>Adds an internal query (status I: ASK) or reply (status E: REP) by the signed-in user, with the other file as its file.</summary>
        Public Function SaveQueryLog(ByVal sSlNo As String, ByVal sReqTable As String, ByVal sStatus As String, ByVal sQuery As String,
                                     ByVal sDoCode As String, ByVal sPtNo As String, ByVal sAskTo As String, ByVal sClaimFile As String,
                                     ByVal sIpType As String, ByVal sIpNo As String, ByVal sModule As String, ByVal sOtherFile As String) As Boolean
            Return objDb.ExecuteNonQuery(
                "INSERT INTO query_log (req_table, slno, type, query_type, ask_to, query, filepath, user_code, do_code, pt_no, claim_file, ip_type, ip_no, module) " &
                "SELECT req_table, slno, @type, 'I', @askto, @query, NULLIF(@otherfile, ''), @user, @docode, @ptno, NULLIF(@claimfile, ''), @iptype, @ipno, @module " &
                "FROM surgery_request WHERE req_table = @reqtable AND slno::text = @slno",
                ClassDbFunctions.Param("type", IIf(sStatus = "I", "ASK", "REP")), ClassDbFunctions.Param("askto", sAskTo),
                ClassDbFunctions.Param("query", sQuery), ClassDbFunctions.Param("otherfile", sOtherFile),
                ClassDbFunctions.Param("user", HttpContext.Current.Session("UserCode")), ClassDbFunctions.Param("docode", sDoCode),
                ClassDbFunctions.Param("ptno", sPtNo), ClassDbFunctions.Param("claimfile", sClaimFile), ClassDbFunctions.Param("iptype", sIpType),
                ClassDbFunctions.Param("ipno", sIpNo), ClassDbFunctions.Param("module", sModule),
                ClassDbFunctions.Param("reqtable", sReqTable), ClassDbFunctions.Param("slno", sSlNo)) > 0
        End Function

        ''' <summary>Stores sPath as the request's attachment (mode A) or claim form (mode C); "" removes it. True when a request was updated.</summary>
        Public Function SaveFilePath(ByVal sSlNo As String, ByVal sReqTable As String, ByVal sIpType As String, ByVal sIpNo As String,
                                     ByVal sMode As String, ByVal sFlag As String, ByVal sPath As String) As Boolean
            Dim sColumn As String = IIf(sMode = "C", "sfilepath", "afilepath")
            Return objDb.ExecuteNonQuery(
                "UPDATE surgery_request SET " & sColumn & " = NULLIF(@path, '') WHERE req_table = @reqtable AND slno::text = @slno",
                ClassDbFunctions.Param("path", sPath), ClassDbFunctions.Param("reqtable", sReqTable), ClassDbFunctions.Param("slno", sSlNo)) > 0
        End Function
    End Class
End Namespace
