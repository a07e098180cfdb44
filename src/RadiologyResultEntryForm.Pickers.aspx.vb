Imports System.Data
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web.Services
Imports System.Web.Script.Services
Imports System.Web.Script.Serialization

Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Core.CylaZaException
Imports Cylaza.Mediware.CAS.Core.Logger

Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Web
Imports System.IO.Path
Imports System

Partial Public Class Radiology_ResultEntryForm
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' This one web method serves several picker dropdowns, chosen by paramData("Type"). Each
    ''' branch queries a business object and returns a list of links that call a client function
    ''' with the chosen item's text and code. An unknown Type matches no branch and returns an empty
    ''' string. An exception is logged and returns "Error Happens".
    ''' </summary>
    <WebMethod()> _
    Public Shared Function LoadAjax(ByVal paramData As Dictionary(Of String, String)) As String
        Dim objLabBLL As New LabResultBLL
        Dim dtDocs As New DataTable
        Dim strFilter As String = ""
        Dim sb_HTML As New StringBuilder
        Try
            ' Len of Nothing is 0, so a missing UserCode also gets the "Session Expired" list
            ' before any query runs.
            If Len(HttpContext.Current.Session("UserCode")) <= 0 Then
                sb_HTML.AppendLine("<Ul>")
                sb_HTML.AppendLine("<li><a><span style='color:red'>Session Expired</span></a><li>")
                sb_HTML.AppendLine("</Ul>")
                Return sb_HTML.ToString()
            End If
            Select Case paramData("Type")
                Case "FormName"
                    ' sPdCodes is subquery text selecting active procedures for the session's
                    ' HoCode whose category type is 'R'. It is embedded into the IN clause below.
                    Dim sPdCodes As String = " SELECT PRODESCRIPTION.PD_CODE FROM PRODESCRIPTION, vw_prodescription, procategory, progroup " & _
                                                " WHERE      PRODESCRIPTION.PDC_STATUS = 'Y'" & _
                                                " AND PRODESCRIPTION.pd_code = vw_prodescription.pd_code" & _
                                                " AND vw_prodescription.MH_CODE = '" & HttpContext.Current.Session("HoCode") & "'" & _
                                                " AND progroup.pg_code = prodescription.pg_code" & _
                                                " AND progroup.pc_code = procategory.pc_code" & _
                                                " AND pgc_status = 'Y'" & _
                                                " AND procategory.pcc_type = 'R'"

                    ' strFilter is an SQL condition passed to GetFormatedReportForm: active forms
                    ' whose PD_CODE is in that subquery.
                    strFilter = " nvl(FORMATEDFORM.STATUS,'N')='Y' and   PD_CODE in (" & sPdCodes & ")"

                    ' The search text is matched as a case-insensitive substring of REPORTNAME by
                    ' upper-casing both sides. Its quotes are doubled to stay inside the literal.
                    If paramData("sFilter").Trim().Length > 0 Then
                        strFilter = strFilter & " and  upper(REPORTNAME)  like '%" & paramData("sFilter").Trim().ToUpper().Replace("'", "''") & "%' "

                    End If
                    dtDocs = objLabBLL.GetFormatedReportForm(strFilter)

                    ' datatype_filter and filterPdCode are DataTable.Select expressions applied in
                    ' memory, not SQL. "and" is prefixed only when a type condition precedes it.
                    ' DataType "X" with procedure "P1" gives "[DATATYPE]='X' and [PD_CODE]='P1'".
                    ' "--All--" gives just "[PD_CODE]='P1'".
                    Dim datatype_filter As String = ""

                    If Not paramData("DataType") = "--All--" Then
                        datatype_filter = "[DATATYPE]='" & paramData("DataType") & "'"
                    End If

                    Dim filterPdCode As String = ""

                    If datatype_filter.Trim.Length > 0 Then
                        filterPdCode = " and [PD_CODE]='" & paramData("procedure").Trim & "'"
                    Else
                        filterPdCode = "  [PD_CODE]='" & paramData("procedure").Trim & "'"
                    End If


                    Dim resultsFilteredByTypeAndCode As DataTable = New DataTable()

                    ' There is a fallback chain. First try type plus procedure, then procedure
                    ' alone, then (below) type alone, and finally every row. Select is always
                    ' checked for matches before CopyToDataTable, which throws when no rows are
                    ' given.
                    If dtDocs.Select(datatype_filter & filterPdCode).Count() > 0 Then
                        resultsFilteredByTypeAndCode = dtDocs.Select(datatype_filter & filterPdCode).CopyToDataTable()
                    Else
                        If dtDocs.Select("[PD_CODE]='" & paramData("procedure").Trim & "'").Count() > 0 Then
                            resultsFilteredByTypeAndCode = dtDocs.Select("[PD_CODE]='" & paramData("procedure").Trim & "'").CopyToDataTable()
                        End If

                    End If

                    If resultsFilteredByTypeAndCode.Rows.Count <= 0 Then
                        resultsFilteredByTypeAndCode.Clear()
                        ' When DataType is "--All--", datatype_filter is empty and Select("")
                        ' returns all rows. An empty dtDocs falls through to Copy(), giving an
                        ' empty table and the "No Data Found" list.
                        If dtDocs.Select(datatype_filter).Count() > 0 Then
                            resultsFilteredByTypeAndCode = dtDocs.Select(datatype_filter).CopyToDataTable()
                        Else
                            resultsFilteredByTypeAndCode = dtDocs.Copy()
                        End If

                    End If


                    ' An empty final table returns "No Data Found" immediately, so the loop below
                    ' only runs with rows.
                    If resultsFilteredByTypeAndCode.Rows.Count > 0 Then
                        sb_HTML.AppendLine("<Ul>")
                    Else
                        sb_HTML.AppendLine("<Ul>")
                        sb_HTML.AppendLine("<li><a><span style='color:red'>No Data Found</span></a><li>")
                        sb_HTML.AppendLine("</Ul>")
                        Return sb_HTML.ToString()
                    End If

                    If resultsFilteredByTypeAndCode.Rows.Count > 0 Then
                        For Each dr As DataRow In resultsFilteredByTypeAndCode.Rows

                            ' ScriptText makes the report name usable inside the javascript:
                            ' string. A DBNull FORMID becomes an empty argument. The link text is
                            ' DATATYPE-REPORTNAME with search matches highlighted.
                            sb_HTML.AppendLine("<li><a href=""javascript:InsertForm('" & ScriptText(dr("REPORTNAME")) & "','" & IIf(IsDBNull(dr("FORMID")) = True, "", dr("FORMID")) & "');"">" & HighlightFilter(dr("DATATYPE") & "-" & dr("REPORTNAME").ToString, paramData("sFilter"), paramData("sFilter")) & "</a></li>")
                        Next
                        sb_HTML.AppendLine("</Ul>")
                    Else
                        sb_HTML.AppendLine("<Ul>")
                        sb_HTML.AppendLine("<li><a><span style='color:red'>No Data Found</span></a><li>")
                        sb_HTML.AppendLine("</Ul>")
                    End If
                Case "Radiologist"

                    Dim objRadiologyBLL As New RadiologyBLL
                    ' Radiologists are looked up by the session user and HoCode. The raw search
                    ' text goes to the business object unchanged.
                    dtDocs = objRadiologyBLL.GetMarkedRadiologists(HttpContext.Current.Session("UserCode"), HttpContext.Current.Session("HoCode"), paramData("sFilter"))
                    If dtDocs.Rows.Count > 0 Then
                        sb_HTML.AppendLine("<Ul>")
                        For Each dtrow As DataRow In dtDocs.Rows
                            sb_HTML.AppendLine("<li><a href='javascript:void(0)' onclick=""javascript:InsertRadiolgist('" & ScriptText(dtrow("DOC_NAME")) & "','" & ScriptText(dtrow("do_Code")) & "');"">" & HighlightFilter(dtrow("DOC_NAME").ToString(), paramData("sFilter"), paramData("sFilter")) & "</a></li>")
                        Next
                        sb_HTML.AppendLine("</Ul>")
                    Else
                        sb_HTML.AppendLine("<Ul>")
                        sb_HTML.AppendLine("<li><a><span style='color:red'>No Data Found</span></a><li>")
                        sb_HTML.AppendLine("</Ul>")
                    End If
                Case "Machine"

                    Dim objRadiologyBLL As New RadiologyBLL
                    dtDocs.Clear()
                    dtDocs = objRadiologyBLL.GetMachines("R"c, paramData("sFilter"), paramData("PdCode"), paramData("AllData"))
                    If dtDocs.Rows.Count > 0 Then
                        sb_HTML.AppendLine("<Ul>")
                    End If
                    For Each dtrow As DataRow In dtDocs.Rows
                        sb_HTML.AppendLine("<li><a href='javascript:void(0)' onclick=""javascript:InsertMachine('" & ScriptText(dtrow("EQ_NAME")) & "','" & ScriptText(dtrow("EQ_CODE")) & "');"">" & HighlightFilter(dtrow("EQ_NAME").ToString(), paramData("sFilter").Replace("'", "''"), paramData("sFilter")) & "</a></li>")
                    Next
                    If dtDocs.Rows.Count > 0 Then
                        sb_HTML.AppendLine("</Ul>")
                    Else
                        sb_HTML.AppendLine("<Ul>")
                        sb_HTML.AppendLine("<li><a><span style='color:red'>No Data Found</span></a><li>")
                        sb_HTML.AppendLine("</Ul>")
                    End If

                ' Unlike the FormName, Radiologist, Machine, Medicines and Anesthesiologist
                ' branches, this branch and the next two return an empty string when nothing
                ' matches, not a "No Data Found" list.
                Case "ContrastAgent"
                    Dim objRadiologyBLL As New RadiologyBLL
                    dtDocs.Clear()
                    dtDocs = objRadiologyBLL.GetContrastsMaster(HttpContext.Current.Session("HoCode"), paramData("sFilter"))
                    If dtDocs.Rows.Count > 0 Then
                        sb_HTML.AppendLine("<Ul>")
                    End If
                    For Each dtrow As DataRow In dtDocs.Rows
                        sb_HTML.AppendLine("<li><a href='javascript:void(0)' onclick=""javascript:InsertContrastAgent('" & ScriptText(dtrow("pdc_desc")) & "','" & ScriptText(dtrow("pd_Code")) & "');"">" & HighlightFilter(dtrow("pdc_desc").ToString(), paramData("sFilter").Replace("'", "''"), paramData("sFilter")) & "</a></li>")
                    Next
                    If dtDocs.Rows.Count > 0 Then
                        sb_HTML.AppendLine("</Ul>")
                    End If

                Case "FilimDetails"
                    Dim objRadiologyBLL As New RadiologyBLL
                    dtDocs.Clear()
                    dtDocs = objRadiologyBLL.GetFilmDetailsMaster(paramData("sFilter"))
                    If dtDocs.Rows.Count > 0 Then
                        sb_HTML.AppendLine("<Ul>")
                    End If
                    For Each dtrow As DataRow In dtDocs.Rows
                        sb_HTML.AppendLine("<li><a href='javascript:void(0)' onclick=""javascript:InsertFilimDetails('" & ScriptText(dtrow("flc_desc")) & "','" & ScriptText(dtrow("fl_Code")) & "');"">" & HighlightFilter(dtrow("flc_desc").ToString(), paramData("sFilter").Replace("'", "''"), paramData("sFilter")) & "</a></li>")
                    Next
                    If dtDocs.Rows.Count > 0 Then
                        sb_HTML.AppendLine("</Ul>")
                    End If
                Case "AnaesTypes"
                    dtDocs.Clear()
                    ' The search text is upper-cased before both the query and the highlight.
                    ' Highlighting ignores case anyway.
                    paramData("sFilter") = paramData("sFilter").ToUpper()
                    Dim objIPSurgeryRequestBLL As New IPSurgeryRequestBLL
                    dtDocs = objIPSurgeryRequestBLL.GetAnaesType(paramData("sFilter"))
                    If dtDocs.Rows.Count > 0 Then
                        sb_HTML.AppendLine("<ul>")
                    End If
                    For Each dtrow As DataRow In dtDocs.Rows
                        sb_HTML.AppendLine("<li><a href=""javascript:void(0)"" onclick=""javascript:InsertAnaesthesiaType('" & ScriptText(dtrow("ANC_DESC")) & "','" & ScriptText(dtrow("AN_CODE")) & "');"">" & HighlightFilter(dtrow("ANC_DESC").ToString(), paramData("sFilter"), paramData("sFilter")) & "</a></li>")
                    Next
                    If dtDocs.Rows.Count > 0 Then
                        sb_HTML.AppendLine("</ul>")
                    End If
                Case "Medicines"
                    dtDocs.Clear()
                    paramData("sFilter") = paramData("sFilter").ToUpper()
                    Dim objRadiologyBLL As New RadiologyBLL
                    dtDocs = objRadiologyBLL.GetMedicinesForPatients(HttpContext.Current.Session("HoCode"), paramData("DocCode"), paramData("Ptno"), paramData("sFilter"))
                    If dtDocs.Rows.Count > 0 Then
                        sb_HTML.AppendLine("<ul>")
                        For Each dtrow As DataRow In dtDocs.Rows
                            ' InsertMedicines receives the item code first and the name second,
                            ' the reverse of the name-then-code order the other pickers use.
                            sb_HTML.AppendLine("<li><a href=""javascript:void(0)"" onclick=""javascript:InsertMedicines('" & ScriptText(dtrow("ITEMCODE")) & "','" & ScriptText(dtrow("ITEMNAME")) & "');"">" & HighlightFilter(dtrow("ITEMNAME").ToString(), paramData("sFilter"), paramData("sFilter")) & "</a></li>")
                        Next
                        sb_HTML.AppendLine("</ul>")
                    Else
                        sb_HTML.AppendLine("<ul>")
                        sb_HTML.AppendLine("<li><a><span style='color:red'>No Data Found</span></a><li>")
                        sb_HTML.AppendLine("</ul>")
                    End If
                Case "Anesthesiologist"
                    dtDocs.Clear()
                    paramData("sFilter") = paramData("sFilter").ToUpper()
                    Dim objRadiologyBLL As New RadiologyBLL
                    dtDocs = objRadiologyBLL.GetDoctorsListByType("A", HttpContext.Current.Session("HoCode"), paramData("sFilter"))
                    If dtDocs.Rows.Count > 0 Then
                        sb_HTML.AppendLine("<ul>")
                        For Each dtrow As DataRow In dtDocs.Rows
                            sb_HTML.AppendLine("<li><a href=""javascript:void(0)"" onclick=""javascript:InsertAnesthesiologists('" & ScriptText(dtrow("DOC_NAME")) & "','" & ScriptText(dtrow("DO_CODE")) & "');"">" & HighlightFilter(dtrow("DOC_NAME").ToString(), paramData("sFilter"), paramData("sFilter")) & "</a></li>")
                        Next
                        sb_HTML.AppendLine("</ul>")
                    Else
                        sb_HTML.AppendLine("<ul>")
                        sb_HTML.AppendLine("<li><a><span style='color:red'>No Data Found</span></a><li>")
                        sb_HTML.AppendLine("</ul>")
                    End If

            End Select
            ' Branches that end without their own Return reach here. An unmatched Type returns the
            ' still-empty builder.
            Return sb_HTML.ToString()
        Catch ex As Exception
            Dim generr_fun As New GenFunction
            generr_fun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return "Error Happens"
        End Try
    End Function

    ''' <summary>
    ''' The method returns text as HTML with every case-insensitive occurrence of searchText wrapped
    ''' in a red span. Regex.Escape makes characters such as "." or "(" in the search match
    ''' literally. For example, text "Chest X-Ray" with search "ray" gives "Chest X-&lt;span
    ''' style='color:red'&gt;Ray&lt;/span&gt;". A null or empty search returns the encoded text with
    ''' no spans.
    ''' </summary>
    Private Shared Function HighlightFilter(ByVal text As String, ByVal searchText As String, ByVal shownText As String) As String
        If String.IsNullOrEmpty(searchText) Then
            Return HttpUtility.HtmlEncode(text)
        End If
        Dim sbResult As New StringBuilder
        Dim lastIndex As Integer = 0
        For Each m As Match In Regex.Matches(text, Regex.Escape(searchText), RegexOptions.IgnoreCase)
            ' The stretch between the previous match and this one is HTML-encoded on its own, so
            ' the only unencoded markup in the result is the span tags. Matches are
            ' non-overlapping, left to right.
            sbResult.Append(HttpUtility.HtmlEncode(text.Substring(lastIndex, m.Index - lastIndex)))
            sbResult.Append("<span style='color:red'>").Append(HttpUtility.HtmlEncode(m.Value)).Append("</span>")
            lastIndex = m.Index + m.Length
        Next
        ' Everything after the last match is appended. With no matches, this is the whole encoded
        ' text.
        sbResult.Append(HttpUtility.HtmlEncode(text.Substring(lastIndex)))
        Return sbResult.ToString()
    End Function

    ''' <summary>A value as the text of a script string literal inside an inline script attribute.</summary>
    Private Shared Function ScriptText(ByVal value As Object) As String
        ' JavaScript escaping is applied first, then attribute encoding. The browser undoes the
        ' attribute encoding before running the script, so the script then sees a properly escaped
        ' string. A DBNull value becomes an empty string through ToString.
        Return HttpUtility.HtmlAttributeEncode(HttpUtility.JavaScriptStringEncode(value.ToString()))
    End Function

    ''' <summary>
    ''' This loads the template whose FORMID is in hdnReportId into the editor and the impression
    ''' box, limited to radiology procedures of the session's HoCode.
    ''' </summary>
    Protected Sub btnLoad_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoad.ServerClick
        Try
            Dim objLabResBLL As LabResultBLL
            Dim dtFormdata As DataTable
            Dim strSqlFilter As String
            Try
                objLabResBLL = New LabResultBLL
                dtFormdata = New DataTable
                strSqlFilter = ""

                Dim sPdCodes As String = " SELECT PRODESCRIPTION.PD_CODE FROM PRODESCRIPTION, vw_prodescription, procategory, progroup " & _
                                                " WHERE     PRODESCRIPTION.PDC_STATUS = 'Y'" & _
                                                " AND PRODESCRIPTION.pd_code = vw_prodescription.pd_code" & _
                                                " AND vw_prodescription.MH_CODE = '" & HttpContext.Current.Session("HoCode") & "'" & _
                                                " AND progroup.pg_code = prodescription.pg_code" & _
                                                " AND progroup.pc_code = procategory.pc_code" & _
                                                " AND pgc_status = 'Y'" & _
                                                " AND procategory.pcc_type = 'R'"
                ' CInt throws on a non-numeric hidden value. A query with no rows makes Rows(0)
                ' throw. Both cases end in the inner Catch with the "Failed to Load Template"
                ' warning.
                strSqlFilter = " FORMID=" & CInt(hdnReportId.Value.Trim()) & "  and PD_CODE in (" & sPdCodes & ")"

                dtFormdata = objLabResBLL.GetFormatedReportForm(strSqlFilter)
                ' When SRC_HTMLDATA is "N", the stored data is RTF and is converted through
                ' ConvertRtfToText. Otherwise the stored text is used unchanged.
                If dtFormdata.Rows(0).Item("SRC_HTMLDATA") = "N" Then
                    If IsDBNull(dtFormdata.Rows(0).Item("FORMATEDDATA")) = False Then
                        ckFormContent.Text = ConvertRtfToText(dtFormdata.Rows(0).Item("FORMATEDDATA"), False, False)
                    Else
                        ckFormContent.Text = ""
                    End If
                    If IsDBNull(dtFormdata.Rows(0).Item("FORMATEDIMP")) = True Then
                        txtImpression.Text = ""
                    Else
                        ' When hdnHideImpression is "Y", the impression box keeps its current
                        ' text. A DBNull FORMATEDIMP still clears it, because that test comes
                        ' first.
                        If Not hdnHideImpression.Value = "Y" Then
                            txtImpression.Text = ConvertRtfToText(dtFormdata.Rows(0).Item("FORMATEDIMP"), False, False)
                        End If
                    End If
                Else
                    ckFormContent.Text = dtFormdata.Rows(0).Item("FORMATEDDATA").ToString()
                    If IsDBNull(dtFormdata.Rows(0).Item("FORMATEDIMP")) = True Then
                        txtImpression.Text = ""
                    Else
                        If Not hdnHideImpression.Value = "Y" Then
                            txtImpression.Text = dtFormdata.Rows(0).Item("FORMATEDIMP")
                        End If
                    End If
                End If
            Catch ex As Exception
                _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
                RunScript("ShowError('Warning','Failed to Load Template.');")
            End Try
        Finally
            ' This Finally block runs after both a successful load and a failure. It always shows
            ' txtReportNameEdit and re-runs loadTabs on the client.
            txtReportNameEdit.Visible = True
            _genFun.RunScript(Me, "loadTabs();", True)
        End Try
    End Sub
End Class
