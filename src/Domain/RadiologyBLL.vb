Imports System.Web
Imports MySqlConnector

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' Radiology result entry: bill lines, bookings, saved results (scanresult) and their rows,
    ''' the masters the page's pickers list, attachments and the edit history. A bill line is
    ''' (BMC_SLNO, BMC_CNT, PD_CODE); list arguments may be comma lists, also quoted as a','b.
    ''' </summary>
    Public Class RadiologyBLL

        ''' <summary>t.BMC_SLNO IN (…) AND t.BMC_CNT IN (…) AND t.PD_CODE IN (…), one parameter per value.</summary>
        Private Shared Function LineFilter(ByVal t As String, ByVal prefix As String, ByVal bmcSlnos As String, ByVal bmcCnts As String, ByVal pdCodes As String, ByVal args As List(Of Object)) As String
            ' Each list becomes its own IN with parameters named @ plus prefix, a letter and an
            ' index (@s0, @s1, and with prefix "o" @os0), and prefix keeps the names apart when
            ' one query uses the filter twice. The three lists are matched independently, not as
            ' tuples: slnos "10,11", cnts "1,2" and pds "A" also match (11,1,A). An empty list
            ' gives IN (NULL), which is never true.
            Return t & ".BMC_SLNO IN (" & Db.InList(prefix & "s", bmcSlnos, args) & ") AND " &
                   t & ".BMC_CNT IN (" & Db.InList(prefix & "c", bmcCnts, args) & ") AND " &
                   t & ".PD_CODE IN (" & Db.InList(prefix & "p", pdCodes, args) & ")"
        End Function

        Private Shared Function SessionUser() As Object
            If HttpContext.Current Is Nothing OrElse HttpContext.Current.Session Is Nothing Then Return Nothing
            Return HttpContext.Current.Session("UserCode")
        End Function

        ''' <summary>
        ''' Only an exact "Y" stays "Y"; "y", "", Nothing and any other text give "N".
        ''' </summary>
        Private Shared Function YN(ByVal value As String) As String
            Return If(value = "Y", "Y", "N")
        End Function

        ''' <summary>
        ''' Nothing or "" becomes Nothing, which Db sends as DBNull, so the column gets NULL rather
        ''' than empty text.
        ''' </summary>
        Private Shared Function Blank(ByVal value As String) As Object
            Return If(String.IsNullOrEmpty(value), Nothing, value)
        End Function

        ''' <summary>
        ''' Active doctors the user has marked for the hospital whose name contains the filter text,
        ''' matched upper-cased; DEFADOCTOR comes back so the caller can pick a default.
        ''' </summary>
        Public Function GetMarkedRadiologists(ByVal userCode As String, ByVal hoCode As String, ByVal filter As String) As DataTable
            Return Db.Query("SELECT d.DOC_NAME, d.DO_CODE, m.DEFADOCTOR FROM usermarkeddoctor m JOIN doctor d ON d.DO_CODE = m.DO_CODE " &
                            "WHERE m.US_CODE = @us AND m.MH_CODE = @ho AND d.DOC_STATUS = 'Y' AND UPPER(d.DOC_NAME) LIKE @f ORDER BY d.DOC_NAME",
                            "@us", userCode, "@ho", hoCode, "@f", Db.Pattern(filter))
        End Function

        ''' <summary>
        ''' The user who entered a saved, not yet verified result of the bill line(s); rows of other
        ''' users than the signed-in one come first.
        ''' </summary>
        Public Function CheckResultBlockedOrNot(ByVal pdCodes As String, ByVal bmcSlnos As String, ByVal bmcCnts As String) As DataTable
            ' @me goes in first; LineFilter appends its own name/value pairs after it.
            Dim args As New List(Of Object) From {"@me", SessionUser()}
            ' The ORDER BY sorts on a comparison that is 0 for another user and 1 for the
            ' signed-in one, so other users' rows come first, then by scan number. SCAN_CHECKED <>
            ' 'Y' keeps both 'P' and 'N'; a NULL SCAN_CHECKED fails the test and is left out.
            Return Db.Query("SELECT COALESCE(sr.SCAN_ENTUSCODE, '') AS US_CODE, COALESCE(u.USC_NAME, sr.SCAN_ENTUSCODE, '') AS USC_NAME " &
                            "FROM scanresultline l JOIN scanresult sr ON sr.SCAN_NO = l.SCAN_NO LEFT JOIN users u ON u.US_CODE = sr.SCAN_ENTUSCODE " &
                            "WHERE " & LineFilter("l", "", bmcSlnos, bmcCnts, pdCodes, args) & " AND sr.SCAN_CHECKED <> 'Y' " &
                            "ORDER BY COALESCE(sr.SCAN_ENTUSCODE, '') = COALESCE(@me, ''), sr.SCAN_NO", args.ToArray())
        End Function

        ''' <summary>True when another user than the signed-in one holds a saved, unverified result of the line.</summary>
        Public Function CheckResultLock(ByVal pdCode As String, ByVal bmcSlno As String, ByVal bmcCnt As String) As Boolean
            Dim args As New List(Of Object) From {"@me", SessionUser()}
            ' COUNT(*) of unverified results held by anyone but @me; with lines (10,1,A) saved by
            ' user U1 and unverified, U2 gets True and U1 gets False.
            Return CLng(Db.Scalar("SELECT COUNT(*) FROM scanresultline l JOIN scanresult sr ON sr.SCAN_NO = l.SCAN_NO " &
                                  "WHERE " & LineFilter("l", "", bmcSlno, bmcCnt, pdCode, args) & " AND sr.SCAN_CHECKED <> 'Y' " &
                                  "AND COALESCE(sr.SCAN_ENTUSCODE, '') <> COALESCE(@me, '')", args.ToArray())) > 0
        End Function

        Public Function GetRadiologyParaMeterSettings(ByVal hoCode As String, ByVal outletCode As String) As RadiologyParameterDTO
            Dim settings As New RadiologyParameterDTO
            ' ORDER BY OU_CODE = @ou DESC puts the outlet's own row first; without one, LIMIT 1
            ' takes some other row of the hospital.
            Dim dt As DataTable = Db.Query("SELECT RPC_AUTOSAVEINTERVAL, RPC_HIDEIMPRESSION, RPC_RESULTVERIREQUIRED FROM radparameter " &
                                           "WHERE MH_CODE = @ho ORDER BY OU_CODE = @ou DESC LIMIT 1", "@ho", hoCode, "@ou", outletCode)
            ' No row leaves the defaults of RadiologyParameterDTO ("0", "N", "N").
            If dt.Rows.Count > 0 Then
                ' A NULL column gives "" here, replacing the default.
                settings.AutosaveResultInterval = dt.Rows(0)("RPC_AUTOSAVEINTERVAL").ToString()
                settings.HideRadiologyImpression = dt.Rows(0)("RPC_HIDEIMPRESSION").ToString()
                settings.ResultVeriRequired = dt.Rows(0)("RPC_RESULTVERIREQUIRED").ToString()
            End If
            Return settings
        End Function

        ''' <summary>The radiologists of the saved result of the line(s).</summary>
        Public Function GetScanResultDoctors(ByVal bmcSlno As String, ByVal bmcCnt As String, ByVal pdCode As String, ByVal filter As String) As DataTable
            Dim args As New List(Of Object)
            ' Distinct doctor codes across every scan that holds any matching line.
            Return Db.Query("SELECT DISTINCT rd.DO_CODE FROM scanresultline l JOIN scanresultdoctor rd ON rd.SCAN_NO = l.SCAN_NO " &
                            "WHERE " & LineFilter("l", "", bmcSlno, bmcCnt, pdCode, args), args.ToArray())
        End Function

        Public Function GetAssignStudy(ByVal bmcSlno As String, ByVal bmcCnt As String, ByVal pdCode As String, ByVal filter As String) As DataTable
            Dim args As New List(Of Object)
            ' The doctors assigned to study the line(s), by name, one row each through DISTINCT.
            Return Db.Query("SELECT DISTINCT d.DOC_NAME, d.DO_CODE FROM radassignstudy a JOIN doctor d ON d.DO_CODE = a.DO_CODE " &
                            "WHERE " & LineFilter("a", "", bmcSlno, bmcCnt, pdCode, args) & " ORDER BY d.DOC_NAME", args.ToArray())
        End Function

        ''' <summary>The other bill lines saved with the result of the given line(s).</summary>
        Public Function GetSavedLinkingDetails(ByVal bmcSlno As String, ByVal bmcCnt As String, ByVal pdCode As String) As DataTable
            Dim args As New List(Of Object)
            ' The self join finds every line sharing a SCAN_NO with a given one, and NOT (…) drops
            ' the given lines; prefixes l and o keep the two parameter sets apart. Example: scan 5
            ' holds (10,1,A) and (10,2,B); asking for 10/1/A returns (10,2,B).
            Return Db.Query("SELECT DISTINCT p.PDC_DESC AS pdc_desc, o.BMC_SLNO AS bmc_slno, o.BMC_CNT AS bmc_cnt, o.PD_CODE AS pd_code " &
                            "FROM scanresultline l JOIN scanresultline o ON o.SCAN_NO = l.SCAN_NO JOIN prodescription p ON p.PD_CODE = o.PD_CODE " &
                            "WHERE " & LineFilter("l", "l", bmcSlno, bmcCnt, pdCode, args) &
                            " AND NOT (" & LineFilter("o", "o", bmcSlno, bmcCnt, pdCode, args) & ") ORDER BY o.BMC_SLNO, o.BMC_CNT", args.ToArray())
        End Function

        ''' <summary>The patient's other radiology bill lines of that date.</summary>
        Public Function GetResultEntryDetailsForLinking(ByVal ptNo As String, ByVal outletCode As String, ByVal billDate As Date, ByVal bmcSlno As String, ByVal bmcCnt As String, ByVal pdCodes As String) As DataTable
            ' billDate.Date drops the time so it compares with DATE(bm.BMD_DATE); an empty or
            ' Nothing outlet switches the outlet test off.
            Dim args As New List(Of Object) From {"@pt", ptNo, "@ou", outletCode, "@d", billDate.Date}
            ' PCC_TYPE 'R' keeps radiology categories only; NOT (…) removes the line(s) being
            ' entered, leaving the other lines the page may link.
            Return Db.Query("SELECT p.PDC_DESC AS pdc_desc, bd.PD_CODE AS pd_code, bd.BMC_SLNO AS bmc_slno, bd.BMC_CNT AS bmc_cnt " &
                            "FROM billdetail bd JOIN billmaster bm ON bm.BMC_SLNO = bd.BMC_SLNO JOIN prodescription p ON p.PD_CODE = bd.PD_CODE " &
                            "JOIN progroup g ON g.PG_CODE = p.PG_CODE JOIN procategory c ON c.PC_CODE = g.PC_CODE " &
                            "WHERE c.PCC_TYPE = 'R' AND bm.PT_NO = @pt AND DATE(bm.BMD_DATE) = @d AND (COALESCE(@ou, '') = '' OR bm.OU_CODE = @ou) " &
                            "AND NOT (" & LineFilter("bd", "", bmcSlno, bmcCnt, pdCodes, args) & ") ORDER BY bd.BMC_SLNO, bd.BMC_CNT", args.ToArray())
        End Function

        Public Function GetRadiooutlet(ByVal hoCode As String) As String
            ' The lowest-coded radiology outlet of the hospital, or "" when it has none.
            Dim outlet As Object = Db.Scalar("SELECT OU_CODE FROM outlet WHERE MH_CODE = @ho AND OUC_TYPE = 'R' ORDER BY OU_CODE LIMIT 1", "@ho", hoCode)
            Return If(outlet Is Nothing OrElse IsDBNull(outlet), "", outlet.ToString())
        End Function

        ''' <summary>Equipment of the type, by name; only that of the procedure unless allData is "Y".</summary>
        Public Function GetMachines(ByVal type As Char, ByVal filter As String, ByVal pdCode As String, ByVal allData As String) As DataTable
            ' The Char is passed as one-character text; the filter becomes an upper-case %TEXT%
            ' pattern.
            Dim args As New List(Of Object) From {"@t", CStr(type), "@f", Db.Pattern(filter)}
            Dim sql As String = "SELECT e.EQ_NAME, e.EQ_CODE FROM equipment e WHERE e.EQC_TYPE = @t AND e.EQC_STATUS = 'Y' AND UPPER(e.EQ_NAME) LIKE @f"
            ' Any value but "Y", Nothing included, keeps only equipment linked to the
            ' procedure(s); an empty pdCode then lists nothing, as IN (NULL) matches no row.
            If allData <> "Y" Then
                sql &= " AND EXISTS (SELECT 1 FROM equipmentprocedure ep WHERE ep.EQ_CODE = e.EQ_CODE AND ep.PD_CODE IN (" & Db.InList("p", pdCode, args) & "))"
            End If
            Return Db.Query(sql & " ORDER BY e.EQ_NAME", args.ToArray())
        End Function

        ''' <summary>Contrast agents: the hospital's radiology procedures of a contrast group.</summary>
        Public Function GetContrastsMaster(ByVal hoCode As String, ByVal filter As String) As DataTable
            ' The join on vw_prodescription with MH_CODE = @ho keeps only procedures listed there
            ' for the hospital; lower-case aliases give the column names the caller reads.
            Return Db.Query("SELECT p.PDC_DESC AS pdc_desc, p.PD_CODE AS pd_Code FROM prodescription p " &
                            "JOIN progroup g ON g.PG_CODE = p.PG_CODE JOIN procategory c ON c.PC_CODE = g.PC_CODE " &
                            "JOIN vw_prodescription v ON v.pd_code = p.PD_CODE " &
                            "WHERE g.PGC_CONTRAST = 'Y' AND g.PGC_STATUS = 'Y' AND c.PCC_TYPE = 'R' AND p.PDC_STATUS = 'Y' AND v.MH_CODE = @ho " &
                            "AND UPPER(p.PDC_DESC) LIKE @f ORDER BY p.PDC_DESC", "@ho", hoCode, "@f", Db.Pattern(filter))
        End Function

        Public Function GetFilmDetailsMaster(ByVal filter As String) As DataTable
            ' Active films whose description contains the filter text.
            Return Db.Query("SELECT FLC_DESC AS flc_desc, FL_CODE AS fl_Code FROM film WHERE FLC_STATUS = 'Y' AND UPPER(FLC_DESC) LIKE @f ORDER BY FLC_DESC",
                            "@f", Db.Pattern(filter))
        End Function

        Public Function GetMedicinesForPatients(ByVal hoCode As String, ByVal doCode As String, ByVal ptNo As String, ByVal filter As String) As DataTable
            ' Active items of the hospital whose name contains the filter text, upper-cased on
            ' both sides.
            Return Db.Query("SELECT ITEMCODE, ITEMNAME FROM item WHERE MH_CODE = @ho AND ITC_STATUS = 'Y' AND UPPER(ITEMNAME) LIKE @f ORDER BY ITEMNAME",
                            "@ho", hoCode, "@f", Db.Pattern(filter))
        End Function

        Public Function GetDoctorsListByType(ByVal type As String, ByVal hoCode As String, ByVal filter As String) As DataTable
            ' Active doctors of the given type in the hospital, matched by name.
            Return Db.Query("SELECT DOC_NAME, DO_CODE FROM doctor WHERE DOC_TYPE = @t AND MH_CODE = @ho AND DOC_STATUS = 'Y' AND UPPER(DOC_NAME) LIKE @f ORDER BY DOC_NAME",
                            "@t", type, "@ho", hoCode, "@f", Db.Pattern(filter))
        End Function

        ''' <summary>The radiologist and equipment booked for the line(s).</summary>
        Public Function GetRadiologyBookingDetails(ByVal bmcSlno As String, ByVal bmcCnt As String, ByVal pdCode As String) As DataTable
            Dim args As New List(Of Object)
            ' LEFT JOINs and COALESCE turn a booking without doctor or equipment into empty
            ' strings rather than NULLs.
            Return Db.Query("SELECT COALESCE(d.DOC_NAME, '') AS DOC_NAME, COALESCE(b.DO_CODE, '') AS DO_CODE, COALESCE(e.EQ_NAME, '') AS EQ_NAME, " &
                            "COALESCE(b.EQ_CODE, '') AS eq_code FROM radbooking b LEFT JOIN doctor d ON d.DO_CODE = b.DO_CODE " &
                            "LEFT JOIN equipment e ON e.EQ_CODE = b.EQ_CODE WHERE " & LineFilter("b", "", bmcSlno, bmcCnt, pdCode, args) &
                            " ORDER BY b.BMC_SLNO, b.BMC_CNT", args.ToArray())
        End Function

        Public Function GetScanNo(ByVal bmcSlno As String, ByVal bmcCnt As String, ByVal pdCode As String) As DataTable
            Dim args As New List(Of Object)
            ' Newest scan number first, so row 0 is the latest result holding any matching line.
            Return Db.Query("SELECT l.SCAN_NO AS scan_no FROM scanresultline l WHERE " & LineFilter("l", "", bmcSlno, bmcCnt, pdCode, args) &
                            " ORDER BY l.SCAN_NO DESC", args.ToArray())
        End Function

        ''' <summary>The header of a bill line without a saved result: patient, bill and procedure.</summary>
        Public Function GetResultEntryDetailsFromBill(ByVal bmcSlno As String, ByVal pdCode As String) As DataTable
            Dim args As New List(Of Object)
            ' Only BMC_SLNO and PD_CODE are filtered, so every BMC_CNT of the bill line comes
            ' back, ordered by count.
            Dim slnos As String = Db.InList("s", bmcSlno, args)
            Dim pds As String = Db.InList("p", pdCode, args)
            Return Db.Query("SELECT bm.PT_NO, COALESCE(sa.SAC_ALIAS, '') AS sac_alias, pt.PTC_NAME, COALESCE(pt.SA_CODE, '') AS sa_code, p.PG_CODE, " &
                            "bm.BMD_DATE AS bmd_date, bm.BM_NO AS bm_no, COALESCE(rd.DOC_NAME, '') AS DOC_NAME, pt.PTN_YEARAGE, pt.PTN_MONTHAGE, " &
                            "pt.PTN_DAYAGE, pt.PTC_SEX AS SEX, bm.IP_NO, COALESCE(bm.DO_CODE, '') AS do_code, pt.PTC_SEX AS ptc_sex, " &
                            "bd.BDC_RADORDERNO, p.PDC_DESC AS pdc_desc, bm.BEDNO AS BedNo, bm.BMC_MLC, bd.BMC_SLNO, bd.BMC_CNT, bd.PD_CODE " &
                            "FROM billdetail bd JOIN billmaster bm ON bm.BMC_SLNO = bd.BMC_SLNO JOIN patient pt ON pt.PT_NO = bm.PT_NO " &
                            "JOIN prodescription p ON p.PD_CODE = bd.PD_CODE LEFT JOIN salutation sa ON sa.SA_CODE = pt.SA_CODE " &
                            "LEFT JOIN doctor rd ON rd.DO_CODE = bm.DO_CODE " &
                            "WHERE bd.BMC_SLNO IN (" & slnos & ") AND bd.PD_CODE IN (" & pds & ") ORDER BY bd.BMC_SLNO, bd.BMC_CNT", args.ToArray())
        End Function

        ''' <summary>A saved result with its header, radiologist, equipment, template and anaesthesia.</summary>
        Public Function GetRadiologyResult(ByVal scanNo As String) As DataTable
            ' Bill fields fall back to the copies kept in scanresult (SRC_BILLDATE, BM_NO) when
            ' the billmaster row is gone; BMC_MLC defaults to 'N'.
            Return Db.Query("SELECT sr.SCAN_NO, sr.SCAN_CHECKED, sr.SRC_PRILIMINARY, COALESCE(p.PG_CODE, '') AS PG_CODE, sr.PT_NO, " &
                            "sa.SAC_ALIAS AS sac_alias, COALESCE(sr.PTC_PTNAME, '') AS PTC_PTNAME, sr.SA_CODE AS sa_code, " &
                            "COALESCE(bm.BMD_DATE, sr.SRC_BILLDATE) AS bmd_date, COALESCE(bm.BM_NO, sr.BM_NO, '') AS bm_no, " &
                            "COALESCE(rd.DOC_NAME, '') AS DOC_NAME, sr.PTN_YEARAGE, sr.PTN_MONTHAGE, sr.PTN_DAYAGE, sr.SEX, sr.IP_NO, " &
                            "sr.SCAN_ENTUSCODE, sr.DO_CODE, sr.SRC_RADORDERNO, sr.SCAN_ENTDATE, sr.SRC_HTMLDATA, sr.SCANDATA, sr.IMPRESSION, " &
                            "sr.SRC_ONCALL AS BDC_ONCALL, sr.SCN_REPEATCOUNT, sr.SRC_REPEATREMARKS AS src_repeatremarks, " &
                            "COALESCE(bm.BMC_MLC, 'N') AS BMC_MLC, rad.DOC_NAME AS Radiologist, sr.SRC_RADDOCODE, eq.EQ_NAME AS Equipment, " &
                            "sr.SRC_EQCODE, ff.REPORTNAME, sr.FORMID AS formid, COALESCE(p.PDC_DESC, '') AS pdc_desc, " &
                            "an.DOC_NAME AS Anesthesiologist, sr.SRC_ANDOCODE, sr.AN_CODE, sr.SRC_ANAESTHESIA, sr.SRC_REMARKS, " &
                            "sr.BMC_SLNO, sr.BMC_CNT, sr.PD_CODE " &
                            "FROM scanresult sr LEFT JOIN billmaster bm ON bm.BMC_SLNO = sr.BMC_SLNO " &
                            "LEFT JOIN prodescription p ON p.PD_CODE = sr.PD_CODE LEFT JOIN salutation sa ON sa.SA_CODE = sr.SA_CODE " &
                            "LEFT JOIN doctor rd ON rd.DO_CODE = sr.DO_CODE LEFT JOIN doctor rad ON rad.DO_CODE = sr.SRC_RADDOCODE " &
                            "LEFT JOIN equipment eq ON eq.EQ_CODE = sr.SRC_EQCODE LEFT JOIN formatedform ff ON ff.FORMID = sr.FORMID " &
                            "LEFT JOIN doctor an ON an.DO_CODE = sr.SRC_ANDOCODE WHERE sr.SCAN_NO = @no", "@no", scanNo)
        End Function

        Public Function GetRadiologyContrastDetails(ByVal scanNo As String) As DataTable
            ' The constant Saved 1 and Removed 0 let the rows feed
            ' RadiologyResultContrastAgentDTO, where only a later Removed 1 with Saved 1 deletes
            ' them on save.
            Return Db.Query("SELECT COALESCE(p.PDC_DESC, '') AS pdc_desc, c.RCC_CONTRASTPDCODE AS rcc_contrastpdcode, c.RCC_REACTION, " &
                            "1 AS Saved, 0 AS Removed FROM radcontrast c LEFT JOIN prodescription p ON p.PD_CODE = c.RCC_CONTRASTPDCODE " &
                            "WHERE c.SCAN_NO = @no ORDER BY pdc_desc", "@no", scanNo)
        End Function

        Public Function GetRadiologyFilimDetails(ByVal bmcSlno As String, ByVal pdCode As String, ByVal bmcCnt As String) As DataTable
            Dim args As New List(Of Object)
            ' Film rows are keyed by the bill line, not by scan; note the argument order slno,
            ' pdCode, cnt.
            Return Db.Query("SELECT COALESCE(f.FLC_DESC, '') AS FLC_DESC, r.FL_CODE, r.FLN_USED, r.FLN_WASTED, 1 AS Saved, 0 AS Removed " &
                            "FROM radfilm r LEFT JOIN film f ON f.FL_CODE = r.FL_CODE WHERE " & LineFilter("r", "", bmcSlno, bmcCnt, pdCode, args) &
                            " ORDER BY FLC_DESC", args.ToArray())
        End Function

        Public Function GetRadiologyMedicineDetails(ByVal bmcSlno As String) As DataTable
            Dim args As New List(Of Object)
            ' Medicines are keyed by bill number only, so all counts and procedures of a bill
            ' share them; RMN_SLNO is the Slno used to update or delete.
            Return Db.Query("SELECT COALESCE(i.ITEMNAME, '') AS ItemName, m.ITEMCODE AS ItemCode, COALESCE(m.RMN_REMARKS, '') AS ItemRemarks, " &
                            "m.RMN_MEDGIVEN AS ITChecked, 1 AS Saved, 0 AS Removed, m.RMN_SLNO FROM radmedicine m " &
                            "LEFT JOIN item i ON i.ITEMCODE = m.ITEMCODE WHERE m.BMC_SLNO IN (" & Db.InList("s", bmcSlno, args) & ") ORDER BY m.RMN_SLNO",
                            args.ToArray())
        End Function

        ''' <summary>
        ''' Stores the result in one transaction: a new scan number when none is saved for the main
        ''' line (the first of the lists), else an update; its contrast, film and medicine rows, the
        ''' attachments, the radiologists, the linked lines and one version for the edit history.
        ''' </summary>
        Public Function SaveResultEntry(ByVal dto As RadiologyResultMainDTO, ByVal assignedDoCodes As String, ByVal pdCodes As String, ByVal bmcSlnos As String, ByVal bmcCnts As String) As RadiologyResultMainDTO
            ' Items strips quotes and blank entries, so "'10','11'" and "10,11" give the same
            ' list.
            Dim pds As List(Of String) = Db.Items(pdCodes)
            Dim slnos As List(Of String) = Db.Items(bmcSlnos)
            Dim cnts As List(Of String) = Db.Items(bmcCnts)
            ' The i-th entries of the three lists form line i; extra entries of longer lists are
            ' ignored, e.g. 3 codes with 2 numbers and 2 counts make 2 lines.
            Dim lines As Integer = Math.Min(pds.Count, Math.Min(slnos.Count, cnts.Count))
            ' Thrown before any connection is opened, so nothing is written.
            If lines = 0 Then Throw New ArgumentException("No bill line given for the result.")
            ' The main line keys the scanresult header, the film rows, new medicines and
            ' attachments.
            Dim slno As String = slnos(0), cnt As String = cnts(0), pd As String = pds(0)
            ' Any value besides "Y" and "P" is stored as "N".
            Dim checked As String = If(dto.RadResultChecked = "Y" OrElse dto.RadResultChecked = "P", dto.RadResultChecked, "N")

            ' Disposing the transaction without Commit rolls it back, so an exception in any step
            ' leaves no partial save.
            Using cn As MySqlConnection = Db.Open(), tx As MySqlTransaction = cn.BeginTransaction()
                Dim scanNo As Long = dto.ScanNo
                ' A ScanNo not found in scanresult is reset to 0 so the lookup below or an insert
                ' takes over.
                If scanNo > 0 AndAlso CLng(Db.Scalar(tx, "SELECT COUNT(*) FROM scanresult WHERE SCAN_NO = @no", "@no", scanNo)) = 0 Then scanNo = 0
                If scanNo = 0 Then
                    ' Reusing the main line's existing scan keeps one result per line instead of a
                    ' second header.
                    Dim found As Object = Db.Scalar(tx, "SELECT SCAN_NO FROM scanresultline WHERE BMC_SLNO = @s AND BMC_CNT = @c AND PD_CODE = @p",
                                                    "@s", slno, "@c", cnt, "@p", pd)
                    If found IsNot Nothing AndAlso Not IsDBNull(found) Then scanNo = CLng(found)
                End If

                ' Each key is both the column and the parameter name; INSERT and UPDATE build
                ' their lists from these same keys, so columns and values line up.
                Dim fields As New Dictionary(Of String, Object) From {
                    {"BMC_SLNO", slno}, {"BMC_CNT", cnt}, {"PD_CODE", pd}, {"PT_NO", dto.PtNo}, {"SA_CODE", Blank(dto.SaCode)},
                    {"PTC_PTNAME", dto.Ptcname}, {"SEX", dto.Sex}, {"PTN_YEARAGE", dto.YearAge}, {"PTN_MONTHAGE", dto.monthAge},
                    {"PTN_DAYAGE", dto.DayAge}, {"IP_NO", Blank(dto.IPNo)}, {"DO_CODE", Blank(dto.RefDocCode)}, {"SRC_BILLDATE", dto.BillDate},
                    {"BM_NO", dto.BmcNo}, {"MH_CODE", dto.Mh_Code}, {"SRC_OUCODE", dto.RadOuCode}, {"SRC_RADORDERNO", Blank(dto.RadOrderNo)},
                    {"SRC_RADDOCODE", Blank(dto.RadDoCode)}, {"SRC_EQCODE", Blank(dto.EqCode)}, {"FORMID", If(dto.FormId > 0, CObj(dto.FormId), Nothing)},
                    {"SRC_ONCALL", YN(dto.OnCall)}, {"SCAN_CHECKED", checked}, {"SRC_RESULTENTERED", YN(dto.RadResultEntered)},
                    {"SRC_MODIFIED", YN(dto.src_modified)}, {"SRC_PRILIMINARY", YN(dto.SRC_PRILIMINARY)},
                    {"SRC_PRILIMINARYUSER", Blank(dto.SRC_PRILIMINARYUSER)}, {"SRC_HTMLDATA", "Y"}, {"SCANDATA", dto.ScanReportData},
                    {"IMPRESSION", dto.ScanImpression}, {"SCN_REPEATCOUNT", dto.TestRepeatCount}, {"SRC_REPEATREMARKS", Blank(dto.TestRepeatRemark)},
                    {"AN_CODE", Blank(dto.AnaesCode)}, {"SRC_ANAESTHESIA", YN(dto.IsAnaesRequired)}, {"SRC_REMARKS", Blank(dto.AnaesRemarks)},
                    {"SRC_ANDOCODE", Blank(dto.AnaesDoctor)}, {"SCAN_ENTUSCODE", dto.UsCode}, {"SCAN_PREVUSCODE", Blank(dto.PrevUser)}}
                ' Name/value pairs in the form Db's ParamArray expects.
                Dim args As New List(Of Object)
                For Each field As KeyValuePair(Of String, Object) In fields
                    args.Add("@" & field.Key)
                    args.Add(field.Value)
                Next
                If scanNo = 0 Then
                    ' SCAN_ENTDATE is set only on insert; Db.Insert returns the AUTO_INCREMENT
                    ' SCAN_NO.
                    scanNo = Db.Insert(tx, "INSERT INTO scanresult (" & String.Join(", ", fields.Keys) & ", SCAN_ENTDATE) VALUES (@" &
                                           String.Join(", @", fields.Keys) & ", NOW())", args.ToArray())
                Else
                    ' @no is added after the field pairs and used only by the WHERE.
                    args.Add("@no")
                    args.Add(scanNo)
                    ' The update rewrites every field, SCAN_ENTUSCODE included, and stamps
                    ' SCAN_MODDATE; SCAN_ENTDATE stays as first saved.
                    Db.Execute(tx, "UPDATE scanresult SET " & String.Join(", ", fields.Keys.Select(Function(k) k & " = @" & k)) &
                                   ", SCAN_MODDATE = NOW() WHERE SCAN_NO = @no", args.ToArray())
                End If

                ' All links of the scan are cleared first, so lines left out of the lists no
                ' longer belong to it.
                Db.Execute(tx, "DELETE FROM scanresultline WHERE SCAN_NO = @no", "@no", scanNo)
                For i As Integer = 0 To lines - 1
                    ' REPLACE overwrites any existing row that clashes on a unique key instead of
                    ' failing the save.
                    Db.Execute(tx, "REPLACE INTO scanresultline (BMC_SLNO, BMC_CNT, PD_CODE, SCAN_NO) VALUES (@s, @c, @p, @no)",
                               "@s", slnos(i), "@c", cnts(i), "@p", pds(i), "@no", scanNo)
                Next

                ' Deletes run in a pass of their own before the upserts, so a code both removed
                ' and re-added in one list ends up stored.
                For Each c As RadiologyResultContrastAgentDTO In dto.ListContrastDTO
                    ' Val of "1" is 1, and Val of Nothing or "" is 0, so only rows marked both
                    ' removed and saved are deleted.
                    If Val(c.Removed) = 1 AndAlso Val(c.Saved) = 1 Then
                        Db.Execute(tx, "DELETE FROM radcontrast WHERE SCAN_NO = @no AND RCC_CONTRASTPDCODE = @pd", "@no", scanNo, "@pd", c.PdCode)
                    End If
                Next
                For Each c As RadiologyResultContrastAgentDTO In dto.ListContrastDTO
                    ' Blank codes are skipped; ON DUPLICATE KEY rewrites the reaction of a stored
                    ' agent.
                    If Val(c.Removed) <> 1 AndAlso Not String.IsNullOrEmpty(c.PdCode) Then
                        Db.Execute(tx, "INSERT INTO radcontrast (SCAN_NO, RCC_CONTRASTPDCODE, RCC_REACTION) VALUES (@no, @pd, @r) " &
                                       "ON DUPLICATE KEY UPDATE RCC_REACTION = @r", "@no", scanNo, "@pd", c.PdCode, "@r", YN(c.Reaction))
                    End If
                Next

                For Each f As RadiologyResultFilimDetailsDTO In dto.ListFilimDTO
                    ' Same two passes as the contrast rows, keyed by the main line and film code.
                    If Val(f.Removed) = 1 AndAlso Val(f.Saved) = 1 Then
                        Db.Execute(tx, "DELETE FROM radfilm WHERE BMC_SLNO = @s AND BMC_CNT = @c AND PD_CODE = @p AND FL_CODE = @fl",
                                   "@s", slno, "@c", cnt, "@p", pd, "@fl", f.FlCode)
                    End If
                Next
                For Each f As RadiologyResultFilimDetailsDTO In dto.ListFilimDTO
                    If Val(f.Removed) <> 1 AndAlso Not String.IsNullOrEmpty(f.FlCode) Then
                        ' An existing film row is updated and moved to this scan through SCAN_NO =
                        ' @no.
                        Db.Execute(tx, "INSERT INTO radfilm (BMC_SLNO, BMC_CNT, PD_CODE, FL_CODE, FLN_USED, FLN_WASTED, SCAN_NO) " &
                                       "VALUES (@s, @c, @p, @fl, @u, @w, @no) ON DUPLICATE KEY UPDATE FLN_USED = @u, FLN_WASTED = @w, SCAN_NO = @no",
                                   "@s", slno, "@c", cnt, "@p", pd, "@fl", f.FlCode, "@u", f.FilmUsed, "@w", f.FilmWasted, "@no", scanNo)
                    End If
                Next

                For Each m As RadiologyMedicationDTO In dto.ListMedDTO
                    ' A removed row that was never saved needs no work; a removed saved row is
                    ' deleted by its RMN_SLNO.
                    If m.Removed Then
                        If m.Saved Then Db.Execute(tx, "DELETE FROM radmedicine WHERE RMN_SLNO = @id", "@id", m.Slno)
                    ElseIf m.Saved Then
                        ' A saved row is updated in place; a UserCode of Nothing falls back to the
                        ' result's UsCode.
                        Db.Execute(tx, "UPDATE radmedicine SET ITEMCODE = @item, RMN_REMARKS = @r, RMN_MEDGIVEN = @g, US_CODE = @us WHERE RMN_SLNO = @id",
                                   "@item", m.ItemCode, "@r", m.Remarks, "@g", YN(m.IsMedgiven), "@us", If(m.UserCode, dto.UsCode), "@id", m.Slno)
                    ElseIf Not String.IsNullOrEmpty(m.ItemCode) Then
                        ' New rows need an item code and attach to the main bill number; the
                        ' hospital falls back to the result's Mh_Code.
                        Db.Execute(tx, "INSERT INTO radmedicine (BMC_SLNO, ITEMCODE, RMN_REMARKS, RMN_MEDGIVEN, US_CODE, MH_CODE, RMN_DATE) " &
                                       "VALUES (@s, @item, @r, @g, @us, @ho, NOW())",
                                   "@s", slno, "@item", m.ItemCode, "@r", m.Remarks, "@g", YN(m.IsMedgiven), "@us", If(m.UserCode, dto.UsCode),
                                   "@ho", If(m.MultiHospitalCode, dto.Mh_Code))
                    End If
                Next

                For Each a As RadiologyAttachmentDTO In dto.ListAttachDTO
                    If Not String.IsNullOrEmpty(a.FileName) Then
                        ' INSERT IGNORE skips a row that clashes on a unique key instead of
                        ' failing the save; Ptno falls back to the result's patient.
                        Db.Execute(tx, "INSERT IGNORE INTO radattachment (PT_NO, BMC_SLNO, PD_CODE, RAC_MODULE, RAC_FILENAME, RAC_DATE) " &
                                       "VALUES (@pt, @s, @p, 'RD', @f, NOW())", "@pt", If(a.Ptno, dto.PtNo), "@s", slno, "@p", pd, "@f", a.FileName)
                    End If
                Next

                ' Doctors are replaced as a set; Distinct drops repeats, so "D1,D2,D1" stores D1
                ' and D2.
                Db.Execute(tx, "DELETE FROM scanresultdoctor WHERE SCAN_NO = @no", "@no", scanNo)
                For Each doCode As String In Db.Items(assignedDoCodes).Distinct()
                    Db.Execute(tx, "INSERT INTO scanresultdoctor (SCAN_NO, DO_CODE) VALUES (@no, @do)", "@no", scanNo, "@do", doCode)
                Next

                ' Status is chosen in order: checked "Y" is Verified, "P" Provisional, else the
                ' preliminary flag "Y" gives Preliminary, else Not Verified.
                Dim status As String = If(checked = "Y", "Verified", If(checked = "P", "Provisional", If(YN(dto.SRC_PRILIMINARY) = "Y", "Preliminary", "Not Verified")))
                ' Every save adds one history row with the report text and impression as saved.
                Db.Execute(tx, "INSERT INTO scanresultversion (SCAN_NO, SRD_LOGDATE, US_CODE, SRV_STATUS, SCANDATA, IMPRESSION) " &
                               "VALUES (@no, NOW(), @us, @st, @data, @imp)",
                           "@no", scanNo, "@us", dto.UsCode, "@st", status, "@data", dto.ScanReportData, "@imp", dto.ScanImpression)

                tx.Commit()
                ' ScanNo is written back only after the commit; on an exception dto keeps its old
                ' value.
                dto.ScanNo = scanNo
            End Using
            Return dto
        End Function

        ''' <summary>
        ''' The saved versions of the line's result (logDate = Date.MinValue), or the version saved at
        ''' that moment (to the second).
        ''' </summary>
        Public Function GetEditedVersion(ByVal pdCode As String, ByVal bmcSlno As String, ByVal bmcCnt As String, ByVal ptNo As String, ByVal logDate As Date) As DataTable
            ' An empty or Nothing patient number switches the patient test off.
            Dim args As New List(Of Object) From {"@pt", ptNo}
            Dim sql As String = "SELECT l.PD_CODE AS pd_code, l.BMC_SLNO AS bmc_slno, sr.PT_NO, v.SCAN_NO AS scan_no, l.BMC_CNT AS bmc_cnt, v.SRD_LOGDATE, " &
                                "COALESCE(u.USC_NAME, v.US_CODE, '') AS usc_name, v.SRV_STATUS AS status, v.SCANDATA AS scandata " &
                                "FROM scanresultline l JOIN scanresult sr ON sr.SCAN_NO = l.SCAN_NO JOIN scanresultversion v ON v.SCAN_NO = l.SCAN_NO " &
                                "LEFT JOIN users u ON u.US_CODE = v.US_CODE WHERE " & LineFilter("l", "", bmcSlno, bmcCnt, pdCode, args) &
                                " AND (COALESCE(@pt, '') = '' OR sr.PT_NO = @pt)"
            ' Date.MinValue lists every version, oldest first.
            If logDate = Date.MinValue Then
                sql &= " ORDER BY v.SRD_LOGDATE, v.SRV_SLNO"
            Else
                ' Several versions in the same second come back newest first by SRV_SLNO.
                sql &= " AND v.SRD_LOGDATE = @d ORDER BY v.SRV_SLNO DESC"
                args.Add("@d")
                ' Milliseconds are cut so the value matches a time stored to the second:
                ' 10:15:30.750 becomes 10:15:30.
                args.Add(New Date(logDate.Year, logDate.Month, logDate.Day, logDate.Hour, logDate.Minute, logDate.Second))
            End If
            Return Db.Query(sql, args.ToArray())
        End Function

        ''' <summary>Saved results of the hospital and outlet; whcls is the caller's SQL, appended as given.</summary>
        Public Function GetResultStatus(ByVal outletCode As String, ByVal hoCode As String, ByVal whcls As String, ByVal n As Integer) As DataTable
            ' whcls comes right after the outlet test, so it must be empty or start with AND;
            ' newest entries come first.
            Return Db.Query("SELECT prodescription.PDC_DESC AS pdc_desc, scanresult.SCAN_ENTDATE AS scan_entdate, scanresult.PD_CODE AS pd_code, " &
                            "billmaster.BM_NO AS bm_no, scanresult.BMC_SLNO AS bmc_slno, scanresult.PT_NO AS PT_NO, " &
                            "scanresult.SRC_RADORDERNO AS bdc_radorderno, scanresult.SCAN_NO AS scan_no, scanresult.BMC_CNT AS bmc_cnt " &
                            "FROM scanresult JOIN prodescription ON prodescription.PD_CODE = scanresult.PD_CODE " &
                            "LEFT JOIN billmaster ON billmaster.BMC_SLNO = scanresult.BMC_SLNO " &
                            "WHERE scanresult.MH_CODE = @ho AND (COALESCE(@ou, '') = '' OR scanresult.SRC_OUCODE = @ou) " & whcls &
                            " ORDER BY scanresult.SCAN_ENTDATE DESC", "@ho", hoCode, "@ou", outletCode)
        End Function

        Public Function GetUploadedData(ByVal ptNo As String, ByVal pdCode As String, ByVal moduleCode As String, ByVal filter As String) As DataTable
            Dim args As New List(Of Object) From {"@pt", ptNo, "@m", moduleCode}
            ' File names for the patient and module across the given procedures, in RAC_SLNO
            ' order; an empty pdCode gives none.
            Return Db.Query("SELECT RAC_FILENAME FROM radattachment WHERE PT_NO = @pt AND RAC_MODULE = @m AND PD_CODE IN (" &
                            Db.InList("p", pdCode, args) & ") ORDER BY RAC_SLNO", args.ToArray())
        End Function

        ''' <summary>Records an attached file; False when it is already recorded.</summary>
        Public Function InsertAttachment(ByVal dto As RadiologyAttachmentDTO, ByVal moduleCode As String) As Boolean
            ' INSERT IGNORE affects 0 rows when the row clashes on a unique key, which comes back
            ' as False.
            Return Db.Execute("INSERT IGNORE INTO radattachment (PT_NO, BMC_SLNO, PD_CODE, RAC_MODULE, RAC_FILENAME, RAC_DATE) " &
                              "VALUES (@pt, @s, @p, @m, @f, NOW())",
                              "@pt", dto.Ptno, "@s", dto.BmcSlno, "@p", dto.PdCode, "@m", moduleCode, "@f", dto.FileName) > 0
        End Function

        Public Function DeleteImage(ByVal ptNo As String, ByVal bmcSlno As String, ByVal pdCode As String, ByVal imageName As String) As Integer
            ' Matches on patient and file name only, and returns how many rows were removed.
            Return Db.Execute("DELETE FROM radattachment WHERE PT_NO = @pt AND RAC_FILENAME = @f", "@pt", ptNo, "@f", imageName)
        End Function

    End Class

End Namespace
