' The preview page /Radiology/RadiologyResultPrintPreview.aspx (no markup: rendered by code). It shows, for each
' bill line in Session("PrintData") (put there by the result entry page's Print button), its saved result, ready to print.
Imports System.Globalization
Imports System.Text
Imports System.Web
Imports System.Web.UI
Imports Cylaza.Mediware.CAS.Domain

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class radiology_radiologyresultprintpreview_aspx
        Inherits Page
        Implements SessionState.IRequiresSessionState

        ''' <summary>
        ''' For each print line, looks up the scan number by bill serial, count and procedure code,
        ''' then the saved result for that scan. Only the first row of each lookup is used. A line
        ''' with no scan or no result is skipped silently, so a partly saved batch still prints the
        ''' rest.
        ''' </summary>
        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            Dim html As New StringBuilder()
            ' TryCast gives Nothing when the session entry is missing or is not a DataTable.
            ' Nothing falls through to the "No data" message instead of throwing.
            Dim printData As DataTable = TryCast(Session("PrintData"), DataTable)
            If printData IsNot Nothing Then
                Dim bll As New RadiologyBLL()
                For Each line As DataRow In printData.Rows
                    Dim scan As DataTable = bll.GetScanNo(CStr(line("BmcSlno")), CStr(line("BmcCnt")), CStr(line("PdCode")))
                    If scan.Rows.Count = 0 Then Continue For
                    Dim result As DataTable = bll.GetRadiologyResult(CStr(scan.Rows(0)("scan_no")))
                    If result.Rows.Count = 0 Then Continue For
                    html.Append(ResultHtml(result.Rows(0)))
                Next
            End If
            Response.Write("<!DOCTYPE html><html><head><meta charset=""utf-8""><title>Radiology Result</title></head><body>")
            ' The Print button is written only when at least one result block was built.
            If html.Length = 0 Then
                Response.Write("<p>No data to print.</p>")
            Else
                Response.Write("<input type=""button"" value=""Print"" onclick=""window.print()"">")
                Response.Write(html.ToString())
            End If
            Response.Write("</body></html>")
        End Sub

        ''' <summary>
        ''' Plain fields go through Field and are HTML-encoded. Report and impression go through
        ''' Stored and are written without encoding, because Stored returns either stored HTML or
        ''' HTML converted from RTF. The bill date prints as two-digit day, two-digit month and
        ''' four-digit year with the invariant culture. A null date prints empty.
        ''' </summary>
        Private Shared Function ResultHtml(ByVal r As DataRow) As String
            Dim billDate As String = If(IsDBNull(r("bmd_date")), "", CDate(r("bmd_date")).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture))
            Return "<div class=""result""><table>" &
                   Field("Patient", r("PT_NO") & " " & r("PTC_PTNAME")) & Field("Procedure", r("pdc_desc")) &
                   Field("Bill No", r("bm_no")) & Field("Bill Date", billDate) & "</table>" &
                   "<h3>Report</h3><div class=""report"">" & Stored(r("SCANDATA"), r("SRC_HTMLDATA")) & "</div>" &
                   "<h3>Impression</h3><div class=""impression"">" & Stored(r("IMPRESSION"), r("SRC_HTMLDATA")) & "</div>" &
                   "<p>Radiologist: " & HttpUtility.HtmlEncode(r("Radiologist").ToString()) & "</p></div>"
        End Function

        ''' <summary>
        ''' DBNull.ToString() is an empty string, so a null column renders as an empty cell.
        ''' </summary>
        Private Shared Function Field(ByVal label As String, ByVal value As Object) As String
            Return "<tr><th>" & label & "</th><td>" & HttpUtility.HtmlEncode(value.ToString()) & "</td></tr>"
        End Function

        ''' <summary>
        ''' Null or empty text gives an empty block. The flag must be exactly "Y" (case-sensitive)
        ''' for the text to be passed through as HTML. Any other flag value, including "y", sends
        ''' the text through RtfPipe as RTF.
        ''' </summary>
        Private Shared Function Stored(ByVal text As Object, ByVal htmlData As Object) As String
            If IsDBNull(text) OrElse text.ToString() = "" Then Return ""
            If htmlData.ToString() = "Y" Then Return text.ToString()
            Return RtfPipe.Rtf.ToHtml(text.ToString())
        End Function
    End Class

End Namespace
