Imports System.Data
Imports System.IO
Imports System.Web
Imports System.Web.Services.WebService
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.Script.Serialization
Imports System.Collections.Generic
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports System.Web.HttpContext
Imports System.Web.Services
Imports System.Data.SqlClient

Partial Public Class Radiology_ResultEntryForm
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Stops with a login prompt when there is no session user, unless the request comes From=L. On
    ''' the first load it fills the radiologist, exam details, lock check, editor toolbar, combos,
    ''' saved result, file types, settings, assigned doctors and linked exams. Every pass that gets
    ''' past the lock ends by loading mandatory fields and menu rights.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim js As String
        If IsNothing(System.Web.HttpContext.Current.Session("UserCode")) And Request("From") <> "L" Then
            ' The login link is built from the scheme and host of the current URL plus the
            ' application path, and opens in a new window.
            js = "<a target=""_blank"" href=""" + System.Web.HttpContext.Current.Request.Url.AbsoluteUri.Replace(System.Web.HttpContext.Current.Request.Url.PathAndQuery, "") + System.Web.HttpContext.Current.Request.ApplicationPath + "/Login.aspx?Logout=1&Type=1""  style=""text-decoration: none;""><span>Login</span><strong></strong></a>"
            RunScript("ShowSessionAlert('" + js + "');")
            Exit Sub
        End If
        _genFun.CheckSession()
        ' FromPage=V hides the provisional result block and enables printing. CheckRights keeps
        ' that block hidden for this case too.
        If Request("FromPage") = "V" Then
            DivProResult.Visible = False
            btnPrint.Disabled = False
        End If
        If Not IsPostBack Then
            Try
                Dim objResult As New DataTable
                Dim dtDoctors As New DataTable
                Dim rBLL As New RadiologyBLL
                Dim i As Integer
                ' Any non-empty HideImpression parameter enlarges the report editor to 600.
                If Len(Request("HideImpression")) > 0 Then
                    hdnHideImpression.Value = Request("HideImpression")
                    ckFormContent.Height = 600
                End If
                dtDoctors = rBLL.GetMarkedRadiologists(System.Web.HttpContext.Current.Session("UserCode"), System.Web.HttpContext.Current.Session("HoCode"), "")
                If dtDoctors.Rows.Count > 0 Then
                    ' A single marked radiologist is filled in and locked. With several, the one
                    ' flagged DEFADOCTOR=Y is used, and if more than one is flagged the last wins.
                    ' With none, the field stays empty.
                    If dtDoctors.Rows.Count = 1 Then
                        txtRadiolgist.Value = dtDoctors.Rows(0).Item("DOC_NAME")
                        hidRadiologist.Value = dtDoctors.Rows(0).Item("DO_CODE")
                        txtRadiolgist.Disabled = True
                    Else
                        For i = 0 To dtDoctors.Rows.Count - 1
                            If dtDoctors.Rows(i).Item("DEFADOCTOR") = "Y" Then
                                txtRadiolgist.Value = dtDoctors.Rows(i).Item("DOC_NAME")
                                hidRadiologist.Value = dtDoctors.Rows(i).Item("DO_CODE")
                                txtRadiolgist.Disabled = False
                            End If
                        Next
                    End If
                End If
                If Not IsNothing(Request("ProDesc")) And Not IsDBNull(Request("ProDesc")) Then
                    If Request("ProDesc").ToString.Trim.Length > 0 Then
                        ' Exam details are shown only when ProDesc is non-blank and clinical info
                        ' or technician instructions are present. The labels are then filled from
                        ' the request either way, with the title repeating the text as a tooltip.
                        If Len(Request("ClinicalInfo")) > 0 Or Len(Request("TechInstns")) > 0 Then
                            divExamDetail.Visible = True
                        Else
                            divExamDetail.Visible = False
                            lblClinicalInfo.InnerText = ""
                            lblTechInstn.InnerText = ""
                        End If
                        lblClinicalInfo.InnerText = Request("ClinicalInfo")
                        lblClinicalInfo.Attributes.Add("title", Request("ClinicalInfo"))
                        lblTechInstn.InnerText = Request("TechInstns")
                        lblTechInstn.Attributes.Add("title", Request("TechInstns"))
                    Else
                        divExamDetail.Visible = False
                        lblClinicalInfo.InnerText = ""
                        lblTechInstn.InnerText = ""
                    End If
                Else
                    divExamDetail.Visible = False
                    lblClinicalInfo.InnerText = ""
                    lblTechInstn.InnerText = ""
                End If

                ' Each comma in the key lists is replaced with ',' so "A,B" becomes "A','B".
                ' Another user's open entry closes the parent dialog, refreshes the parent list
                ' and names that user, and the Exit Sub also skips LoadMandatoryFields and
                ' CheckRights.
                objResult = rBLL.CheckResultBlockedOrNot(Request("PdCode").Replace(",", "','"), Request("BmcSlno").Replace(",", "','"), Request("bmcCnt").Replace(",", "','"))

                If objResult.Rows.Count > 0 Then
                    If objResult.Rows(0).Item("US_CODE") <> Session("UserCode") Then
                        _genFun.RunScript(Me, "window.parent.parent.frames.parent.$('#CallingPageDiv').dialog('close');window.parent.$('#ContentPlaceHolder1_btnshow').trigger('click');" & "ShowError('Info','" & "Report is in progress by " & objResult.Rows(0).Item("USC_NAME") & "');", True)
                        Exit Sub
                    End If
                End If

                ' New entries start with scan number 0.
                hidScanNo.Value = 0

                'CKEditor for RadiologyImpression
                Dim toolbars As ArrayList = New ArrayList

                ' Each array is one toolbar group, and "-" is a separator within a group.
                toolbars.Add(New String() {"Bold", "Italic", "Underline", "Strike", "-", "Subscript", "Superscript", "lineheight"})
                toolbars.Add(New String() {"JustifyLeft", "JustifyCenter", "JustifyRight", "JustifyBlock"})
                toolbars.Add(New String() {"Styles", "Format", "Font", "FontSize"})
                toolbars.Add(New String() {"TextColor", "BGColor", "Maximize"})
                toolbars.Add(New String() {"NumberedList", "BulletedList", "-", "Outdent", "Indent", "Blockquote", "CreateDiv"})
                txtImpression.config.toolbar = toolbars.ToArray()

                ' Only the local list is cleared. The editor config already holds the array made
                ' by ToArray.
                toolbars = Nothing


                FillCompos()

                ' Loads any saved result for the same keys, in the comma-list form used for the
                ' lock check.
                LoadRadiologyResult(Request("BmcSlno").Replace(",", "','"), Request("bmcCnt").Replace(",", "','"), Request("PdCode").Replace(",", "','"), Request("ScanNo"), Request("PtNo"))
                ' An existing scan keeps its report format fixed.
                If Len(Request("ScanNo")) > 0 Then
                    txtReportNameEdit.Disabled = True
                End If

                Dim objAppsettings As New AppsettingsBLL
                ' The allowed file types are kept upper-cased in the view state so postbacks can
                ' still read them. A blank setting stores nothing.
                sAllowedTypes = objAppsettings.GetImageFileTypes()
                If sAllowedTypes.Trim <> "" Then
                    ViewState("sFileTypes") = sAllowedTypes.ToUpper
                End If

                LoadAttachments()
                Dim settingsDTO As New RadiologyParameterDTO
                ' The parameter's HideRadiologyImpression value replaces any value set from the
                ' query string. The 600 height set earlier stays even if the setting is not Y.
                settingsDTO = rBLL.GetRadiologyParaMeterSettings(Session("HoCode"), Session("OutletCode"))
                hdnPageAutoSave.Value = settingsDTO.AutosaveResultInterval
                hdnHideImpression.Value = settingsDTO.HideRadiologyImpression
                If hdnHideImpression.Value = "Y" Then
                    ckFormContent.Height = 600
                End If

                Dim dtDoctor As New DataTable
                ' The doctors already on the scan become the starting comma list that the save
                ' extends.
                dtDoctor = rBLL.GetScanResultDoctors(Request("BmcSlno"), Request("bmcCnt"), Request("PdCode"), "")
                If dtDoctor.Rows.Count > 0 Then
                    Dim sDoctors As String = ""
                    For Each dr As DataRow In dtDoctor.Rows
                        If sDoctors <> "" Then sDoctors = sDoctors & ","
                        sDoctors = sDoctors & dr("DO_CODE")
                    Next
                    hdnAssignedDocode.Value = sDoctors
                End If

                ' For a saved scan, stored linking rows fill three parallel hidden lists, which
                ' the save merges with the request keys, and the description label.
                If Val(Request("ScanNo")) > 0 Then
                    Dim DtLinking As New DataTable
                    DtLinking = rBLL.GetSavedLinkingDetails(Request("BmcSlno"), Request("bmcCnt"), Request("PdCode"))
                    If DtLinking.Rows.Count > 0 Then
                        Dim linkingDes As String = ""
                        For Each dr As DataRow In DtLinking.Rows
                            If linkingDes <> "" Then linkingDes = linkingDes & ","
                            linkingDes = linkingDes & dr("pdc_desc").ToString
                            If hdnLinkBmcSlno.Value <> "" Then hdnLinkBmcSlno.Value = hdnLinkBmcSlno.Value & ","
                            hdnLinkBmcSlno.Value = hdnLinkBmcSlno.Value & dr("bmc_slno").ToString
                            If hdnLinkBmcCnt.Value <> "" Then hdnLinkBmcCnt.Value = hdnLinkBmcCnt.Value & ","
                            hdnLinkBmcCnt.Value = hdnLinkBmcCnt.Value & dr("bmc_cnt").ToString
                            If hdnLinkPdCode.Value <> "" Then hdnLinkPdCode.Value = hdnLinkPdCode.Value & ","
                            hdnLinkPdCode.Value = hdnLinkPdCode.Value & dr("pd_code").ToString
                        Next
                        lblLinDesc.InnerText = linkingDes
                        lblLinDesc.Attributes.Add("title", linkingDes)
                    Else
                        ' With no stored links, only descriptions of today's candidate exams for
                        ' the patient are shown. The hidden lists stay empty, so the save adds no
                        ' linked keys.
                        DtLinking = rBLL.GetResultEntryDetailsForLinking(Request("ptno"), Session("OutletCode"), Date.Today, Request("BmcSlno"), Request("bmcCnt"), Request("PdCode").Replace(",", "','"))
                        Dim linkingDes As String = ""
                        For Each dr As DataRow In DtLinking.Rows
                            If linkingDes <> "" Then linkingDes = linkingDes & ","
                            linkingDes = linkingDes & dr("pdc_desc").ToString
                        Next
                        lblLinDesc.InnerText = linkingDes
                        lblLinDesc.Attributes.Add("title", linkingDes)
                    End If
                Else
                    Dim DtLinking As New DataTable
                    ' New scans likewise get candidate descriptions only.
                    DtLinking = rBLL.GetResultEntryDetailsForLinking(Request("ptno"), Session("OutletCode"), Date.Today, Request("BmcSlno"), Request("bmcCnt"), Request("PdCode").Replace(",", "','"))
                    If DtLinking.Rows.Count > 0 Then
                        Dim linkingDes As String = ""
                        For Each dr As DataRow In DtLinking.Rows
                            If linkingDes <> "" Then linkingDes = linkingDes & ","
                            linkingDes = linkingDes & dr("pdc_desc").ToString
                        Next
                        lblLinDesc.InnerText = linkingDes
                        lblLinDesc.Attributes.Add("title", linkingDes)
                    End If
                End If
            Catch ex As Exception
                ' Any load failure shows one generic warning and is logged with the request URL.
                _genFun.RunScript(Me, "ShowError('Warning','Failed to load page ');", True)
                _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            End Try
        Else
            ' Postbacks only rebuild the client-side tabs.
            _genFun.RunScript(Me, "loadTabs();", True)
        End If
        LoadMandatoryFields()
        CheckRights()
    End Sub
    ''' <summary>
    ''' Reads the user's menu entries and shows a block only when its menu id appears exactly once.
    ''' A count of 0 or 2 hides it. The provisional block also needs FromPage to differ from V.
    ''' </summary>
    Public Sub CheckRights()
        Dim DT As New DataTable
        Dim objOT As New MenuBLL
        DT = objOT.GetUserMenuData(HttpContext.Current.Session("HoCode"), HttpContext.Current.Session("UserCode"), HttpContext.Current.Session("UserName"), "RD", "S", "")
        Dim rCount As Integer = DT.Select("[CMENU_UNIQUEID]='PRLVERIFCATION'").Count
        If rCount = 1 Then
            DivPreliminary.Visible = True
        Else
            DivPreliminary.Visible = False
        End If
        rCount = DT.Select("[CMENU_UNIQUEID]='PROVISIONALRESULT'").Count
        If rCount = 1 And Request("FromPage") <> "V" Then
            DivProResult.Visible = True
        Else
            DivProResult.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' The "--All--" entry with value 0 is inserted after DataBind so the binding does not remove
    ''' it, and it always sits first.
    ''' </summary>
    Private Sub FillCompos()
        Dim LabBO As New LabResultBLL
        Dim dt As New DataTable
        dt = LabBO.GetFormatedReportType()
        Dim all As New ListItem("--All--", 0)
        cmbDataType.DataSource = dt
        cmbDataType.DataTextField = "DATATYPE"
        cmbDataType.DataValueField = "DATA_CODE"
        cmbDataType.DataBind()
        cmbDataType.Items.Insert(0, all)
    End Sub
End Class
