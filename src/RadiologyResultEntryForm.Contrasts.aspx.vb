Imports System.Reflection
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Partial Public Class Radiology_ResultEntryForm
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Add, edit, delete and clear for the contrast agent rows, the same flow as the film rows: the
    ''' list is rebuilt from the repeater's hidden fields on every command, and a saved row that is
    ''' deleted stays in the list, hidden, with Removed=1.
    ''' </summary>
    Protected Sub rptContrastDetails_ItemCommand(ByVal source As Object, ByVal e As RepeaterCommandEventArgs) Handles rptContrastDetails.ItemCommand
        ' The columns are added by name with no type, so every value is stored as text, and
        ' ContrastRow fills them by the same names.
        Dim drReportRow As DataRow
        Dim dtReportDetails As New DataTable()
        _genFun.CheckSession()
        dtReportDetails.Columns.Add("pdc_desc")
        dtReportDetails.Columns.Add("rcc_contrastpdcode")
        dtReportDetails.Columns.Add("RCC_REACTION")
        dtReportDetails.Columns.Add("Saved")
        dtReportDetails.Columns.Add("Removed")
        ' Holds the footer's entry row. It is found once, outside the Try, and every command below
        ' uses it.
        Dim lastRow As Control = rptContrastDetails.Controls(rptContrastDetails.Controls.Count - 1).Controls(0)
        Try
            Select Case e.CommandName
                Case "AddRow"
                    Dim sCode As String = CType(lastRow.FindControl("hidContrastAgent"), HtmlInputHidden).Value
                    ' An empty hidden code means no agent was picked from the list. The add is
                    ' refused and the tab scripts are sent here because Exit Sub skips the final
                    ' call.
                    If sCode = "" Then
                        _genFun.RunScript(Me, "ShowError('Warning','Please Select a Valid Contrast Agent');", False)
                        CType(lastRow.FindControl("txtContrastAgent"), HtmlInputText).Focus()
                        _genFun.RunScript(Me, "loadTabs();Tab2Selection();", True)
                        Exit Sub
                    End If
                    ' Every item is copied, hidden removed rows included, because rebinding from
                    ' this table replaces the repeater's whole list.
                    For i As Integer = 0 To rptContrastDetails.Items.Count - 1
                        dtReportDetails.Rows.Add(ContrastRow(dtReportDetails, rptContrastDetails.Items(i)))
                    Next
                    ' Quotes are doubled for the filter, so a code such as A'B is matched as
                    ' 'A''B'. The match ignores rows with Removed=1, so adding back a deleted
                    ' saved agent makes a new row while the old one stays hidden.
                    If dtReportDetails.Select("rcc_contrastpdcode='" & sCode.Replace("'", "''") & "' AND Removed<>1").Count = 0 Then
                        drReportRow = dtReportDetails.NewRow()
                        drReportRow("Saved") = 0
                        drReportRow("Removed") = 0
                        dtReportDetails.Rows.Add(drReportRow)
                    ElseIf hdnMode.Value = "C" Then
                        hdnMode.Value = ""
                        drReportRow = dtReportDetails.Select("rcc_contrastpdcode='" & sCode.Replace("'", "''") & "' AND Removed<>1").First()
                    Else
                        ' The code is already listed and no edit is under way, so the duplicate is
                        ' refused.
                        _genFun.RunScript(Me, "ShowError('Warning','Contrast Agent Already added');", False)
                        CType(lastRow.FindControl("txtContrastAgent"), HtmlInputText).Focus()
                        _genFun.RunScript(Me, "loadTabs();Tab2Selection();", True)
                        Exit Sub
                    End If
                    ' These values go to the new row, which is already in the table, or overwrite
                    ' the reused row. A reused row keeps its own Saved and Removed values.
                    drReportRow("pdc_desc") = CType(lastRow.FindControl("txtContrastAgent"), HtmlInputText).Value
                    drReportRow("rcc_contrastpdcode") = sCode
                    drReportRow("RCC_REACTION") = CType(lastRow.FindControl("CmbReaction"), HtmlSelect).Value
                    rptContrastDetails.DataSource = dtReportDetails
                    rptContrastDetails.DataBind()
                Case "EditItem"
                    ' hdnMode is shared with the film and medicine rows, which use "E" and "M".
                    ' "C" marks a contrast edit for the next AddRow.
                    hdnMode.Value = "C"
                    For Each item As RepeaterItem In rptContrastDetails.Items
                        If e.CommandArgument = CType(item.FindControl("hidItemSlno"), HtmlInputHidden).Value Then
                            CType(lastRow.FindControl("txtContrastAgent"), HtmlInputText).Value = CType(item.FindControl("hidContrastName"), HtmlInputHidden).Value
                            CType(lastRow.FindControl("hidContrastAgent"), HtmlInputHidden).Value = CType(item.FindControl("hidContrastPdCode"), HtmlInputHidden).Value
                            CType(lastRow.FindControl("CmbReaction"), HtmlSelect).Value = CType(item.FindControl("hidReaction"), HtmlInputHidden).Value
                            ' The agent box is disabled so the code cannot change, and AddRow then
                            ' updates the same row.
                            CType(lastRow.FindControl("txtContrastAgent"), HtmlInputText).Disabled = True
                        End If
                    Next
                Case "DeleteItem"
                    For Each item As RepeaterItem In rptContrastDetails.Items
                        Dim isTarget As Boolean = e.CommandArgument = CType(item.FindControl("hidItemSlno"), HtmlInputHidden).Value
                        ' Or does not short-circuit, so CDbl runs on every item's hidSaved and
                        ' each one must hold a number. A target with Saved "0" fails both tests
                        ' and is dropped. A target with Saved "1" is kept and marked Removed=1.
                        If Not isTarget Or CDbl(CType(item.FindControl("hidSaved"), HtmlInputHidden).Value) = 1 Then
                            drReportRow = ContrastRow(dtReportDetails, item)
                            If isTarget Then drReportRow("Removed") = 1
                            dtReportDetails.Rows.Add(drReportRow)
                        End If
                    Next
                    rptContrastDetails.DataSource = dtReportDetails
                    rptContrastDetails.DataBind()
                ' Only the entry row is reset. There is no rebind, so the listed rows stay as they
                ' are.
                Case "ClearItem"
                    hdnMode.Value = ""
                    CType(lastRow.FindControl("txtContrastAgent"), HtmlInputText).Value = String.Empty
                    CType(lastRow.FindControl("hidContrastAgent"), HtmlInputHidden).Value = String.Empty
                    CType(lastRow.FindControl("CmbReaction"), HtmlSelect).Value = "N"
                    CType(lastRow.FindControl("txtContrastAgent"), HtmlInputText).Disabled = False
            End Select
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFun.RunScript(Me, "ShowError('Warning','Error on add or edit contrast details');", True)
        End Try
        ' Sent after every command that reaches here, including after an error.
        _genFun.RunScript(Me, "loadTabs();Tab2Selection();", True)
    End Sub

    ''' <summary>
    ''' Returns a detached row built from one item's hidden fields. The caller adds it, sometimes
    ''' after setting Removed.
    ''' </summary>
    Private Function ContrastRow(ByVal table As DataTable, ByVal item As RepeaterItem) As DataRow
        Dim row As DataRow = table.NewRow()
        row("pdc_desc") = CType(item.FindControl("hidContrastName"), HtmlInputHidden).Value
        row("rcc_contrastpdcode") = CType(item.FindControl("hidContrastPdCode"), HtmlInputHidden).Value
        row("RCC_REACTION") = CType(item.FindControl("hidReaction"), HtmlInputHidden).Value
        row("Saved") = CType(item.FindControl("hidSaved"), HtmlInputHidden).Value
        row("Removed") = CType(item.FindControl("hidRemoved"), HtmlInputHidden).Value
        Return row
    End Function

    Protected Sub rptContrastDetails_ItemDataBound(ByVal sender As Object, ByVal e As RepeaterItemEventArgs) Handles rptContrastDetails.ItemDataBound
        If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem Then
            ' Removed rows stay in the repeater's state but are not shown. CDbl needs hidRemoved
            ' to hold a number.
            If CDbl(CType(e.Item.FindControl("hidRemoved"), HtmlInputHidden).Value) = 1 Then
                e.Item.Visible = False
            End If
        ElseIf e.Item.ItemType = ListItemType.Footer Then
            ' Mono's HtmlSelect drops the options of its markup when the repeater binds it.
            Dim reaction As HtmlSelect = CType(e.Item.FindControl("CmbReaction"), HtmlSelect)
            ' The values N and Y match what ClearItem selects and what RCC_REACTION stores.
            If reaction.Items.Count = 0 Then reaction.Items.AddRange({New ListItem("No", "N"), New ListItem("Yes", "Y")})
        End If
    End Sub
End Class
