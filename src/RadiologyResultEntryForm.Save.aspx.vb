Option Explicit On
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Data.SqlClient
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports System.IO
Imports System.Data
Imports System.Environment
Imports System.Math
Imports System.Web.Services
Imports System.Configuration.ConfigurationSettings
Imports CKEditor.NET

Partial Public Class Radiology_ResultEntryForm
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Registers a client script block under a key built from the current time to the second plus a
    ''' Rnd value. ASP.NET keeps only the first block for a given type and key, so the random part
    ''' is what lets two calls in the same request, such as those after a save, both reach the page.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String)
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType, Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub
    ''' <summary>
    ''' Returns False at the first rule that fails, so only one warning is shown per attempt. A
    ''' field counts as missing when either the visible text or its hidden code is blank.
    ''' </summary>
    Private Function validateFunction() As Boolean
        ' The report check applies only when the "Madatory" table in the view state lists Form_ID
        ' for the Result Entry screen. With no table stored, a blank report is accepted.
        If txtReportNameEdit.Value.Trim.Length <= 0 Or hdnReportId.Value.Trim.Length <= 0 Then
            If Not IsNothing(ViewState("Madatory")) Then
                Dim dtM As DataTable = ViewState("Madatory")
                If dtM.Select("[MDC_SCREEN]='Result Entry' AND [MDC_FIELD]='Form_ID'").Count > 0 Then
                    _genFun.RunScript(Me, "ShowError('Warning','Must select a report from list');", True)
                    ' Reloads the mandatory-field markers after the error script is registered, so
                    ' they still show on the returned page.
                    LoadMandatoryFields()
                    txtReportNameEdit.Focus()
                    Return False
                End If
            End If
        End If
        ' The equipment check applies only when SRC_EQCODE is configured as mandatory, in the same
        ' way as the report check.
        If txtMachineName.Value.Trim.Length <= 0 Or hidMachineCode.Value.Trim.Length <= 0 Then
            If Not IsNothing(ViewState("Madatory")) Then
                Dim dtM As DataTable = ViewState("Madatory")
                If dtM.Select("[MDC_SCREEN]='Result Entry' AND [MDC_FIELD]='SRC_EQCODE'").Count > 0 Then
                    _genFun.RunScript(Me, "ShowError('Warning','Must select an equipment from list');", True)
                    LoadMandatoryFields()
                    txtMachineName.Focus()
                    Return False
                End If
            End If
        End If
        ' The radiologist check is not tied to the mandatory table and applies on every save.
        If txtRadiolgist.Value.Trim.Length <= 0 Or hidRadiologist.Value.Trim.Length <= 0 Then
            _genFun.RunScript(Me, "ShowError('Warning','Must select Radiologist from list');", True)
            txtRadiolgist.Focus()
            Return False

        Else

            Return True

        End If
    End Function
    ''' <summary>
    ''' Validates the form, then builds a RadiologyResultMainDTO with its contrast, film, medication
    ''' and attachment lists from hidden fields and repeater rows. It merges linked exam keys into
    ''' comma lists, extends the assigned-doctor list, then saves and reloads the result when a scan
    ''' number comes back.
    ''' </summary>
    Protected Sub btnSave_ServerClick(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            btnSave.Enabled = False
            ' Exit Sub inside the Try still runs the Finally block but skips the
            ' LoadMandatoryFields call at the end, which is why that call is made here.
            If validateFunction() = False Then
                _genFun.RunScript(Me, "loadTabs();", True)
                btnSave.Enabled = True
                LoadMandatoryFields()
                Exit Sub
            End If

            Dim oResDto As New RadiologyResultMainDTO
            Dim oResDl As New RadiologyBLL
            Dim bmccnt As String
            Dim bmcslno As String
            Dim pdcode As String
            With oResDto
                Dim dtBill As Date
                ' The hidden bill date must be in 12-hour form with seconds and an AM/PM marker.
                ' Any other text throws, which the Catch below turns into the generic save error.
                If _genFun.ConvertToDate(HidBillDate.Value.Trim(), dtBill, "dd/MM/yyyy hh:mm:ss tt") = False Then
                    Throw New Exception("Invalid Bill Date format")
                End If
                .BillDate = dtBill
                .BmcCnt = HidBmcCnt.Value.Trim
                .BmcSlno = HidBmcSlno.Value.Trim
                .BmcNo = DivBillNo.InnerText.Trim
                ' Val reads the leading number and yields 0 for blank or non-numeric text, so
                ' "12y" gives 12 and "" gives 0.
                .DayAge = Val(hidDayAge.Value.Trim)
                .monthAge = Val(hidMothAge.Value.Trim)
                .YearAge = Val(hidYearAge.Value.Trim)
                .EqCode = hidMachineCode.Value.Trim
                ' No report chosen is sent as form id 0.
                If Len(hdnReportId.Value.Trim) > 0 Then
                    .FormId = hdnReportId.Value.Trim
                Else
                    .FormId = 0
                End If
                .IPNo = hidIpno.Value.Trim
                .Mh_Code = Session("HoCode")
                If chkOnCall.Checked = True Then
                    .OnCall = "Y"
                Else
                    .OnCall = "N"
                End If
                .PdCode = HidPD_CODE.Value.Trim
                .PrevUser = hidPreUserCode.Value.Trim
                .Ptcname = hidPtcName.Value.Trim
                .SaCode = hidSalutation.Value.Trim
                .PtNo = DivPtNo.InnerText.Trim
                .RadDoCode = hidRadiologist.Value.Trim
                .RadOrderNo = hidOrderNo.Value.Trim
                ' The check status is settled in order: P or N from the provisional box, then Y if
                ' verified is ticked, then Y again if the parameters require verification. For
                ' example, provisional plus verified gives Y.
                If chkProvResult.Checked = True Then
                    .RadResultChecked = "P"
                Else
                    .RadResultChecked = "N"
                End If


                If chkVerified.Checked = True Then
                    .RadResultChecked = "Y"
                    ' src_modified is set only for a verified result whose hidden checked flag is
                    ' Y. Otherwise it keeps whatever the DTO holds by default.
                    If hdnChecked.Value = "Y" Then
                        .src_modified = "Y"

                    End If
                End If


                Dim oParam As New RadiologyParameterDTO
                oParam = oResDl.GetRadiologyParaMeterSettings(Session("HoCode"), Session("OutletCode"))
                If oParam.ResultVeriRequired = "Y" Then
                    .RadResultChecked = "Y"
                End If

                If chkPreliminary.Checked = True Then
                    .SRC_PRILIMINARY = "Y"
                    .SRC_PRILIMINARYUSER = HttpContext.Current.Session("UserCode")
                Else
                    .SRC_PRILIMINARY = "N"
                    .SRC_PRILIMINARYUSER = ""
                End If
                Dim outletcode As String
                outletcode = ""
                ' Len of a missing session value is 0, so without an outlet in the session, one is
                ' looked up from the hospital code.
                If Len(Session("OutletCode")) > 0 Then
                    outletcode = Session("OutletCode")
                Else
                    outletcode = oResDl.GetRadiooutlet(Session("HoCode"))
                End If
                .RadOuCode = outletcode
                .RadResultEntered = "Y"
                .RefDocCode = RefDoctor.Value.Trim
                .ScanImpression = txtImpression.Text.Trim
                ' ScanNo comes from the query string. When it is absent, Val makes it 0.
                .ScanNo = Val(Request("ScanNo"))
                .ScanReportData = ckFormContent.Text.Trim
                .Sex = hidSex.Value.Trim
                .TestRepeatCount = Val(txtCount.Value.Trim)
                .TestRepeatRemark = txtRemarks.Value.Trim
                .UsCode = Session("UserCode")
                .AnaesCode = hidAnTypeCode.Value.Trim
                .IsAnaesRequired = If(chkAnaesReq.Checked, "Y", "N")
                .AnaesRemarks = txtAnaesRemarks.Value
                .AnaesDoctor = hdnAnesthesiologist.Value.Trim
                'Contrast Array
                For cCou As Integer = 0 To rptContrastDetails.Items.Count - 1
                    Dim oContrast As New RadiologyResultContrastAgentDTO
                    With oContrast
                        .PdDesc = CType(rptContrastDetails.Items(cCou).FindControl("hidContrastName"), HtmlInputHidden).Value.Trim
                        .PdCode = CType(rptContrastDetails.Items(cCou).FindControl("hidContrastPdCode"), HtmlInputHidden).Value.Trim
                        .Reaction = CType(rptContrastDetails.Items(cCou).FindControl("hidReaction"), HtmlInputHidden).Value.Trim
                        .Removed = CType(rptContrastDetails.Items(cCou).FindControl("hidRemoved"), HtmlInputHidden).Value.Trim
                        .Saved = CType(rptContrastDetails.Items(cCou).FindControl("hidSaved"), HtmlInputHidden).Value.Trim
                    End With
                    .ListContrastDTO.Add(oContrast)
                Next
                'filim details
                For fCou As Integer = 0 To rptFilimDetails.Items.Count - 1
                    Dim oFilim As New RadiologyResultFilimDetailsDTO
                    With oFilim
                        .FilmUsed = Val(CType(rptFilimDetails.Items(fCou).FindControl("hidFilimUsed"), HtmlInputHidden).Value.Trim)
                        .FilmWasted = Val(CType(rptFilimDetails.Items(fCou).FindControl("hidFilimWasted"), HtmlInputHidden).Value.Trim)
                        .FlCode = CType(rptFilimDetails.Items(fCou).FindControl("hidFilimCode"), HtmlInputHidden).Value.Trim
                        .FlDesc = CType(rptFilimDetails.Items(fCou).FindControl("hidFilimName"), HtmlInputHidden).Value.Trim
                        .Removed = CType(rptFilimDetails.Items(fCou).FindControl("hidRemoved"), HtmlInputHidden).Value.Trim
                        .Saved = CType(rptFilimDetails.Items(fCou).FindControl("hidSaved"), HtmlInputHidden).Value.Trim
                    End With
                    .ListFilimDTO.Add(oFilim)
                Next
                'ritem med 
                For mCou As Integer = 0 To RptMedication.Items.Count - 1
                    Dim oMed As New RadiologyMedicationDTO
                    With oMed
                        .ItemCode = CType(RptMedication.Items(mCou).FindControl("hidITMedicineCode"), HtmlInputHidden).Value.Trim
                        .Remarks = CType(RptMedication.Items(mCou).FindControl("hidItRemarks"), HtmlInputHidden).Value
                        .IsMedgiven = If(CType(RptMedication.Items(mCou).FindControl("chkITMedGiven"), HtmlInputCheckBox).Checked, "Y", "N")
                        .BmcSlno = HidBmcSlno.Value
                        ' A row counts as saved or removed when its hidden value equals 1.
                        .Saved = CType(RptMedication.Items(mCou).FindControl("hidSaved"), HtmlInputHidden).Value = 1
                        .Removed = CType(RptMedication.Items(mCou).FindControl("hidRemoved"), HtmlInputHidden).Value = 1
                        .UserCode = Session("UserCode")
                        .MultiHospitalCode = Session("HoCode")
                        ' The stored serial number is read only for rows already saved. New rows
                        ' keep the DTO's default.
                        If .Saved = True Then
                            .Slno = Val(CType(RptMedication.Items(mCou).FindControl("hidrmnslno"), HtmlInputHidden).Value.Trim)
                        End If
                    End With
                    .ListMedDTO.Add(oMed)
                Next

                ' Only the file name varies per attachment row. The bill serial, product code and
                ' patient number are taken from the page for every row.
                For aCou As Integer = 0 To rptAttachmants.Items.Count - 1
                    Dim oAttach As New RadiologyAttachmentDTO
                    With oAttach
                        .BmcSlno = HidBmcSlno.Value
                        .PdCode = HidPD_CODE.Value.Trim
                        .Ptno = DivPtNo.InnerText.Trim
                        .FileName = CType(rptAttachmants.Items(aCou).FindControl("hidFilename"), HtmlInputHidden).Value.Trim
                    End With
                    .ListAttachDTO.Add(oAttach)
                Next

            End With

            ' Builds comma lists of the request's keys followed by the linked exams' keys. For
            ' example, PdCode "P1" with linked "P2,P3" gives "P1,P2,P3".
            pdcode = Request("PdCode")
            If hdnLinkPdCode.Value <> "" Then
                If pdcode <> "" Then pdcode = pdcode & ","
                pdcode = pdcode & hdnLinkPdCode.Value
            End If

            bmcslno = Request("BmcSlno")
            If hdnLinkBmcSlno.Value <> "" Then
                If bmcslno <> "" Then bmcslno = bmcslno & ","
                bmcslno = bmcslno & hdnLinkBmcSlno.Value
            End If

            ' The three lists are built by the same rule, so position n in each refers to the same
            ' exam.
            bmccnt = Request("Bmccnt").Trim

            If hdnLinkBmcCnt.Value <> "" Then
                If bmccnt <> "" Then bmccnt = bmccnt & ","
                bmccnt = bmccnt & hdnLinkBmcCnt.Value
            End If
            ' A verified result also records the signed-in doctor in the assigned list. Wrapping
            ' both sides in commas keeps partial codes from matching, so ",D12," does not contain
            ' ",D1,".
            If oResDto.RadResultChecked = "Y" Then
                If ("," & hdnAssignedDocode.Value & ",").IndexOf("," & Session("DoCode") & ",") < 0 Then
                    If hdnAssignedDocode.Value <> "" Then
                        hdnAssignedDocode.Value += ","
                    End If

                    hdnAssignedDocode.Value &= Session("DoCode")
                End If

            End If
            ' The chosen radiologist is added to the assigned list when not already present,
            ' whatever the check status.
            If ("," & hdnAssignedDocode.Value & ",").IndexOf("," & hidRadiologist.Value & ",") < 0 Then
                If hdnAssignedDocode.Value <> "" Then
                    hdnAssignedDocode.Value += ","
                End If

                hdnAssignedDocode.Value += hidRadiologist.Value
            End If
            ' The returned DTO replaces the one sent. A ScanNo other than Nothing, meaning a
            ' non-default value, is taken as a successful save.
            oResDto = oResDl.SaveResultEntry(oResDto, hdnAssignedDocode.Value, pdcode, bmcslno, bmccnt)
            If oResDto.ScanNo <> Nothing Then
                ' Disables the button on the client while the result reloads, then re-enables it
                ' in a second script. Both scripts are registered because RunScript gives each one
                ' its own key.
                RunScript("$('#btnSave').attr('disabled','disabled');")
                _genFun.RunScript(Me, "ShowError('Info','Data Saved Successfully ');", True)
                LoadRadiologyResult(oResDto.BmcSlno, oResDto.BmcCnt, oResDto.PdCode, oResDto.ScanNo, oResDto.PtNo)
                RunScript("$('#btnSave').removeAttr('disabled','disabled');")
            Else
                _genFun.RunScript(Me, "ShowError('Warning','Error On Save ');", True)
                RunScript("$('#btnSave').removeAttr('disabled','disabled');")


            End If
        Catch ex As Exception
            ' Logs the method name, message and raw URL, and the user sees only a generic warning.
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFun.RunScript(Me, "ShowError('Warning','Error on Save ');", True)
        Finally
            btnSave.Enabled = True
            _genFun.RunScript(Me, "loadTabs();", True)
            updateProgress1.Visible = False
        End Try
        LoadMandatoryFields()
    End Sub

End Class
