' Fills the radiology result entry page for one billed procedure, identified by bill serial
' number, bill count and procedure code. LoadRadiologyResult first takes the radiologist and
' equipment from the booking, then looks up a scan number. With no scan number it treats the
' procedure as a new entry and fills the header from the bill; with one, it reloads the saved
' result with its flags, report body, impression and anaesthesia details. After either path it
' binds the film and medicine repeaters and calls LoadAttachments. Hidden fields receive the keys,
' codes and ages next to the visible text, and ConvertRtfToText turns report text stored as RTF
' into HTML.
Imports System.Math
Imports System.IO
Imports System.Data.OleDb
Imports Cylaza.Mediware.CAS.Core
Imports System.Net.WebRequestMethods
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Web.Script.Services
Imports System.Web.Script.Serialization
Imports System.Configuration
Imports System.Drawing.Color
Imports System.Text.Encoding
Imports Cylaza.Mediware.CAS.Domain
Imports SautinSoft


Partial Class Radiology_ResultEntryForm

    Inherits System.Web.UI.Page



    ''' <summary>
    ''' The scanNo argument is only a starting value, because a row from GetScanNo replaces it. The
    ''' resulting scan number, empty or not, decides which of the two loading paths runs. The whole
    ''' body sits in one Try, so any failure logs the error and shows a generic warning, and fields
    ''' filled before the failure keep their values.
    ''' </summary>
    Private Sub LoadRadiologyResult(ByVal BmcSlno As String, ByVal bmccnt As String, ByVal pdcode As String, ByVal scanNo As String, ByVal ptno As String)
        Try
            Dim StrBmcCnt, StrBmcSlno As String
            Dim dtDetails As DataTable
            Dim StrPDCcode, strScanNo, interage, strPtName As String
            StrBmcSlno = BmcSlno.Trim
            StrBmcCnt = bmccnt.Trim
            StrPDCcode = pdcode.Trim
            strScanNo = Trim(scanNo)
            strPtName = ""
            interage = ""
            ' The trimmed keys go into hidden fields before any query runs, so they stay on the
            ' page even if a later lookup throws.
            HidBmcSlno.Value = StrBmcSlno
            HidBmcCnt.Value = StrBmcCnt
            HidPD_CODE.Value = StrPDCcode
            ' These radiologist and equipment values are only defaults from the booking. When a
            ' saved result exists, they are overwritten later with the values stored in that
            ' result.
            dtDetails = _RadiologyBll.GetRadiologyBookingDetails(StrBmcSlno, StrBmcCnt, StrPDCcode)

            If dtDetails.Rows.Count > 0 Then

                txtRadiolgist.Value = dtDetails.Rows(0)("DOC_NAME")
                hidRadiologist.Value = dtDetails.Rows(0)("DO_CODE")
                txtMachineName.Value = dtDetails.Rows(0)("EQ_NAME")
                hidMachineCode.Value = dtDetails.Rows(0)("eq_code")
            End If
            ' Clear empties only the rows of the previous table; the variable is then pointed at
            ' the new table that the next call returns.
            dtDetails.Clear()
            dtDetails = _RadiologyBll.GetScanNo(StrBmcSlno, StrBmcCnt, StrPDCcode)
            If dtDetails.Rows.Count > 0 Then

                ' A stored scan number takes priority over the value passed in.
                strScanNo = dtDetails.Rows(0)("scan_no")

            End If

            ' An empty scan number means no result has been saved yet, so the header comes from
            ' the bill. For example, a blank scanNo with no row from GetScanNo lands here.
            If strScanNo.Trim.Length <= 0 Then
                dtDetails.Clear()
                dtDetails = _RadiologyBll.GetResultEntryDetailsFromBill(StrBmcSlno, StrPDCcode)

                If dtDetails.Rows.Count > 0 Then

                    If Not IsDBNull(dtDetails.Rows(0)("PT_NO")) Then
                        DivPtNo.InnerText = dtDetails.Rows(0)("PT_NO")
                    Else
                        DivPtNo.InnerText = ""
                    End If
                    ' Joining the alias with ". " can double the dot. For example, "Mr." and "TEST
                    ' PATIENT" give "Mr.. TEST PATIENT"; the replace turns this into "Mr. TEST
                    ' PATIENT", and proper case gives "Mr. Test Patient".
                    strPtName = dtDetails.Rows(0)("sac_alias") & ". " & dtDetails.Rows(0)("PTC_NAME")
                    DivPtName.InnerText = StrConv(strPtName.Replace("..", "."), vbProperCase)
                    hidPtcName.Value = dtDetails.Rows(0)("PTC_NAME")
                    hidSalutation.Value = dtDetails.Rows(0)("sa_code")
                    hidpgCode.Value = dtDetails.Rows(0)("PG_CODE")

                    ' Both dates use the invariant culture so server locale cannot change them.
                    ' The hidden copy keeps the time on a 12-hour clock with an AM/PM marker.
                    DivBillDate.InnerText = CDate(dtDetails.Rows(0)("bmd_date")).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)

                    HidBillDate.Value = CDate(dtDetails.Rows(0)("bmd_date")).ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture)
                    DivBillNo.InnerText = dtDetails.Rows(0)("bm_no")
                    DivDoctor.InnerText = "Dr. " & dtDetails.Rows(0)("DOC_NAME")

                    ' The age text is built from year, month and day parts, and a part is skipped
                    ' when it is null or zero. For example, 2 years, 3 months and 0 days give "2Y
                    ' 3M ".
                    If Not IsDBNull(dtDetails.Rows(0)("PTN_YEARAGE")) Then
                        If dtDetails.Rows(0)("PTN_YEARAGE") > 0 Then

                            interage = interage & dtDetails.Rows(0)("PTN_YEARAGE").ToString & "Y "
                            hidYearAge.Value = Val(dtDetails.Rows(0)("PTN_YEARAGE"))

                        End If
                    End If
                    If Not IsDBNull(dtDetails.Rows(0)("PTN_MONTHAGE")) Then
                        If dtDetails.Rows(0)("PTN_MONTHAGE") > 0 Then
                            interage = interage & dtDetails.Rows(0)("PTN_MONTHAGE").ToString & "M "

                            hidMothAge.Value = Val(dtDetails.Rows(0)("PTN_MONTHAGE"))
                        End If
                    End If
                    If Not IsDBNull(dtDetails.Rows(0)("PTN_DAYAGE")) Then
                        If dtDetails.Rows(0)("PTN_DAYAGE") > 0 Then
                            interage = interage & dtDetails.Rows(0)("PTN_DAYAGE").ToString & "D "
                            hidDayAge.Value = Val(dtDetails.Rows(0)("PTN_DAYAGE"))
                        End If
                    End If

                    Dim pt_sex As String = ""
                    If Not IsDBNull(dtDetails.Rows(0)("SEX")) Then
                        pt_sex = dtDetails.Rows(0)("SEX")
                        hidSex.Value = dtDetails.Rows(0)("SEX")
                    End If

                    ' With SEX "M" and the ages above, this shows "M/2Y 3M "; a null SEX leaves
                    ' just "/2Y 3M ".
                    DivGenderAge.InnerText = pt_sex & "/" & interage

                    ' Unlike the checks above, these assignments also store zero values, so a zero
                    ' month age still reaches hidMothAge.
                    If Not IsDBNull(dtDetails.Rows(0)("PTN_DAYAGE")) Then
                        hidDayAge.Value = Val(dtDetails.Rows(0)("PTN_DAYAGE"))
                    End If
                    If Not IsDBNull(dtDetails.Rows(0)("PTN_MONTHAGE")) Then
                        hidMothAge.Value = Val(dtDetails.Rows(0)("PTN_MONTHAGE"))
                    End If
                    If Not IsDBNull(dtDetails.Rows(0)("PTN_YEARAGE")) Then
                        hidYearAge.Value = Val(dtDetails.Rows(0)("PTN_YEARAGE"))
                    End If

                    If IsDBNull(dtDetails.Rows(0)("IP_NO")) Then
                        hidIpno.Value = ""
                    Else
                        hidIpno.Value = dtDetails.Rows(0)("IP_NO")
                    End If

                    RefDoctor.Value = dtDetails.Rows(0)("do_code")
                    ' On this path hidSex ends up holding ptc_sex, which replaces the SEX value
                    ' set a few lines earlier.
                    hidSex.Value = dtDetails.Rows(0)("ptc_sex")

                    If IsDBNull(dtDetails.Rows(0)("BDC_RADORDERNO")) Then
                        DivOrder.InnerText = ""
                        hidOrderNo.Value = ""
                    Else
                        DivOrder.InnerText = dtDetails.Rows(0)("BDC_RADORDERNO")
                        hidOrderNo.Value = dtDetails.Rows(0)("BDC_RADORDERNO")
                    End If

                    DivReportDate.InnerText = DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                    ' An optional ProDesc request value is appended in parentheses. For example,
                    ' "CT HEAD" with ProDesc "PLAIN" shows "CT HEAD  (PLAIN)", and a blank or
                    ' missing ProDesc shows the plain description.
                    If Not IsNothing(Request("ProDesc")) AndAlso ((Not IsDBNull(Request("ProDesc"))) AndAlso Request("ProDesc").ToString.Trim.Length > 0) Then
                        lblProcedure.InnerText = dtDetails.Rows(0)("pdc_desc") & "  (" & Request("ProDesc") & ")"
                    Else
                        lblProcedure.InnerText = dtDetails.Rows(0)("pdc_desc")
                    End If

                    If IsDBNull(dtDetails.Rows(0)("BedNo")) Then
                        divRoomNo.InnerText = ""
                    Else
                        divRoomNo.InnerText = dtDetails.Rows(0)("BedNo")
                    End If
                    If IsDBNull(dtDetails.Rows(0)("ip_no")) Then
                        DivIPNo.InnerText = ""
                    Else
                        DivIPNo.InnerText = dtDetails.Rows(0)("ip_no")
                    End If
                    ' Removing the inline display style is needed as well as setting Visible,
                    ' otherwise the marker could render but stay hidden by its style.
                    If dtDetails.Rows(0)("BMC_MLC") = "Y" Then
                        SpnMlcIndication.Style.Remove("display")
                        SpnMlcIndication.Visible = True
                    Else
                        SpnMlcIndication.Visible = False
                    End If
                    dtDetails.Clear()
                        dtDetails = _RadiologyBll.GetRadiologyContrastDetails(strScanNo.Trim)
                        rptContrastDetails.DataSource = dtDetails
                        rptContrastDetails.DataBind()
                    ' There is no saved result yet, so no earlier entry user is recorded.
                    hidPreUserCode.Value = ""

                Else

                    ' Only the warning is shown here; the film, medicine and attachment loading
                    ' below still runs.
                    _genFun.RunScript(Me, "ShowError('Warning','No record Found in Bill Details');", True)
                End If
            Else



                dtDetails.Clear()
                ' A scan number exists, so the page is filled from the saved result rather than
                ' from the bill.
                dtDetails = _RadiologyBll.GetRadiologyResult(strScanNo.Trim)

                If dtDetails.Rows.Count > 0 Then

                    ' Menu rights for the current session user decide whether the verification
                    ' block is offered.
                    Dim menu As DataTable = New Cylaza.Mediware.CAS.Domain.MenuBLL().GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "RD", "E", "TM")
                    If menu.[Select]("[CMENU_UNIQUEID]='RESULTVERIFY'").Count > 0 Then
                        DivVerification.Visible = True
                    End If



                    Dim menuver As New DataTable
                    Dim menusvr As New Cylaza.Mediware.CAS.Domain.MenuBLL
                    menuver = menusvr.GetUserMenuData(HttpContext.Current.Session("HoCode"), HttpContext.Current.Session("UserCode"), HttpContext.Current.Session("UserName"), "RD", "S", "")

                    ' This second check decides the final visibility. Exactly one
                    ' RESULTVERIFICATION row shows the block, and zero or several rows hide it,
                    ' whatever the first check set.
                    Dim menuverCount As Integer = menuver.[Select]("[CMENU_UNIQUEID]='RESULTVERIFICATION'").Count
                    If (menuverCount = 1) Then
                        DivVerification.Visible = True
                    Else
                        DivVerification.Visible = False
                    End If
                    ' A "Y" marks a verified result: the checkbox is locked and printing is
                    ' enabled. hdnChecked receives "Y" or "N" for every other value, and a "P"
                    ' value is handled further down as provisional.
                    If dtDetails.Rows(0)("SCAN_CHECKED") = "Y" Then
                        chkVerified.Checked = True
                        chkVerified.Disabled = True
                        btnPrint.Disabled = False
                        hdnChecked.Value = "Y"
                    Else
                        hdnChecked.Value = "N"
                    End If
                    If dtDetails.Rows(0)("SRC_PRILIMINARY") = "Y" Then
                        chkPreliminary.Checked = True
                    End If

                    hidpgCode.Value = dtDetails.Rows(0)("PG_CODE")
                    If Not IsDBNull(dtDetails.Rows(0)("PT_NO")) Then
                        DivPtNo.InnerText = dtDetails.Rows(0)("PT_NO")
                    Else
                        DivPtNo.InnerText = ""
                    End If

                    ' IIf evaluates both of its branches, so the row value is read whether or not
                    ' it is null; only the choice between them depends on the test.
                    strPtName = (IIf(IsDBNull(dtDetails.Rows(0)("sac_alias")), ". ", dtDetails.Rows(0)("sac_alias"))) & ". " & dtDetails.Rows(0)("PTC_PTNAME")
                    DivPtName.InnerText = StrConv(strPtName.Replace("..", "."), vbProperCase)
                    hidPtcName.Value = dtDetails.Rows(0)("PTC_PTNAME")
                    hidSalutation.Value = IIf(IsDBNull(dtDetails.Rows(0)("sa_code")), "", dtDetails.Rows(0)("sa_code"))
                    DivBillDate.InnerText = CDate(dtDetails.Rows(0)("bmd_date")).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                    HidBillDate.Value = CDate(dtDetails.Rows(0)("bmd_date")).ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture)
                    DivBillNo.InnerText = dtDetails.Rows(0)("bm_no")
                    DivDoctor.InnerText = "Dr. " & dtDetails.Rows(0)("DOC_NAME")
                    ' AndAlso makes the greater-than-zero comparison run only on non-null values,
                    ' so this form checks in one condition what the bill path checks in two nested
                    ' Ifs.
                    If Not IsDBNull(dtDetails.Rows(0)("PTN_YEARAGE")) AndAlso dtDetails.Rows(0)("PTN_YEARAGE") > 0 Then
                        interage = interage & dtDetails.Rows(0)("PTN_YEARAGE").ToString & "Y "
                        hidYearAge.Value = Val(dtDetails.Rows(0)("PTN_YEARAGE"))
                    End If
                    If Not IsDBNull(dtDetails.Rows(0)("PTN_MONTHAGE")) AndAlso dtDetails.Rows(0)("PTN_MONTHAGE") > 0 Then
                        interage = interage & dtDetails.Rows(0)("PTN_MONTHAGE").ToString & "M "
                        hidMothAge.Value = Val(dtDetails.Rows(0)("PTN_MONTHAGE"))
                    End If
                    If Not IsDBNull(dtDetails.Rows(0)("PTN_DAYAGE")) AndAlso dtDetails.Rows(0)("PTN_DAYAGE") > 0 Then
                        interage = interage & dtDetails.Rows(0)("PTN_DAYAGE").ToString & "D "
                        hidDayAge.Value = Val(dtDetails.Rows(0)("PTN_DAYAGE"))
                    End If
                    Dim pt_sex As String = ""
                    If Not IsDBNull(dtDetails.Rows(0)("SEX")) Then
                        pt_sex = dtDetails.Rows(0)("SEX")
                        hidSex.Value = dtDetails.Rows(0)("SEX")
                    End If
                    DivGenderAge.InnerText = pt_sex & "/" & interage

                    If IsDBNull(dtDetails.Rows(0)("IP_NO")) Then
                        hidIpno.Value = ""
                    Else
                        hidIpno.Value = dtDetails.Rows(0)("IP_NO")
                    End If
                    ' This records who entered the saved result; a null value leaves the field as
                    ' it was.
                    If Not IsDBNull(dtDetails.Rows(0)("SCAN_ENTUSCODE")) Then
                        hidPreUserCode.Value = dtDetails.Rows(0)("SCAN_ENTUSCODE")
                    End If

                    If IsDBNull(dtDetails.Rows(0)("DO_CODE")) Then
                        RefDoctor.Value = ""
                    Else
                        RefDoctor.Value = dtDetails.Rows(0)("DO_CODE")
                    End If
                    If IsDBNull(dtDetails.Rows(0)("SRC_RADORDERNO")) Then
                        DivOrder.InnerText = ""
                        hidOrderNo.Value = ""
                    Else
                        DivOrder.InnerText = dtDetails.Rows(0)("SRC_RADORDERNO")
                        hidOrderNo.Value = dtDetails.Rows(0)("SRC_RADORDERNO")
                    End If
                    ' A result with no entry date shows today's date, just as a new entry does.
                    If IsDBNull(dtDetails.Rows(0)("SCAN_ENTDATE")) Then
                        DivReportDate.InnerText = DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                    Else
                        DivReportDate.InnerText = CDate(dtDetails.Rows(0)("SCAN_ENTDATE")).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                    End If
                    ' SRC_HTMLDATA "Y" means the report is stored as HTML and goes into the editor
                    ' unchanged. Any other value means RTF, which is converted first.
                    If dtDetails.Rows(0)("SRC_HTMLDATA") = "Y" Then
                        Dim GenFileCreate As Integer = 0
                        ' When the LogGenFile setting equals 1, the raw report is also written to
                        ' a file in the Errorlog folder.
                        GenFileCreate = ConfigurationManager.AppSettings("LogGenFile")
                        If GenFileCreate = 1 Then


                            Dim wt As System.IO.FileStream = Nothing
                            Dim GenWt As String
                            Dim genline As String
                            ' The file name is "RD", then the time to the second with a 12-hour
                            ' hour, then ".html". A second load within the same second finds the
                            ' file already present and appends to it.
                            GenWt = Server.MapPath("../Errorlog/") & "RD" & DateTime.Now.ToString("ddMMyyyyhhmmss") & ".html"
                            If Not System.IO.File.Exists(GenWt) Then
                                wt = System.IO.File.Create(GenWt)
                            Else
                                wt = System.IO.File.Open(GenWt, System.IO.FileMode.Append)
                            End If
                            ' ToString on a null SCANDATA gives an empty string, so the file is
                            ' still created, just empty.
                            genline = Trim(dtDetails.Rows(0)("SCANDATA").ToString())
                            ' Closing the writer flushes the text to the stream before the stream
                            ' is disposed.
                            Dim sw As New StreamWriter(wt)
                            sw.Write(genline)
                            sw.Close()

                            wt.Dispose()
                        End If
                        If Not IsDBNull(dtDetails.Rows(0)("SCANDATA")) Then
                            ckFormContent.Text = dtDetails.Rows(0)("SCANDATA")
                        End If

                        txtImpression.Text = IIf(IsDBNull(dtDetails.Rows(0)("IMPRESSION")), "", dtDetails.Rows(0)("IMPRESSION"))
                    Else
                        If Not IsDBNull(dtDetails.Rows(0)("SCANDATA")) Then
                            ' Null columns are skipped, so the editor and impression box keep
                            ' whatever they already held.
                            ckFormContent.Text = ConvertRtfToText(dtDetails.Rows(0)("SCANDATA"), False, False)
                        End If
                        If Not IsDBNull(dtDetails.Rows(0)("IMPRESSION")) Then
                            txtImpression.Text = ConvertRtfToText(dtDetails.Rows(0)("IMPRESSION"), False, False)
                        End If

                    End If


                    ' The check trims and upper-cases the value, so " p " also marks a provisional
                    ' result, and a null leaves the box unchecked.
                    If Not IsDBNull(dtDetails.Rows(0)("SCAN_CHECKED")) AndAlso UCase(Trim(dtDetails.Rows(0)("SCAN_CHECKED"))) = "P" Then
                        chkProvResult.Checked = True
                    Else
                        chkProvResult.Checked = False
                    End If


                    If dtDetails.Rows(0)("BDC_ONCALL") = "Y" Then
                        chkOnCall.Checked = True
                    Else
                        chkOnCall.Checked = False
                    End If
                    ' A null repeat count becomes an empty string, which Val turns into 0; "3"
                    ' becomes 3.
                    txtCount.Value = Val(dtDetails.Rows(0)("SCN_REPEATCOUNT").ToString)
                    If IsDBNull(dtDetails.Rows(0)("src_repeatremarks")) Then
                        txtRemarks.Value = ""
                    Else
                        txtRemarks.Value = dtDetails.Rows(0)("src_repeatremarks")
                    End If
                    If dtDetails.Rows(0)("BMC_MLC") = "Y" Then
                        SpnMlcIndication.Style.Remove("display")
                        SpnMlcIndication.Visible = True
                    Else
                        SpnMlcIndication.Visible = False
                    End If
                    ' ToString turns null radiologist columns into empty strings, which replaces
                    ' the booking defaults set at the start.
                    txtRadiolgist.Value = dtDetails.Rows(0)("Radiologist").ToString
                    hidRadiologist.Value = dtDetails.Rows(0)("SRC_RADDOCODE").ToString

                    txtMachineName.Value = IIf(IsDBNull(dtDetails.Rows(0)("Equipment")), "", dtDetails.Rows(0)("Equipment"))
                    hidMachineCode.Value = IIf(IsDBNull(dtDetails.Rows(0)("SRC_EQCODE")), "", dtDetails.Rows(0)("SRC_EQCODE"))
                    txtReportNameEdit.Value = IIf(IsDBNull(dtDetails.Rows(0)("REPORTNAME")), "", dtDetails.Rows(0)("REPORTNAME"))
                    hdnReportId.Value = IIf(IsDBNull(dtDetails.Rows(0)("formid")), "", dtDetails.Rows(0)("formid"))
                    If Not IsNothing(Request("ProDesc")) AndAlso ((Not IsDBNull(Request("ProDesc"))) AndAlso Request("ProDesc").ToString.Trim.Length > 0) Then
                        lblProcedure.InnerText = dtDetails.Rows(0)("pdc_desc") & "  (" & Request("ProDesc") & ")"
                    Else
                        lblProcedure.InnerText = dtDetails.Rows(0)("pdc_desc")
                    End If
                    txtAnesthesiologist.Value = IIf(IsDBNull(dtDetails.Rows(0)("Anesthesiologist")), "", dtDetails.Rows(0)("Anesthesiologist"))
                    hdnAnesthesiologist.Value = IIf(IsDBNull(dtDetails.Rows(0)("SRC_ANDOCODE")), "", dtDetails.Rows(0)("SRC_ANDOCODE"))


                    ' Only the anaesthesia code is stored with the result. Its description is
                    ' found by filtering the full list of anaesthesia types, and if no row
                    ' matches, the description box is left as it was.
                    If Not IsDBNull(dtDetails.Rows(0)("AN_CODE")) Then
                        hidAnTypeCode.Value = dtDetails.Rows(0)("AN_CODE")

                        Dim dtAnesthes As DataTable = (New Cylaza.Mediware.CAS.Domain.IPSurgeryRequestBLL).GetAnaesType("")
                        If dtAnesthes.Rows.Count > 0 Then
                            Dim filtered() As DataRow = dtAnesthes.Select("[AN_CODE]='" & hidAnTypeCode.Value.Trim() & "'")
                            If filtered.Count > 0 Then
                                txtAneasTypes.Value = filtered(0)("ANC_DESC").ToString()
                            End If
                        End If
                    Else
                        hidAnTypeCode.Value = String.Empty
                        txtAneasTypes.Value = String.Empty
                    End If

                    If Not IsDBNull(dtDetails.Rows(0)("SRC_ANAESTHESIA")) Then
                        ' Only an exact "Y" checks the box; any other non-null value clears it.
                        chkAnaesReq.Checked = dtDetails.Rows(0)("SRC_ANAESTHESIA") = "Y"
                    Else
                        chkAnaesReq.Checked = False
                    End If

                    If Not IsDBNull(dtDetails.Rows(0)("SRC_REMARKS")) Then
                        txtAnaesRemarks.Value = dtDetails.Rows(0)("SRC_REMARKS")
                    Else
                        txtAnaesRemarks.Value = String.Empty
                    End If

                    dtDetails.Clear()
                    dtDetails = _RadiologyBll.GetRadiologyContrastDetails(strScanNo.Trim)
                    rptContrastDetails.DataSource = dtDetails
                    rptContrastDetails.DataBind()
                    ' Printing is enabled for any saved result here, including one that is not yet
                    ' verified.
                    btnPrint.Disabled = False
                Else
                    _genFun.RunScript(Me, "ShowError('Warning','No record Found Scan Details');", True)
                End If
            End If
            dtDetails.Clear()
            ' This call takes its keys in the order serial number, procedure code, bill count,
            ' which differs from the order used by the booking and scan lookups above.
            dtDetails = _RadiologyBll.GetRadiologyFilimDetails(StrBmcSlno, StrPDCcode, StrBmcCnt)

            rptFilimDetails.DataSource = dtDetails

            rptFilimDetails.DataBind()

            ''get medicine details
            dtDetails.Clear()


            ' Medicine details are keyed by the bill serial number alone, so they cover the whole
            ' bill rather than one procedure.
            dtDetails = New Cylaza.Mediware.CAS.Domain.RadiologyBLL().GetRadiologyMedicineDetails(StrBmcSlno)


            RptMedication.DataSource = dtDetails

            RptMedication.DataBind()

            ' Attachments load last, after both paths and the repeaters have been filled.
            LoadAttachments()
        Catch ex As Exception
            ' The log entry records the method name, the exception message and the raw request
            ' URL; the user sees only a generic warning.
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFun.RunScript(Me, "ShowError('Warning','Error on load radiology result');", True)
        End Try
    End Sub

    ''' <summary>
    ''' Turns a report or impression stored as RTF into HTML for the editors.
    ''' </summary>
    Private Function ConvertRtfToText(ByVal rtfText As String, ByVal withHeader As Boolean, ByVal withFooter As Boolean) As String
        Return RtfPipe.Rtf.ToHtml(rtfText)
    End Function
End Class
