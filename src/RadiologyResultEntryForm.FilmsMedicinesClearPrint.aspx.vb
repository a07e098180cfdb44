' Handles the postback commands of a radiology result entry page's film list and medicine list,
' plus its Clear and Print buttons. Neither list is kept on the server between requests. On each
' command the handler rebuilds a DataTable from the hidden inputs of the repeater's current items,
' changes it, and binds it back. The repeater's last control is the entry row. EditItem copies a
' listed row into it and sets hdnMode, and the next AddRow reads that flag to update the row in
' place. Deleting a saved row keeps it flagged Removed=1, and the ItemDataBound handlers then hide
' it.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Reflection
Imports System.Web
Imports System.Web.Services
Imports System.Web.Script.Services
Imports System.IO
Imports System.Web.UI.WebControls.WebControl
Imports CKEditor.NET

Partial Class Radiology_ResultEntryForm
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Rebuilds the film list from the posted repeater items and applies the command in
    ''' e.CommandName. The tabs script queued at the end runs for every case that does not leave
    ''' early, and the early exits queue it themselves.
    ''' </summary>
    Protected Sub rptFilimDetails_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles rptFilimDetails.ItemCommand

        Dim drReportRow As DataRow
        Dim dtReportDetails As DataTable

        ' The columns are added without a type, so they hold strings. The Select filters below
        ' compare Saved and Removed as "0" and "1".
        dtReportDetails = New DataTable()
        _genFun.CheckSession()
        dtReportDetails.Columns.Add("FLC_DESC")
        dtReportDetails.Columns.Add("FL_CODE")
        dtReportDetails.Columns.Add("FLN_USED")
        dtReportDetails.Columns.Add("FLN_WASTED")
        dtReportDetails.Columns.Add("Saved")
        dtReportDetails.Columns.Add("Removed")
        Dim i As Integer

        Try
            Select Case e.CommandName
                Case "AddRow"

                    Dim lastRow As System.Web.UI.Control
                    ' The repeater's last control is taken as the footer item that holds the entry
                    ' inputs. This depends on the footer being rendered after all data items.
                    lastRow = rptFilimDetails.Controls(rptFilimDetails.Controls.Count - 1).Controls(0)

                    ' The add is refused when the entry row's hidden code is empty, even if the
                    ' name box has text. Only the hidden code identifies the film.
                    If CType(lastRow.FindControl("hidFilimCode"), HtmlInputHidden).Value = "" Then
                        _genFun.RunScript(Me, "ShowError('Warning','Please Select a Valid Film');", False)

                        Dim TxtIt As HtmlInputText
                        TxtIt = CType(lastRow.FindControl("txtFilim"), HtmlInputText)
                        TxtIt.Focus()

                        _genFun.RunScript(Me, "loadTabs();Tab2Selection();", True)
                        Exit Sub
                    End If
                    lastRow = Nothing

                    ' Every posted item is copied, including hidden Removed=1 rows, so
                    ' saved-but-removed films survive the rebind.
                    For i = 0 To rptFilimDetails.Items.Count - 1
                        drReportRow = dtReportDetails.NewRow()
                        drReportRow("FLC_DESC") = CType(rptFilimDetails.Items(i).FindControl("hidFilimName"), HtmlInputHidden).Value
                        drReportRow("FL_CODE") = CType(rptFilimDetails.Items(i).FindControl("hidFilimCode"), HtmlInputHidden).Value
                        drReportRow("FLN_USED") = CType(rptFilimDetails.Items(i).FindControl("hidFilimUsed"), HtmlInputHidden).Value
                        drReportRow("FLN_WASTED") = CType(rptFilimDetails.Items(i).FindControl("hidFilimWasted"), HtmlInputHidden).Value
                        drReportRow("Saved") = CType(rptFilimDetails.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value
                        drReportRow("Removed") = CType(rptFilimDetails.Items(i).FindControl("hidRemoved"), HtmlInputHidden).Value
                        dtReportDetails.Rows.Add(drReportRow)
                    Next
                    Dim lastRowdup As Control
                    lastRowdup = rptFilimDetails.Controls(rptFilimDetails.Controls.Count - 1).Controls(0)

                    ' In edit mode, when the entry row's code is already listed, the listed row that
                    ' is not removed is reused and its fields are overwritten below instead of adding a new one.
                    ' The flag is then cleared so the next add is a plain add. The medicine and
                    ' contrast rows set hdnMode to their own values, "M" and "C".
                    If (dtReportDetails.Select("FL_CODE='" & CType(lastRowdup.FindControl("hidFilimCode"), HtmlInputHidden).Value & "'").Count <> 0) And (hdnMode.Value = "E") Then
                        hdnMode.Value = ""
                        drReportRow = dtReportDetails.Select("FL_CODE='" & CType(lastRowdup.FindControl("hidFilimCode"), HtmlInputHidden).Value & "' AND Removed<>1").FirstOrDefault
                    Else
                        ' Outside edit mode, a new row is made when the code is not listed, or
                        ' when any listed row with that code has Removed=1. For example, a saved
                        ' film deleted earlier can be added again as a fresh row beside its
                        ' removed copy. A code that is listed only as active rows is refused as a
                        ' duplicate.
                        If (dtReportDetails.Select("FL_CODE='" & CType(lastRowdup.FindControl("hidFilimCode"), HtmlInputHidden).Value & "'").Count = 0) Or (dtReportDetails.Select("FL_CODE='" & CType(lastRowdup.FindControl("hidFilimCode"), HtmlInputHidden).Value & "' AND Removed=1").Count <> 0) Then
                            drReportRow = dtReportDetails.NewRow()
                            ' New rows start with Saved=0, so a later DeleteItem drops them
                            ' outright instead of flagging them.
                            drReportRow("Saved") = 0
                            drReportRow("Removed") = 0
                        Else
                            _genFun.RunScript(Me, "ShowError('Warning','Film Already added');", False)
                            _genFun.RunScript(Me, "loadTabs();Tab2Selection();", True)
                            Dim ItText As HtmlInputText
                            ItText = CType(lastRowdup.FindControl("txtFilim"), HtmlInputText)
                            ItText.Focus()
                            Exit Sub
                        End If
                    End If
                    ' The description comes from the visible entry box, while listed rows carry it
                    ' in hidFilimName. Used and wasted counts are stored as typed, without numeric
                    ' checks here.
                    drReportRow("FLC_DESC") = CType(lastRowdup.FindControl("txtFilim"), HtmlInputText).Value
                    drReportRow("FL_CODE") = CType(lastRowdup.FindControl("hidFilimCode"), HtmlInputHidden).Value
                    drReportRow("FLN_USED") = CType(lastRowdup.FindControl("txtnoFilmUsed"), HtmlInputText).Value
                    drReportRow("FLN_WASTED") = CType(lastRowdup.FindControl("txtnoFilmWasted"), HtmlInputText).Value
                    ' Only a new row is added; an edited row is already in the table.
                    If drReportRow.RowState = DataRowState.Detached Then
                        dtReportDetails.Rows.Add(drReportRow)
                    End If

                    Dim TxtBox As HtmlInputText
                    TxtBox = CType(lastRowdup.FindControl("txtFilim"), HtmlInputText)
                    TxtBox.Focus()

                    lastRowdup = Nothing
                    ' Binding replaces all repeater items with the table's rows, so from here the
                    ' table is the only copy of the list. The entry row is rendered again by the
                    ' footer template.
                    dtReportDetails.AcceptChanges()
                    rptFilimDetails.DataSource = dtReportDetails
                    rptFilimDetails.DataBind()
                    _genFun.RunScript(Me, "$('#rptFilimDetails_txtFilim').focus();", True)
                Case "EditItem"
                    ' Sets edit mode for films. No rebind happens here, so the listed rows stay as
                    ' posted and only the entry row is filled.
                    hdnMode.Value = "E"
                    dtReportDetails.Clear()
                    For i = 0 To rptFilimDetails.Items.Count - 1
                        ' CommandArgument is matched as a string against each item's hidItemSlno.
                        ' The matching item's hidden values are copied into the entry row.
                        If e.CommandArgument = CType(rptFilimDetails.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value Then
                            Dim lastRows As Control
                            lastRows = rptFilimDetails.Controls(rptFilimDetails.Controls.Count - 1).Controls(0)
                            CType(lastRows.FindControl("txtFilim"), HtmlInputText).Value = CType(rptFilimDetails.Items(i).FindControl("hidFilimName"), HtmlInputHidden).Value
                            CType(lastRows.FindControl("hidFilimCode"), HtmlInputHidden).Value = CType(rptFilimDetails.Items(i).FindControl("hidFilimCode"), HtmlInputHidden).Value
                            CType(lastRows.FindControl("txtnoFilmUsed"), HtmlInputText).Value = CType(rptFilimDetails.Items(i).FindControl("hidFilimUsed"), HtmlInputHidden).Value.Trim
                            CType(lastRows.FindControl("txtnoFilmWasted"), HtmlInputText).Value = CType(rptFilimDetails.Items(i).FindControl("hidFilimWasted"), HtmlInputHidden).Value.Trim
                            ' Disabling the name box keeps the film fixed while editing. The
                            ' following AddRow can then match the same code against the listed
                            ' row, and only the counts change.
                            CType(lastRows.FindControl("txtFilim"), HtmlInputText).Disabled = True
                            lastRows = Nothing
                        End If
                    Next
                Case "DeleteItem"
                    dtReportDetails.Clear()
                    ' Keeps every item except the target, and keeps the target too when it is
                    ' saved (hidSaved=1). VB's Or evaluates both sides, so hidSaved is converted
                    ' for every item. Example: slno 1 saved and slno 2 unsaved; deleting 1 keeps
                    ' both with 1 flagged Removed, while deleting 2 leaves only 1.
                    For i = 0 To rptFilimDetails.Items.Count - 1
                        If e.CommandArgument <> CType(rptFilimDetails.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value Or CDbl(CType(rptFilimDetails.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value) = 1 Then
                            drReportRow = dtReportDetails.NewRow()
                            drReportRow("FLC_DESC") = CType(rptFilimDetails.Items(i).FindControl("hidFilimName"), HtmlInputHidden).Value
                            drReportRow("FL_CODE") = CType(rptFilimDetails.Items(i).FindControl("hidFilimCode"), HtmlInputHidden).Value
                            drReportRow("FLN_USED") = CType(rptFilimDetails.Items(i).FindControl("hidFilimUsed"), HtmlInputHidden).Value
                            drReportRow("FLN_WASTED") = CType(rptFilimDetails.Items(i).FindControl("hidFilimWasted"), HtmlInputHidden).Value
                            drReportRow("Saved") = CType(rptFilimDetails.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value
                            ' Only the target gets Removed=1, while other rows keep their posted
                            ' flag. ItemDataBound then hides the target, and it stays in the table
                            ' for saving.
                            If e.CommandArgument = CType(rptFilimDetails.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value Then
                                drReportRow("Removed") = 1
                            Else
                                drReportRow("Removed") = CType(rptFilimDetails.Items(i).FindControl("hidRemoved"), HtmlInputHidden).Value
                            End If
                            dtReportDetails.Rows.Add(drReportRow)
                        End If
                    Next
                    dtReportDetails.AcceptChanges()
                    rptFilimDetails.DataSource = dtReportDetails
                    rptFilimDetails.DataBind()
                ' Empties the entry row and ends edit mode without rebinding, so the listed rows are untouched.
                Case "ClearItem"
                    hdnMode.Value = ""
                    Dim lastRow As System.Web.UI.Control
                    lastRow = rptFilimDetails.Controls(rptFilimDetails.Controls.Count - 1).Controls(0)
                    CType(lastRow.FindControl("txtFilim"), HtmlInputText).Value = String.Empty
                    CType(lastRow.FindControl("hidFilimCode"), HtmlInputHidden).Value = String.Empty
                    CType(lastRow.FindControl("txtnoFilmUsed"), HtmlInputText).Value = String.Empty
                    CType(lastRow.FindControl("txtnoFilmWasted"), HtmlInputText).Value = String.Empty
                    ' Re-enables the name box that EditItem disabled, so a different film can be
                    ' chosen again.
                    CType(lastRow.FindControl("txtFilim"), HtmlInputText).Disabled = False
                    lastRow = Nothing
            End Select
        Catch ex As Exception
            ' Exceptions from any case are logged with the method name and request URL. The user
            ' sees a generic warning, and the list is not rebound.
            _genFun.AddToLogFile("Method : " & MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFun.RunScript(Me, "ShowError('Warning','Error on add or edit filim details');", True)

        End Try
        ' Runs after the Select and after the Catch, so the tab script is queued even after an
        ' error.
        _genFun.RunScript(Me, "loadTabs();Tab2Selection();", True)
    End Sub

    ''' <summary>
    ''' Hides data items whose hidRemoved is 1. Header and footer are skipped by the item type
    ''' check, so the entry row always shows. CDbl needs the hidden value to be numeric at bind
    ''' time.
    ''' </summary>
    Protected Sub rptFilimDetails_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.RepeaterItemEventArgs) Handles rptFilimDetails.ItemDataBound
        If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem Then
            If CDbl(CType(e.Item.FindControl("hidRemoved"), HtmlInputHidden).Value) = 1 Then
                e.Item.Visible = False
            End If

        End If
    End Sub

    ''' <summary>
    ''' Resets the report fields and empties all three lists. The repeaters are bound to a table
    ''' with no rows, so only their header and footer remain.
    ''' </summary>
    Protected Sub btnClear_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.ServerClick
        txtReportNameEdit.Value = ""
        hidFormCode.Value = ""
        txtImpression.Text = ""
        ckFormContent.Text = ""
        txtReportNameEdit.Value = ""
        hdnReportId.Value = ""
        txtMachineName.Value = ""
        hidMachineCode.Value = ""
        txtRadiolgist.Value = ""
        hidRadiologist.Value = ""
        txtRemarks.Value = ""
        txtCount.Value = 0
        ' A table without columns or rows is enough here, because binding it creates no data items
        ' and the ItemDataBound handlers never read a hidden field.
        Dim dtDt As New DataTable
        rptContrastDetails.DataSource = dtDt
        rptContrastDetails.DataBind()
        rptFilimDetails.DataSource = dtDt
        rptFilimDetails.DataBind()
        RptMedication.DataSource = dtDt
        RptMedication.DataBind()

        txtAneasTypes.Value = ""
        txtAnesthesiologist.Value = ""
        hidAnTypeCode.Value = ""

        chkAnaesReq.Checked = False
        txtAnaesRemarks.Value = ""
        chkOnCall.Checked = False
        chkProvResult.Checked = False

        _genFun.RunScript(Me, "loadTabs();", True)

    End Sub

    ''' <summary>
    ''' Builds a one-row table describing the report to print, stores it in session, and queues a
    ''' client call that opens the preview URL.
    ''' </summary>
    Protected Sub btnPrint_ServerClick(sender As Object, e As EventArgs) Handles btnPrint.ServerClick
        Try
            Dim PrintData As String
            PrintData = ""
            Dim Bmcnt() As String
            Dim Bmslno() As String
            Dim PDcode() As String
            Dim dtPrint As New DataTable
            dtPrint.Columns.Add("BmcSlno")
            dtPrint.Columns.Add("BmcCnt")
            dtPrint.Columns.Add("BmNo")
            dtPrint.Columns.Add("PdCode")
            dtPrint.Columns.Add("PdSubCode")
            dtPrint.Columns.Add("REPTYPE")
            dtPrint.Columns.Add("PGCODE")
            ' Each hidden field may hold a comma-separated list with quoted entries, and only the
            ' first entry is used. Splitting an empty string yields one empty element, so index 0
            ' exists even when a field is blank.
            Bmcnt = HidBmcCnt.Value.Trim.Split(","c)
            Bmslno = HidBmcSlno.Value.Trim.Split(","c)
            PDcode = HidPD_CODE.Value.Trim.Split(","c)
            Dim dRow As DataRow = dtPrint.NewRow()
            ' Quotes are stripped from the first entry. For example, HidBmcSlno "'12','15'" gives
            ' "12" here.
            dRow("BmcSlno") = Bmslno(0).Replace("'", "")
            dRow("BmcCnt") = Bmcnt(0).Replace("'", "")
            dRow("BmNo") = DivBillNo.InnerText.Trim()
            dRow("PdCode") = PDcode(0).Replace("'", "")
            ' PdSubCode takes the whole trimmed HidPD_CODE value, not just its first entry.
            dRow("PdSubCode") = HidPD_CODE.Value.Trim
            dRow("REPTYPE") = "R"
            dRow("PGCODE") = hidpgCode.Value.Trim
            dtPrint.Rows.Add(dRow)
            ' The query string carries only the first slno and count. The remaining values travel
            ' in the session table stored next.
            PrintData = "RadiologyResultPrintPreview.aspx?Page=ResultPreview&PrintStat=N" + "&BmcSlno=" + Bmslno(0).Replace("'", "") + "&BmcCnt=" + Bmcnt(0).Replace("'", "") + ""
            Session("PrintData") = dtPrint
            If dtPrint.Rows.Count > 0 Then
                _genFun.RunScript(Me, "PrintPreview('" + PrintData + "');", True)
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFun.RunScript(Me, "ShowError('Warning','Something Wrong Happens ');", True)
        Finally
            ' The Finally block queues the tabs script on both success and failure, after any
            ' preview or error script.
            _genFun.RunScript(Me, "loadTabs();", True)
        End Try
    End Sub

    ''' <summary>
    ''' Same rebuild, change and rebind cycle as the film handler, for medicines. Rows also carry
    ''' RMN_SLNO and a given flag taken from a checkbox. Each case queues the tabs script itself,
    ''' and there is no shared call after the Select.
    ''' </summary>
    Protected Sub RptMedication_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles RptMedication.ItemCommand
        Dim drReportRow As DataRow
        Dim dtReportDetails As DataTable

        dtReportDetails = New DataTable()
        dtReportDetails.Columns.Add("ItemName")
        dtReportDetails.Columns.Add("ItemCode")
        dtReportDetails.Columns.Add("ItemRemarks")
        dtReportDetails.Columns.Add("ITChecked")
        dtReportDetails.Columns.Add("Saved")
        dtReportDetails.Columns.Add("Removed")
        dtReportDetails.Columns.Add("RMN_SLNO")
        Dim i As Integer

        Try
            Select Case e.CommandName
                Case "AddRow"

                    Dim lastRow As System.Web.UI.Control
                    ' The footer item is again found as the repeater's last control. Its hidden
                    ' medicine code must be set for the add to go ahead.
                    lastRow = RptMedication.Controls(RptMedication.Controls.Count - 1).Controls(0)

                    If CType(lastRow.FindControl("hidMedicineCode"), HtmlInputHidden).Value = "" Then
                        _genFun.RunScript(Me, "ShowError('Warning','Please Select a Valid Medicine');", False)

                        Dim TxtIt As HtmlInputText
                        TxtIt = CType(lastRow.FindControl("txtMedicineName"), HtmlInputText)
                        TxtIt.Focus()

                        _genFun.RunScript(Me, "loadTabs();Tab2Selection();", True)
                        Exit Sub
                    End If
                    lastRow = Nothing

                    For i = 0 To RptMedication.Items.Count - 1
                        drReportRow = dtReportDetails.NewRow()
                        drReportRow("ItemName") = CType(RptMedication.Items(i).FindControl("hidITMedicineName"), HtmlInputHidden).Value
                        drReportRow("ItemCode") = CType(RptMedication.Items(i).FindControl("hidITMedicineCode"), HtmlInputHidden).Value
                        drReportRow("ItemRemarks") = CType(RptMedication.Items(i).FindControl("hidItRemarks"), HtmlInputHidden).Value
                        ' The given state is read from the item's checkbox rather than a hidden
                        ' field, and stored as "Y" or "N".
                        drReportRow("ITChecked") = IIf(CType(RptMedication.Items(i).FindControl("chkITMedGiven"), HtmlInputCheckBox).Checked = True, "Y", "N")
                        drReportRow("Saved") = CType(RptMedication.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value
                        drReportRow("Removed") = CType(RptMedication.Items(i).FindControl("hidRemoved"), HtmlInputHidden).Value
                        ' RMN_SLNO is carried through unchanged, so rows loaded earlier keep their
                        ' number across rebinds.
                        drReportRow("RMN_SLNO") = CType(RptMedication.Items(i).FindControl("hidrmnslno"), HtmlInputHidden).Value
                        dtReportDetails.Rows.Add(drReportRow)
                    Next
                    Dim lastRowdup As Control
                    lastRowdup = RptMedication.Controls(RptMedication.Controls.Count - 1).Controls(0)

                    ' Same edit-mode rule as for films: with hdnMode "M" and the code present, the
                    ' listed row that is not removed is updated in place and the flag is cleared. The films
                    ' share hdnMode with their own value "E".
                    If (dtReportDetails.Select("ItemCode='" & CType(lastRowdup.FindControl("hidMedicineCode"), HtmlInputHidden).Value & "'").Count <> 0) And (hdnMode.Value = "M") Then
                        hdnMode.Value = ""
                        drReportRow = dtReportDetails.Select("ItemCode='" & CType(lastRowdup.FindControl("hidMedicineCode"), HtmlInputHidden).Value & "' AND Removed<>1").FirstOrDefault
                    Else
                        ' Outside edit mode, the medicine is added as new when the code is not
                        ' listed or any listed row with it has Removed=1. Otherwise it is refused
                        ' as a duplicate.
                        If (dtReportDetails.Select("ItemCode='" & CType(lastRowdup.FindControl("hidMedicineCode"), HtmlInputHidden).Value & "'").Count = 0) Or (dtReportDetails.Select("ItemCode='" & CType(lastRowdup.FindControl("hidMedicineCode"), HtmlInputHidden).Value & "' AND Removed=1").Count <> 0) Then
                            drReportRow = dtReportDetails.NewRow()
                            drReportRow("Saved") = 0
                            drReportRow("Removed") = 0
                            ' A new medicine gets RMN_SLNO 0, alongside Saved and Removed 0.
                            drReportRow("RMN_SLNO") = 0
                        Else
                            _genFun.RunScript(Me, "ShowError('Warning','Medicine Already added');", False)
                            _genFun.RunScript(Me, "loadTabs();Tab2Selection();", True)
                            Dim ItText As HtmlInputText
                            ItText = CType(lastRowdup.FindControl("txtMedicineName"), HtmlInputText)
                            ItText.Focus()
                            Exit Sub
                        End If
                    End If
                    drReportRow("ItemName") = CType(lastRowdup.FindControl("txtMedicineName"), HtmlInputText).Value
                    drReportRow("ItemCode") = CType(lastRowdup.FindControl("hidMedicineCode"), HtmlInputHidden).Value
                    ' Remarks come from a text area in the entry row, while listed rows keep them
                    ' in hidItRemarks.
                    drReportRow("ItemRemarks") = CType(lastRowdup.FindControl("txtMedremarks"), HtmlTextArea).Value

                    drReportRow("ITChecked") = IIf(CType(lastRowdup.FindControl("chkMedGiven"), HtmlInputCheckBox).Checked = True, "Y", "N")

                    ' A reused row is already attached to the table, so only a detached new row is
                    ' added.
                    If drReportRow.RowState = DataRowState.Detached Then
                        dtReportDetails.Rows.Add(drReportRow)
                    End If

                    Dim TxtBox As HtmlInputText
                    TxtBox = CType(lastRowdup.FindControl("txtMedicineName"), HtmlInputText)
                    TxtBox.Focus()

                    lastRowdup = Nothing
                    dtReportDetails.AcceptChanges()
                    RptMedication.DataSource = dtReportDetails
                    RptMedication.DataBind()
                    ' Focuses the entry box by its rendered client id after the rebind, in
                    ' addition to the server-side Focus call.
                    _genFun.RunScript(Me, "$('#RptMedication_txtMedicineName').focus();", True)

                    _genFun.RunScript(Me, "loadTabs();Tab2Selection();", True)

                Case "EditItem"
                    ' Sets the medicine edit flag, which replaces any film edit flag still pending
                    ' in hdnMode.
                    hdnMode.Value = "M"
                    dtReportDetails.Clear()
                    For i = 0 To RptMedication.Items.Count - 1
                        If e.CommandArgument = CType(RptMedication.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value Then
                            Dim lastRows As Control
                            lastRows = RptMedication.Controls(RptMedication.Controls.Count - 1).Controls(0)
                            CType(lastRows.FindControl("txtMedicineName"), HtmlInputText).Value = CType(RptMedication.Items(i).FindControl("hidITMedicineName"), HtmlInputHidden).Value
                            CType(lastRows.FindControl("hidMedicineCode"), HtmlInputHidden).Value = CType(RptMedication.Items(i).FindControl("hidITMedicineCode"), HtmlInputHidden).Value
                            CType(lastRows.FindControl("txtMedremarks"), HtmlTextArea).Value = CType(RptMedication.Items(i).FindControl("hidItRemarks"), HtmlInputHidden).Value.Trim
                            ' The given checkbox is copied from the listed item's checkbox, so the
                            ' edit starts with the same Y/N state.
                            CType(lastRows.FindControl("chkMedGiven"), HtmlInputCheckBox).Checked = CType(RptMedication.Items(i).FindControl("chkITMedGiven"), HtmlInputCheckBox).Checked

                            CType(lastRows.FindControl("txtMedicineName"), HtmlInputText).Disabled = True
                            lastRows = Nothing

                        End If

                    Next

                    _genFun.RunScript(Me, "loadTabs();Tab2Selection();", True)
                Case "DeleteItem"
                    dtReportDetails.Clear()
                    For i = 0 To RptMedication.Items.Count - 1
                        ' Same delete rule as for films: unsaved targets are dropped and saved
                        ' targets are kept with Removed=1. RMN_SLNO is copied for every kept row.
                        If e.CommandArgument <> CType(RptMedication.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value Or CDbl(CType(RptMedication.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value) = 1 Then
                            drReportRow = dtReportDetails.NewRow()
                            drReportRow("ItemName") = CType(RptMedication.Items(i).FindControl("hidITMedicineName"), HtmlInputHidden).Value
                            drReportRow("ItemCode") = CType(RptMedication.Items(i).FindControl("hidITMedicineCode"), HtmlInputHidden).Value
                            drReportRow("ItemRemarks") = CType(RptMedication.Items(i).FindControl("hidItRemarks"), HtmlInputHidden).Value
                            drReportRow("ITChecked") = IIf(CType(RptMedication.Items(i).FindControl("chkITMedGiven"), HtmlInputCheckBox).Checked = True, "Y", "N")
                            drReportRow("Saved") = CType(RptMedication.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value

                            If e.CommandArgument = CType(RptMedication.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value Then
                                drReportRow("Removed") = 1
                            Else
                                drReportRow("Removed") = CType(RptMedication.Items(i).FindControl("hidRemoved"), HtmlInputHidden).Value
                            End If
                            drReportRow("RMN_SLNO") = CType(RptMedication.Items(i).FindControl("hidrmnslno"), HtmlInputHidden).Value
                            dtReportDetails.Rows.Add(drReportRow)
                        End If
                    Next
                    dtReportDetails.AcceptChanges()
                    RptMedication.DataSource = dtReportDetails
                    RptMedication.DataBind()
                    _genFun.RunScript(Me, "loadTabs();Tab2Selection();", True)
                Case "ClearItem"
                    ' Clears the edit flag and empties the entry row without rebinding, so listed
                    ' medicines are left as posted.
                    hdnMode.Value = ""
                    Dim lastRow As System.Web.UI.Control
                    lastRow = RptMedication.Controls(RptMedication.Controls.Count - 1).Controls(0)
                    CType(lastRow.FindControl("txtMedicineName"), HtmlInputText).Value = String.Empty
                    CType(lastRow.FindControl("hidMedicineCode"), HtmlInputHidden).Value = String.Empty
                    CType(lastRow.FindControl("txtMedremarks"), HtmlTextArea).Value = String.Empty
                    CType(lastRow.FindControl("chkMedGiven"), HtmlInputCheckBox).Checked = False
                    CType(lastRow.FindControl("txtMedicineName"), HtmlInputText).Disabled = False

                    lastRow = Nothing
                    _genFun.RunScript(Me, "loadTabs();Tab2Selection();", True)

            End Select
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            ' On any exception the tabs script is queued together with the warning, since the
            ' per-case calls may not have run.
            _genFun.RunScript(Me, "ShowError('Warning','Error on add or edit medicine details');loadTabs();Tab2Selection();", True)
        End Try

    End Sub

    ''' <summary>
    ''' Mirrors the film handler. Data items flagged Removed=1 are hidden, and the footer entry row
    ''' is never affected.
    ''' </summary>
    Protected Sub RptMedication_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.RepeaterItemEventArgs) Handles RptMedication.ItemDataBound
        If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem Then
            If CDbl(CType(e.Item.FindControl("hidRemoved"), HtmlInputHidden).Value) = 1 Then
                e.Item.Visible = False
            End If

        End If
    End Sub

End Class
