Imports System.Web
Imports System.Web.Services
Imports System.IO
Imports SautinSoft

Partial Public Class Radiology_ResultEntryForm
    Inherits System.Web.UI.Page

    <WebMethod()> _
    Public Shared Function SaveScanData(paramData As System.Collections.Generic.Dictionary(Of String, String), sdata As String, docode As String, bmcslno As String, bmccnt As String, pdcode As String) As String
        Dim gn As New GenFunction
        Try
            Dim objBLL As New Cylaza.Mediware.CAS.Domain.RadiologyBLL
            Dim radresult As New Cylaza.Mediware.CAS.Core.RadiologyResultMainDTO

            ' The session check runs before any DTO is built or anything is saved. A missing
            ' UserCode returns "A", so the caller can tell an expired session apart from a failed
            ' save ("N") and from an exception (""). The docode parameter is not read anywhere in
            ' this method.
            If IsNothing(HttpContext.Current.Session("UserCode")) = True Then
                Return "A"
            End If

            ' Every paramData key is read through the dictionary indexer. If the client omits a
            ' key, a KeyNotFoundException is thrown and the Catch below returns "". Numeric fields
            ' go through Val, which reads leading digits and gives 0 for empty or non-numeric
            ' text; for example, "12abc" becomes 12 and "" becomes 0.
            With radresult
                .BillDate = Date.Now
                .BmcCnt = bmccnt
                .BmcSlno = bmcslno
                .BmcNo = ""

                .DayAge = Val(paramData("DayAge"))
                .monthAge = Val(paramData("monthAge"))
                .YearAge = Val(paramData("YearAge"))

                .EqCode = paramData("EqCode")
                .FormId = Val(paramData("FormId"))
                .IPNo = paramData("IPNo")
                ' Mh_Code, RadOuCode and UsCode come from the server session rather than from
                ' paramData. A client cannot supply the hospital, outlet or user recorded against
                ' the result.
                .Mh_Code = HttpContext.Current.Session("HoCode")
                .OnCall = paramData("OnCall")
                .PdCode = pdcode
                .PrevUser = paramData("PrevUser")
                .Ptcname = paramData("Ptcname")
                .SaCode = paramData("SaCode")
                .PtNo = paramData("PtNo")

                .RadDoCode = paramData("RadDoCode")
                .RadOrderNo = paramData("RadOrderNo")
                .RadResultChecked = paramData("RadResultChecked")
                .SRC_PRILIMINARY = paramData("SRC_PRILIMINARY")
                .SRC_PRILIMINARYUSER = paramData("SRC_PRILIMINARYUSER")
                .RadOuCode = HttpContext.Current.Session("OutletCode")
                .RadResultEntered = paramData("RadResultEntered")
                .RefDocCode = paramData("RefDocCode")
                .ScanImpression = paramData("ScanImpression")
                .ScanNo = Val(paramData("ScanNo"))

                ' The report body arrives in its own sdata argument, not in paramData, and is
                ' stored unchanged as ScanReportData.
                .ScanReportData = sdata
                .Sex = paramData("Sex")
                .TestRepeatCount = val(paramData("TestRepeatCount"))
                .TestRepeatRemark = paramData("TestRepeatRemark")
                .UsCode = HttpContext.Current.Session("UserCode")

                .AnaesCode = paramData("AnaesCode")
                .IsAnaesRequired = paramData("IsAnaesRequired")
                .AnaesRemarks = paramData("AnaesRemarks")
                .AnaesDoctor = paramData("AnaesDoctor")

                .src_modified = paramData("src_modified")

            End With

            ' When the result is marked checked ("Y"), the doctor in Session("DoCode") is added to
            ' the comma-separated assigneddrs list if not already present. Wrapping both the list
            ' and the code in commas forces a whole-entry match. For example, list "D1,D12" with
            ' code "D1" searches ",D1,D12," for ",D1," and finds it. Code "D2" is not found and is
            ' appended, giving "D1,D12,D2".
            If radresult.RadResultChecked = "Y" Then
                Dim assignedDrs As String = paramData("assigneddrs")
                If ("," & assignedDrs & ",").IndexOf("," & HttpContext.Current.Session("DoCode") & ",") < 0 Then

                    ' A separator is added only when the list already has entries, so the list
                    ' never starts with a comma. An empty list plus "D5" becomes "D5".
                    If paramData("assigneddrs") <> "" Then
                        paramData("assigneddrs") = paramData("assigneddrs") & ","
                    End If
                    paramData("assigneddrs") = paramData("assigneddrs") & HttpContext.Current.Session("DoCode")

                End If
            End If

            ' RadDoCode from the form is merged into assigneddrs whatever the checked flag is. It
            ' uses the same comma-wrapped whole-entry test, so the saved list always includes the
            ' reporting radiologist.
            If ("," & paramData("assigneddrs") & ",").IndexOf("," & paramData("RadDoCode") & ",") < 0 Then

                If paramData("assigneddrs") <> "" Then
                    paramData("assigneddrs") = paramData("assigneddrs") & ","
                End If
                paramData("assigneddrs") = paramData("assigneddrs") & paramData("RadDoCode")
            End If
            Dim newmain As New Cylaza.Mediware.CAS.Core.RadiologyResultMainDTO
            ' paramData("assigneddrs") has been changed in place by the two merges above, and that
            ' merged list is what SaveResultEntry receives. The DTO created on the previous line
            ' is replaced by the returned one.
            newmain = objBLL.SaveResultEntry(radresult, paramData("assigneddrs"), pdcode, bmcslno, bmccnt)

            ' Success is judged only by the returned DTO having a ScanNo above zero. Any other
            ' value reports "N".
            If newmain.ScanNo > 0 Then
                Return "Y"
            Else
                Return "N"
            End If
        Catch ex As Exception
            ' The log entry carries the method name, the exception message and the raw request
            ' URL. The empty return is the client's only sign that an exception happened.
            gn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return ""
        End Try
    End Function

    <WebMethod()> _
    Public Shared Function LoadRadiologist(docode As String, bmcslno As String, bmccnt As String, pdcode As String) As String
        Dim gn As New GenFunction
        Try
            Dim strData As New System.Text.StringBuilder
            Dim dt As New DataTable
            Dim objRadBLL As New Cylaza.Mediware.CAS.Domain.RadiologyBLL
            Dim resultDrs As New DataTable
            ' For each key, single quotes are doubled and each comma becomes "','". A multi-value
            ' input such as "1,2" therefore becomes 1','2, the inner part of a list of quoted
            ' values. Doubling the quotes keeps a quote inside a value from ending its literal.
            dt = objRadBLL.GetAssignStudy(bmcslno.Replace("'", "''").Replace(",", "','"), bmccnt.Replace("'", "''").Replace(",", "','"), pdcode.Replace("'", "''").Replace(",", "','"), "")
            resultDrs = objRadBLL.GetScanResultDoctors(bmcslno.Replace("'", "''").Replace(",", "','"), bmccnt.Replace("'", "''").Replace(",", "','"), pdcode.Replace("'", "''").Replace(",", "','"), "")

            ' With no assignable radiologists the method returns an empty string rather than an
            ' empty table.
            If dt.Rows.Count > 0 Then

                strData.AppendLine("<table id='tblradAssignDr'  class='CommonTable TableDataHover' cellspacing='0' cellpadding='5' style='width:100%'>")
                strData.AppendLine("<thead>")
                strData.AppendLine(" <tr>")
                strData.AppendLine("  <th style='width:5%;text-align:left;' class='tblradAssignHead'>Sl#</th>")
                strData.AppendLine("  <th style='width:80%;text-align:left;' class='tblradAssignHead'>Radiologist</th>")
                strData.AppendLine("  <th style='width:15%;text-align:left;' class='tblradAssignHead'><input type='checkbox' class='ChkAll' style='margin-right:3px;'  />Select</th>")
                strData.AppendLine(" </tr>")
                strData.AppendLine("</thead>")
                strData.AppendLine("<tbody>")
                ' slno numbers the rows from 1. It also makes each checkbox id unique (chkDoctor1,
                ' chkDoctor2, ...), while data-docode carries the real doctor code for client
                ' script.
                Dim slno As Integer = 0
                For Each row As DataRow In dt.Rows
                    slno = slno + 1
                    strData.AppendLine(" <tr>")
                    strData.AppendLine("  <td>" & slno & "</td>")
                    strData.AppendLine("  <td>" & row("DOC_NAME") & "</td>")
                    ' Pre-checking has two modes. If any result doctors are already recorded,
                    ' exactly those rows are checked. Only when none are recorded yet is the row
                    ' matching the docode argument checked as the default.
                    If resultDrs.Rows.Count > 0 Then
                        ' DataTable.Select evaluates a filter expression in memory. A non-empty
                        ' result means this row's DO_CODE is among the recorded result doctors.
                        If resultDrs.Select("DO_CODE='" & row("DO_CODE") & "'", "").Length > 0 Then
                            strData.AppendLine("  <td><input type='checkbox' id='chkDoctor" & slno & "' checked='checked' class='chkDoctor' data-docode='" & row("Do_Code") & "' /></td>")
                        Else
                            strData.AppendLine("  <td><input type='checkbox' id='chkDoctor" & slno & "'  class='chkDoctor' data-docode='" & row("Do_Code") & "' /></td>")
                        End If
                    Else
                        If row("Do_Code") = docode Then
                            strData.AppendLine("  <td><input type='checkbox' id='chkDoctor" & slno & "' checked='checked' class='chkDoctor' data-docode='" & row("Do_Code") & "' /></td>")
                        Else
                            strData.AppendLine("  <td><input type='checkbox' id='chkDoctor" & slno & "'  class='chkDoctor' data-docode='" & row("Do_Code") & "' /></td>")
                        End If
                    End If
                    strData.AppendLine(" </tr>")
                Next
                strData.AppendLine("</tbody>")
                strData.AppendLine(" </table>")

                Return strData.ToString
            Else

                Return ""
            End If
        Catch ex As Exception
            gn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' When a procedure is picked for linking, this finds that procedure's entry among the
    ''' patient's linkable results for today. It stores the entry's Bmc_Slno and Bmc_cnt in hidden
    ''' fields, or blanks both when there is no match.
    ''' </summary>
    Protected Sub cmbLinkProcedure_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbLinkProcedure.SelectedIndexChanged
        ' Any exception is swallowed here, leaving the hidden fields as they were before the
        ' selection.
        Try

            Dim dtResult As New DataTable
            Dim objBLL As New Cylaza.Mediware.CAS.Domain.RadiologyBLL


            dtResult = objBLL.GetResultEntryDetailsForLinking(Request("ptno"), Session("OutletCode"), Date.Today, Request("BmcSlno"), Request("bmcCnt"), Request("PdCode"))
            If dtResult.Rows.Count > 0 Then
                ' Select is checked for matches before CopyToDataTable is called, because
                ' CopyToDataTable throws on an empty row array.
                If dtResult.Select("pd_code='" & cmbLinkProcedure.SelectedValue & "'", "").Length > 0 Then
                    dtResult = dtResult.Select("pd_code='" & cmbLinkProcedure.SelectedValue & "'", "").CopyToDataTable
                    If dtResult.Rows.Count > 0 Then
                        ' Only the first matching row is used when several rows share the selected
                        ' pd_code.
                        hdnLinkBmcSlno.Value = dtResult.Rows(0)("Bmc_Slno").ToString
                        hdnLinkBmcCnt.Value = dtResult.Rows(0)("Bmc_cnt").ToString
                    End If
                Else
                    ' Both hidden fields are blanked so that values from an earlier selection are
                    ' not carried into a link for a procedure that has none.
                    hdnLinkBmcSlno.Value = ""
                    hdnLinkBmcCnt.Value = ""
                End If
            Else
                hdnLinkBmcSlno.Value = ""
                hdnLinkBmcCnt.Value = ""
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The method lists the patient's other checked (SCAN_CHECKED = 'Y') results as an HTML table.
    ''' Each row carries a view button whose data-* attributes identify the report for client script
    ''' to open.
    ''' </summary>
    <WebMethod()> _
    Public Shared Function LoadPreviousResult(ptno As String, scanno As String) As String
        Dim gn As New GenFunction
        Try
            Dim strData As New System.Text.StringBuilder
            Dim dt As New DataTable
            Dim objRadBLL As New Cylaza.Mediware.CAS.Domain.RadiologyBLL
            ' whcls is an SQL fragment beginning with AND that GetResultStatus receives as extra
            ' conditions. The patient number has its quotes doubled so that it stays inside its
            ' literal.
            Dim whcls As String = ""
            ' A positive scanno excludes the scan currently open. For example, "57" adds "and
            ' scan_no<>57". An empty or zero scanno leaves every checked result in.
            ' InvariantCulture keeps the number free of culture-specific separators.
            If Val(scanno) > 0 Then
                whcls = "AND scanResult.PT_NO='" & ptno.Replace("'", "''") & "' AND nvl(scanResult.SCAN_CHECKED,'N')='Y' and scan_no<>" & Val(scanno).ToString(System.Globalization.CultureInfo.InvariantCulture) & ""
            Else
                whcls = "AND scanResult.PT_NO='" & ptno.Replace("'", "''") & "' AND nvl(scanResult.SCAN_CHECKED,'N')='Y' "
            End If

            dt = objRadBLL.GetResultStatus(HttpContext.Current.Session("OutletCode"), HttpContext.Current.Session("HoCode"), whcls, 0)

            If dt.Rows.Count > 0 Then
                strData.AppendLine("<table id='tblPreviousResult'  class='CommonTable TableDataHover' cellspacing='0' cellpadding='5' style='width:100%'>")
                strData.AppendLine("<thead>")
                strData.AppendLine(" <tr>")
                strData.AppendLine("  <th style='width:5%;text-align:left;' class='tblPreviousResultHead'>Sl#</th>")
                strData.AppendLine("  <th style='width:80%;text-align:left;' class='tblPreviousResultHead'>Procedure</th>")
                strData.AppendLine("  <th style='width:80%;text-align:left;' class='tblPreviousResultHead'>Result Date</th>")
                strData.AppendLine("  <th style='width:80%;text-align:left;' class='tblPreviousResultHead'><input type='checkbox' id='chknewtab' ><label style='margin-left:3px;'>Open New Tab</label></th>")
                strData.AppendLine(" </tr>")
                strData.AppendLine("</thead>")
                strData.AppendLine("<tbody>")

                Dim slno As Integer = 0
                For Each row As DataRow In dt.Rows
                    slno = slno + 1
                    strData.AppendLine(" <tr>")
                    strData.AppendLine("  <td>" & slno & "</td>")
                    strData.AppendLine("  <td>" & row("pdc_desc") & "</td>")
                    ' scan_entdate is rendered as day/month/year through GetDateString.
                    strData.AppendLine("  <td>" & gn.GetDateString(row("scan_entdate"), "dd/MM/yyyy") & "</td>")


                    strData.AppendLine("  <td><img  src='../img/view.png' style='padding: 1px;' class='btnResult NewButton clsVerified' title='View Report' ")
                    strData.AppendLine("  data-pdcode='" & row("pd_code") & "' data-bmno='" & row("bm_no") & "'  ")
                    strData.AppendLine("  data-bmcslno='" & row("bmc_slno") & "' data-ptno='" & row("PT_NO") & "'")
                    ' bdc_radorderno goes through ToString, so a DBNull order number is written as
                    ' an empty attribute.
                    strData.AppendLine("  data-orderno='" & row("bdc_radorderno").ToString & "' data-scanno='" & row("scan_no") & "'")
                    strData.AppendLine("  data-bmccnt='" & row("bmc_cnt") & "'  /></td>")
                    strData.AppendLine(" </tr>")
                Next
                strData.AppendLine("</tbody>")
                strData.AppendLine(" </table>")

                Return strData.ToString
            Else

                Return ""
            End If
        Catch ex As Exception
            gn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' The method returns "T" when CheckResultLock reports the result as locked and "F" otherwise.
    ''' An exception is logged and also returns "F", so the caller sees it the same as an unlocked
    ''' result.
    ''' </summary>
    <WebMethod()> _
    Public Shared Function CheckLock(paramData As System.Collections.Generic.Dictionary(Of String, String)) As String
        Dim objBLL As New Cylaza.Mediware.CAS.Domain.RadiologyBLL
        Dim gn As New GenFunction
        Try
            ' The lookup uses the exact keys pdCode, bmcSlno and bmcCnt, and the dictionary
            ' compares keys case-sensitively. A client using different casing triggers the Catch.
            Dim lockstatus As Boolean = objBLL.CheckResultLock(paramData("pdCode"), paramData("bmcSlno"), paramData("bmcCnt"))
            If lockstatus = True Then
                Return "T"
            Else
                Return "F"
            End If

        Catch ex As Exception
            gn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return "F"
        End Try

    End Function

    ''' <summary>
    ''' The method has two modes chosen by LogDate. With an empty LogDate, cond_date stays
    ''' Date.MinValue and the method returns a table of all edited versions. With a LogDate taken
    ''' from one of those rows, it returns the stored scandata of that version.
    ''' </summary>
    <WebMethod()> _
    Public Shared Function LoadEditedVersions(PdCode As String, bmcSlno As String, BmcCnt As String, pt_no As String, LogDate As String) As String
        Dim gn As New GenFunction
        Try
            Dim strData As New System.Text.StringBuilder
            Dim dt As New DataTable
            Dim objRadBLL As New Cylaza.Mediware.CAS.Domain.RadiologyBLL
            Dim cond_date As Date
            If LogDate <> "" Then
                ' The parse format matches the one written into each row's data-logdate below. A
                ' value read back from a clicked row converts to the same moment.
                gn.ConvertToDate(LogDate, cond_date, "dd/MM/yyyy hh:mm:ss tt")
            End If

            dt = objRadBLL.GetEditedVersion(PdCode, bmcSlno, BmcCnt, pt_no, cond_date)

            If dt.Rows.Count > 0 Then
                ' Date.MinValue is the marker for "no date given", meaning list mode rather than
                ' single-version mode.
                If cond_date = Date.MinValue Then
                    strData.AppendLine("<table id='tblEditedDates'  class='CommonTable TableDataHover' cellspacing='0' cellpadding='5' style='width:100%'>")
                    strData.AppendLine("<thead>")
                    strData.AppendLine(" <tr>")
                    strData.AppendLine("  <th style='width:5%;text-align:left;' class='tblPreviousResultHead'>Sl#</th>")
                    strData.AppendLine("  <th style='width:80%;text-align:left;' class='tblPreviousResultHead'>Edited User</th>")
                    strData.AppendLine("  <th style='width:80%;text-align:left;' class='tblPreviousResultHead'>Status</th>")
                    strData.AppendLine("  <th style='width:80%;text-align:left;' class='tblPreviousResultHead'>Edited Date</th>")

                    strData.AppendLine(" </tr>")
                    strData.AppendLine("</thead>")
                    strData.AppendLine("<tbody>")
                    Dim slno As Integer = 0
                    For Each row As DataRow In dt.Rows
                        slno = slno + 1

                        strData.AppendLine(" <tr data-pdcode='" & row("pd_code") & "'  ")
                        strData.AppendLine("  data-bmcslno='" & row("bmc_slno") & "' data-ptno='" & row("PT_NO") & "'")
                        strData.AppendLine("  data-scanno='" & row("scan_no") & "'")
                        ' data-logdate and the visible date cell use the same format string that
                        ' LoadEditedVersions parses. This lets the client pass the value straight
                        ' back.
                        strData.AppendLine("  data-bmccnt='" & row("bmc_cnt") & "' data-logdate='" & gn.GetDateString(row("SRD_LOGDATE"), "dd/MM/yyyy hh:mm:ss tt") & "'>")
                        strData.AppendLine("  <td>" & slno & "</td>")
                        strData.AppendLine("  <td>" & row("usc_name") & "</td>")

                        strData.AppendLine("  <td>" & row("status").ToString & "</td>")
                        strData.AppendLine("  <td>" & gn.GetDateString(row("SRD_LOGDATE"), "dd/MM/yyyy hh:mm:ss tt") & "</td>")

                        strData.AppendLine(" </tr>")
                    Next
                    strData.AppendLine("</tbody>")
                    strData.AppendLine(" </table>")

                    Return strData.ToString

                Else
                    ' In single-version mode, only the first returned row's scandata is returned.
                    ' Any further rows are ignored.
                    Return dt.Rows(0)("scandata").ToString
                End If


            Else
                Return ""
            End If
        Catch ex As Exception
            gn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return ""
        End Try
    End Function

End Class
