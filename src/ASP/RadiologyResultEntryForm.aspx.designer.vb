Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports CKEditor.NET

Namespace ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class radiology_radiologyresultentryform_aspx
        Inherits Global.Radiology_ResultEntryForm

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/Radiology/RadiologyResultEntryForm.aspx"
            If (__initialized = False) Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies() As String
                dependencies = New String(1) {}
                dependencies(0) = "~/Radiology/RadiologyResultEntryForm.aspx"
                dependencies(1) = "~/Radiology/RadiologyResultEntryForm.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            Me.Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim __ctrl As ScriptManager
            __ctrl = New ScriptManager()
            Me.ScriptManager1 = __ctrl
            __ctrl.ID = "ScriptManager1"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""divLoadStatus"" style=""top: 40px"">" & vbCrLf & "                    Working...Please Wait..." & vbCrLf & "                </div>" & vbCrLf & "            "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlupdateProgress1() As UpdateProgress
            Dim __ctrl As UpdateProgress
            __ctrl = New UpdateProgress()
            Me.updateProgress1 = __ctrl
            __ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
            __ctrl.ID = "updateProgress1"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivPtNo() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("div")
            Me.DivPtNo = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "DivPtNo"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-weight:bold;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivPtName() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("span")
            Me.DivPtName = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "DivPtName"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-weight:bold;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSpnMlcIndication() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("span")
            Me.SpnMlcIndication = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Legend MLC")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: -5px;float:none")
            __ctrl.ID = "SpnMlcIndication"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl("<b>MLC</b>"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivGenderAge() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("div")
            Me.DivGenderAge = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "DivGenderAge"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-weight:bold;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivDoctor() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("div")
            Me.DivDoctor = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "DivDoctor"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-weight:bold;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivIPNo() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("div")
            Me.DivIPNo = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "DivIPNo"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-weight:bold;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivRoomNo() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("div")
            Me.divRoomNo = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "divRoomNo"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-weight:bold;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivOrder() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("div")
            Me.DivOrder = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "DivOrder"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-weight:bold;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivBillNo() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("div")
            Me.DivBillNo = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "DivBillNo"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-weight:bold;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivBillDate() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("div")
            Me.DivBillDate = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "DivBillDate"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-weight:bold;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivReportDate() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("div")
            Me.DivReportDate = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "DivReportDate"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-weight:bold;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlHidBmcCnt() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.HidBmcCnt = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "HidBmcCnt"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlHidBmcSlno() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.HidBmcSlno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "HidBmcSlno"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidOrderNo() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hidOrderNo = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidOrderNo"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlHidPD_CODE() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.HidPD_CODE = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "HidPD_CODE"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidSex() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hidSex = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidSex"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidDayAge() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hidDayAge = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidDayAge"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidMothAge() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hidMothAge = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidMothAge"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidYearAge() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hidYearAge = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidYearAge"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRefDoctor() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.RefDoctor = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "RefDoctor"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidSalutation() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hidSalutation = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidSalutation"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidScanNo() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hidScanNo = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidScanNo"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlHidBillDate() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.HidBillDate = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "HidBillDate"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidIpno() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hidIpno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidIpno"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidPreUserCode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hidPreUserCode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidPreUserCode"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidPtcName() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hidPtcName = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidPtcName"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidpgCode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hidpgCode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidpgCode"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnPageAutoSave() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hdnPageAutoSave = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnPageAutoSave"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnAssignedDocode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hdnAssignedDocode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnAssignedDocode"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnLinkBmcSlno() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hdnLinkBmcSlno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnLinkBmcSlno"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnLinkBmcCnt() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hdnLinkBmcCnt = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnLinkBmcCnt"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnLinkPdCode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hdnLinkPdCode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnLinkPdCode"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnHideImpression() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hdnHideImpression = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnHideImpression"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnChecked() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hdnChecked = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnChecked"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblClinicalInfo() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("div")
            Me.lblClinicalInfo = __ctrl
            __ctrl.ID = "lblClinicalInfo"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%;font-weight: 100; max-width: 90%; overflow: hidden; text-overflow: ellipsis;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblTechInstn() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("div")
            Me.lblTechInstn = __ctrl
            __ctrl.ID = "lblTechInstn"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%;font-weight: 100; max-width: 90%; overflow: hidden; text-overflow: ellipsis;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                    "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivExamDetail() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("div")
            Me.divExamDetail = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "divExamDetail"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; background-color: rgba(245, 205, 50, 0.38); position: relative; margin-top:5px; margin-bottom: 1%;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 399, True))
            Dim __ctrl1 As HtmlGenericControl = Me.__BuildControllblClinicalInfo()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(399, 328, True))
            Dim __ctrl2 As HtmlGenericControl = Me.__BuildControllblTechInstn()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                        </table>" & vbCrLf & "                    "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblProcedure() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("label")
            Me.lblProcedure = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-size: 11px;width: 80%;overflow: hidden;text-overflow: ellipsis;white-space:nowrap;vertical-align: middle;display: inline-block;")
            __ctrl.ID = "lblProcedure"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlcmbLinkProcedure() As DropDownList
            Dim __ctrl As DropDownList
            __ctrl = New DropDownList()
            Me.cmbLinkProcedure = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "cmbLinkProcedure"
            __ctrl.AutoPostBack = True
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "max-width:80%;display:none;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblLinDesc() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("label")
            Me.lblLinDesc = __ctrl
            __ctrl.ID = "lblLinDesc"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "margin-left:5px;color: #bb7b7b;white-space: nowrap;float: left;width: 75%;overflow: hidden;text-overflow: ellipsis;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivLinkProc() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("div")
            Me.divLinkProc = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "float:left;margin-left:2px;width:34%;")
            __ctrl.ID = "divLinkProc"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <label style=""font-size: 11px;float: left;"" >Linked Procedures</label> " & vbCrLf & "                            "))
            Dim __ctrl1 As DropDownList = Me.__BuildControlcmbLinkProcedure()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim __ctrl2 As HtmlGenericControl = Me.__BuildControllblLinDesc()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlcmbDataType() As HtmlSelect
            Dim __ctrl As HtmlSelect
            __ctrl = New HtmlSelect()
            Me.cmbDataType = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "cmbDataType"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "float: right; margin-top: -1px;margin-left:2px;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtReportNameEdit() As HtmlInputText
            Dim __ctrl As HtmlInputText
            __ctrl = New HtmlInputText()
            Me.txtReportNameEdit = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            CType(__ctrl, IAttributeAccessor).SetAttribute("autofocus", "")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "1")
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Choose report name from the list")
            __ctrl.ID = "txtReportNameEdit"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 150px")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnReportId() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hdnReportId = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnReportId"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltabResult() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("li")
            Me.tabResult = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "tab")
            __ctrl.ID = "tabResult"
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "2")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "margin-left: -40px;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            <a class=""active"" href='#DivResult'>Result</a>"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltabContrast() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("li")
            Me.tabContrast = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "tab")
            __ctrl.ID = "tabContrast"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "3")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl("<a href='#DivContarastAndFilim'>Other&nbsp;Details</a>"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidFormCode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hidFormCode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidFormCode"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtRadiolgist() As HtmlInputText
            Dim __ctrl As HtmlInputText
            __ctrl = New HtmlInputText()
            Me.txtRadiolgist = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "4")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            __ctrl.ID = "txtRadiolgist"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidRadiologist() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hidRadiologist = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidRadiologist"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtMachineName() As HtmlInputText
            Dim __ctrl As HtmlInputText
            __ctrl = New HtmlInputText()
            Me.txtMachineName = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "5")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 59%;")
            __ctrl.ID = "txtMachineName"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidMachineCode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hidMachineCode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidMachineCode"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlckFormContent() As CKEditorControl
            Dim __ctrl As CKEditorControl
            __ctrl = New CKEditorControl()
            Me.ckFormContent = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.TabIndex = CShort(10)
            __ctrl.ID = "ckFormContent"
            __ctrl.BasePath = "~/ckeditor"
            __ctrl.CssClass = "Mandatory NoVal"
            __ctrl.Height = New Unit(200.0R, UnitType.Pixel)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtImpression() As CKEditorControl
            Dim __ctrl As CKEditorControl
            __ctrl = New CKEditorControl()
            Me.txtImpression = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.TabIndex = CShort(11)
            __ctrl.ID = "txtImpression"
            __ctrl.BasePath = "~/ckeditor"
            __ctrl.CssClass = "Mandatory NoVal"
            __ctrl.Height = New Unit(60.0R, UnitType.Pixel)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control5(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(727, 1618, True))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As DataBoundLiteralControl
            Dim __ctrl As DataBoundLiteralControl
            __ctrl = New DataBoundLiteralControl(2, 1)
            __ctrl.TemplateControl = Me
            __ctrl.SetStaticString(0, vbCrLf & "                                                                            <tr>" & vbCrLf & "                                                                                <td>" & vbCrLf & "                                                                                    ")
            __ctrl.SetStaticString(1, vbCrLf & "                                                                                    ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control7
            Return __ctrl
        End Function

        Public Sub __DataBind__control7(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(Container.DataItem("pdc_desc"), System.Globalization.CultureInfo.CurrentCulture)))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidContrastName"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control8
            Return __ctrl
        End Function

        Public Sub __DataBinding__control8(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("pdc_desc"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidContrastPdCode"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control9
            Return __ctrl
        End Function

        Public Sub __DataBinding__control9(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("rcc_contrastpdcode"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As DataBoundLiteralControl
            Dim __ctrl As DataBoundLiteralControl
            __ctrl = New DataBoundLiteralControl(2, 1)
            __ctrl.TemplateControl = Me
            __ctrl.SetStaticString(0, vbCrLf & "                                                                                </td>" & vbCrLf & "                                                                               <td style=""text-align:left;"">" & vbCrLf & "                                                                                    ")
            __ctrl.SetStaticString(1, vbCrLf & "                                                                                    ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control10
            Return __ctrl
        End Function

        Public Sub __DataBind__control10(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(IIf(Container.DataItem("RCC_REACTION") = "Y", "Yes", "No"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidReaction"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control11
            Return __ctrl
        End Function

        Public Sub __DataBinding__control11(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("RCC_REACTION"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidItemSlno"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control12
            Return __ctrl
        End Function

        Public Sub __DataBinding__control12(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidSaved"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control13
            Return __ctrl
        End Function

        Public Sub __DataBinding__control13(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("Saved"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidRemoved"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control14
            Return __ctrl
        End Function

        Public Sub __DataBinding__control14(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("Removed"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As ImageButton
            Dim __ctrl As ImageButton
            __ctrl = New ImageButton()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ImageUrl = "../Img/Edit.png"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px; cursor: pointer; margin-top: 0px;")
            __ctrl.CommandName = "EditItem"
            __ctrl.CssClass = "NewButton Edit"
            __ctrl.ID = "imgEdit"
            __ctrl.ToolTip = "Edit Item"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control15
            Return __ctrl
        End Function

        Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As ImageButton = CType(sender, ImageButton)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.CommandArgument = System.Convert.ToString(Container.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As ImageButton
            Dim __ctrl As ImageButton
            __ctrl = New ImageButton()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ImageUrl = "../Img/Clear.png"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px; cursor: pointer; margin-top: 0px;")
            __ctrl.CommandName = "DeleteItem"
            __ctrl.CssClass = "NewButton"
            __ctrl.ID = "imgDelete"
            __ctrl.ToolTip = "Delete Item"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control16
            Return __ctrl
        End Function

        Public Sub __DataBinding__control16(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As ImageButton = CType(sender, ImageButton)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.CommandArgument = System.Convert.ToString(Container.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control6(ByVal __ctrl As Control)
            Dim __ctrl1 As DataBoundLiteralControl = Me.__BuildControl__control7()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(__ctrl1)
            Dim __ctrl2 As HtmlInputHidden = Me.__BuildControl__control8()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                                    "))
            Dim __ctrl3 As HtmlInputHidden = Me.__BuildControl__control9()
            __parser.AddParsedSubObject(__ctrl3)
            Dim __ctrl4 As DataBoundLiteralControl = Me.__BuildControl__control10()
            __parser.AddParsedSubObject(__ctrl4)
            Dim __ctrl5 As HtmlInputHidden = Me.__BuildControl__control11()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2345, 283, True))
            Dim __ctrl6 As HtmlInputHidden = Me.__BuildControl__control12()
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                                    "))
            Dim __ctrl7 As HtmlInputHidden = Me.__BuildControl__control13()
            __parser.AddParsedSubObject(__ctrl7)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                                    "))
            Dim __ctrl8 As HtmlInputHidden = Me.__BuildControl__control14()
            __parser.AddParsedSubObject(__ctrl8)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                                    "))
            Dim __ctrl9 As ImageButton = Me.__BuildControl__control15()
            __parser.AddParsedSubObject(__ctrl9)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2628, 320, True))
            Dim __ctrl10 As ImageButton = Me.__BuildControl__control16()
            __parser.AddParsedSubObject(__ctrl10)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                                </td>" & vbCrLf & "                                                                            </tr>" & vbCrLf & "                                                                        "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As HtmlInputText
            Dim __ctrl As HtmlInputText
            __ctrl = New HtmlInputText()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtContrastAgent"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidContrastAgent"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As ListItem
            Dim __ctrl As ListItem
            __ctrl = New ListItem()
            __ctrl.Value = "N"
            __ctrl.Text = "No"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As ListItem
            Dim __ctrl As ListItem
            __ctrl = New ListItem()
            __ctrl.Value = "Y"
            __ctrl.Text = "Yes"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As HtmlSelect
            Dim __ctrl As HtmlSelect
            __ctrl = New HtmlSelect()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "CmbReaction"
            Dim __ctrl1 As ListItem = Me.__BuildControl__control21()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(__ctrl1)
            Dim __ctrl2 As ListItem = Me.__BuildControl__control22()
            __parser.AddParsedSubObject(__ctrl2)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As ImageButton
            Dim __ctrl As ImageButton
            __ctrl = New ImageButton()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ImageUrl = "../Img/OK.png"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px;margin-top: 0px;")
            __ctrl.CommandName = "AddRow"
            __ctrl.CssClass = "NewButton ok"
            __ctrl.ID = "imgAdd"
            __ctrl.ToolTip = "Add Item"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As ImageButton
            Dim __ctrl As ImageButton
            __ctrl = New ImageButton()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ImageUrl = "../Img/Clear.png"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px; cursor: pointer;margin-top: 0px;")
            __ctrl.CommandName = "ClearItem"
            __ctrl.CssClass = "NewButton"
            __ctrl.ID = "imgclear"
            __ctrl.ToolTip = "Clear Item"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control17(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2948, 279, True))
            Dim __ctrl1 As HtmlInputText = Me.__BuildControl__control18()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                                    "))
            Dim __ctrl2 As HtmlInputHidden = Me.__BuildControl__control19()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3227, 284, True))
            Dim __ctrl3 As HtmlSelect = Me.__BuildControl__control20()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3511, 283, True))
            Dim __ctrl4 As ImageButton = Me.__BuildControl__control23()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3794, 285, True))
            Dim __ctrl5 As ImageButton = Me.__BuildControl__control24()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4079, 416, True))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlrptContrastDetails() As Repeater
            Dim __ctrl As Repeater
            __ctrl = New Repeater()
            Me.rptContrastDetails = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control5))
            __ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control6))
            __ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control17))
            __ctrl.ID = "rptContrastDetails"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control4(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                <div id=""divContrastOf"" style=""overflow-y: auto; overflow-x: hidden; width: 100%;"">" & vbCrLf & "                                                                    "))
            Dim __ctrl1 As Repeater = Me.__BuildControlrptContrastDetails()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                </div>" & vbCrLf & "                                                            "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlupdContrastDetails() As UpdatePanel
            Dim __ctrl As UpdatePanel
            __ctrl = New UpdatePanel()
            Me.updContrastDetails = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control4))
            __ctrl.ID = "updContrastDetails"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control26(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4495, 1812, True))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As DataBoundLiteralControl
            Dim __ctrl As DataBoundLiteralControl
            __ctrl = New DataBoundLiteralControl(2, 1)
            __ctrl.TemplateControl = Me
            __ctrl.SetStaticString(0, vbCrLf & "                                                                            <tr>" & vbCrLf & "                                                                                <td>" & vbCrLf & "                                                                                    ")
            __ctrl.SetStaticString(1, vbCrLf & "                                                                                    ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control28
            Return __ctrl
        End Function

        Public Sub __DataBind__control28(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(Container.DataItem("FLC_DESC"), System.Globalization.CultureInfo.CurrentCulture)))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidFilimName"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control29
            Return __ctrl
        End Function

        Public Sub __DataBinding__control29(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("FLC_DESC"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control30() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidFilimCode"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control30
            Return __ctrl
        End Function

        Public Sub __DataBinding__control30(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("FL_CODE"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control31() As DataBoundLiteralControl
            Dim __ctrl As DataBoundLiteralControl
            __ctrl = New DataBoundLiteralControl(2, 1)
            __ctrl.TemplateControl = Me
            __ctrl.SetStaticString(0, vbCrLf & "                                                                                </td>" & vbCrLf & "                                                                                <td>" & vbCrLf & "                                                                                    ")
            __ctrl.SetStaticString(1, vbCrLf & "                                                                                    ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control31
            Return __ctrl
        End Function

        Public Sub __DataBind__control31(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(Container.DataItem("FLN_USED"), System.Globalization.CultureInfo.CurrentCulture)))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidFilimUsed"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control32
            Return __ctrl
        End Function

        Public Sub __DataBinding__control32(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("FLN_USED"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As DataBoundLiteralControl
            Dim __ctrl As DataBoundLiteralControl
            __ctrl = New DataBoundLiteralControl(2, 1)
            __ctrl.TemplateControl = Me
            __ctrl.SetStaticString(0, vbCrLf & "                                                                                </td>" & vbCrLf & "                                                                                <td>" & vbCrLf & "                                                                                    ")
            __ctrl.SetStaticString(1, vbCrLf & "                                                                                    ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control33
            Return __ctrl
        End Function

        Public Sub __DataBind__control33(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(Container.DataItem("FLN_WASTED"), System.Globalization.CultureInfo.CurrentCulture)))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidFilimWasted"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control34
            Return __ctrl
        End Function

        Public Sub __DataBinding__control34(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("FLN_WASTED"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control35() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidItemSlno"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control35
            Return __ctrl
        End Function

        Public Sub __DataBinding__control35(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidSaved"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control36
            Return __ctrl
        End Function

        Public Sub __DataBinding__control36(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("Saved"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control37() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidRemoved"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control37
            Return __ctrl
        End Function

        Public Sub __DataBinding__control37(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("Removed"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control38() As ImageButton
            Dim __ctrl As ImageButton
            __ctrl = New ImageButton()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ImageUrl = "../Img/Edit.png"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px; cursor: pointer; margin-top: 0px;")
            __ctrl.CommandName = "EditItem"
            __ctrl.CssClass = "NewButton Edit"
            __ctrl.ID = "imgEdit"
            __ctrl.ToolTip = "Edit Item"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control38
            Return __ctrl
        End Function

        Public Sub __DataBinding__control38(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As ImageButton = CType(sender, ImageButton)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.CommandArgument = System.Convert.ToString(Container.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control39() As ImageButton
            Dim __ctrl As ImageButton
            __ctrl = New ImageButton()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ImageUrl = "../Img/Clear.png"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px; cursor: pointer; margin-top: 0px;")
            __ctrl.CommandName = "DeleteItem"
            __ctrl.CssClass = "NewButton"
            __ctrl.ID = "imgDelete"
            __ctrl.ToolTip = "Delete Item"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control39
            Return __ctrl
        End Function

        Public Sub __DataBinding__control39(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As ImageButton = CType(sender, ImageButton)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.CommandArgument = System.Convert.ToString(Container.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control27(ByVal __ctrl As Control)
            Dim __ctrl1 As DataBoundLiteralControl = Me.__BuildControl__control28()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(__ctrl1)
            Dim __ctrl2 As HtmlInputHidden = Me.__BuildControl__control29()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                                    "))
            Dim __ctrl3 As HtmlInputHidden = Me.__BuildControl__control30()
            __parser.AddParsedSubObject(__ctrl3)
            Dim __ctrl4 As DataBoundLiteralControl = Me.__BuildControl__control31()
            __parser.AddParsedSubObject(__ctrl4)
            Dim __ctrl5 As HtmlInputHidden = Me.__BuildControl__control32()
            __parser.AddParsedSubObject(__ctrl5)
            Dim __ctrl6 As DataBoundLiteralControl = Me.__BuildControl__control33()
            __parser.AddParsedSubObject(__ctrl6)
            Dim __ctrl7 As HtmlInputHidden = Me.__BuildControl__control34()
            __parser.AddParsedSubObject(__ctrl7)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6307, 259, True))
            Dim __ctrl8 As HtmlInputHidden = Me.__BuildControl__control35()
            __parser.AddParsedSubObject(__ctrl8)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                                    "))
            Dim __ctrl9 As HtmlInputHidden = Me.__BuildControl__control36()
            __parser.AddParsedSubObject(__ctrl9)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                                    "))
            Dim __ctrl10 As HtmlInputHidden = Me.__BuildControl__control37()
            __parser.AddParsedSubObject(__ctrl10)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                                    "))
            Dim __ctrl11 As ImageButton = Me.__BuildControl__control38()
            __parser.AddParsedSubObject(__ctrl11)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6566, 259, True))
            Dim __ctrl12 As ImageButton = Me.__BuildControl__control39()
            __parser.AddParsedSubObject(__ctrl12)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                                </td>" & vbCrLf & "                                                                            </tr>" & vbCrLf & "                                                                        "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control41() As HtmlInputText
            Dim __ctrl As HtmlInputText
            __ctrl = New HtmlInputText()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtFilim"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "FooterAnti")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control42() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidFilimCode"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control43() As HtmlInputText
            Dim __ctrl As HtmlInputText
            __ctrl = New HtmlInputText()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 46%; text-align: right;")
            __ctrl.ID = "txtnoFilmUsed"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control44() As HtmlInputText
            Dim __ctrl As HtmlInputText
            __ctrl = New HtmlInputText()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 46%; text-align: right;")
            __ctrl.ID = "txtnoFilmWasted"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control45() As ImageButton
            Dim __ctrl As ImageButton
            __ctrl = New ImageButton()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ImageUrl = "../Img/OK.png"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px")
            __ctrl.CommandName = "AddRow"
            __ctrl.CssClass = "NewButton ok"
            __ctrl.ID = "imgAdd"
            __ctrl.ToolTip = "Add Item"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control46() As ImageButton
            Dim __ctrl As ImageButton
            __ctrl = New ImageButton()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ImageUrl = "../Img/Clear.png"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px; cursor: pointer;")
            __ctrl.CommandName = "ClearItem"
            __ctrl.CssClass = "NewButton"
            __ctrl.ID = "imgclear"
            __ctrl.ToolTip = "Clear Item"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control40(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                            <tr>" & vbCrLf & "                                                                                <td>" & vbCrLf & "                                                                                    "))
            Dim __ctrl1 As HtmlInputText = Me.__BuildControl__control41()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                                    "))
            Dim __ctrl2 As HtmlInputHidden = Me.__BuildControl__control42()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6825, 259, True))
            Dim __ctrl3 As HtmlInputText = Me.__BuildControl__control43()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7084, 259, True))
            Dim __ctrl4 As HtmlInputText = Me.__BuildControl__control44()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7343, 259, True))
            Dim __ctrl5 As ImageButton = Me.__BuildControl__control45()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7602, 259, True))
            Dim __ctrl6 As ImageButton = Me.__BuildControl__control46()
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7861, 330, True))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlrptFilimDetails() As Repeater
            Dim __ctrl As Repeater
            __ctrl = New Repeater()
            Me.rptFilimDetails = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control26))
            __ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control27))
            __ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control40))
            __ctrl.ID = "rptFilimDetails"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control25(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                <div  id=""divFilimOf"" style="" overflow-y: auto; overflow-x: hidden; width: 100%;"">" & vbCrLf & "                                                                    "))
            Dim __ctrl1 As Repeater = Me.__BuildControlrptFilimDetails()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                </div>" & vbCrLf & "                                                            "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlupdFilimDetails() As UpdatePanel
            Dim __ctrl As UpdatePanel
            __ctrl = New UpdatePanel()
            Me.updFilimDetails = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control25))
            __ctrl.ID = "updFilimDetails"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchkAnaesReq() As HtmlInputCheckBox
            Dim __ctrl As HtmlInputCheckBox
            __ctrl = New HtmlInputCheckBox()
            Me.chkAnaesReq = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.ID = "chkAnaesReq"
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "EnableText(this);")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtAneasTypes() As HtmlInputText
            Dim __ctrl As HtmlInputText
            __ctrl = New HtmlInputText()
            Me.txtAneasTypes = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtAneasTypes"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%;")
            __ctrl.Disabled = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidAnTypeCode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hidAnTypeCode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidAnTypeCode"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtAnesthesiologist() As HtmlInputText
            Dim __ctrl As HtmlInputText
            __ctrl = New HtmlInputText()
            Me.txtAnesthesiologist = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtAnesthesiologist"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%;")
            __ctrl.Disabled = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnAnesthesiologist() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hdnAnesthesiologist = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnAnesthesiologist"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtAnaesRemarks() As HtmlTextArea
            Dim __ctrl As HtmlTextArea
            __ctrl = New HtmlTextArea()
            Me.txtAnaesRemarks = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "txtAnaesRemarks"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "resize: none; width: 99%;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("maxlength", "500")
            __ctrl.Disabled = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control47(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(8191, 1459, True))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control49() As DataBoundLiteralControl
            Dim __ctrl As DataBoundLiteralControl
            __ctrl = New DataBoundLiteralControl(2, 1)
            __ctrl.TemplateControl = Me
            __ctrl.SetStaticString(0, vbCrLf & "                                                        <tr>" & vbCrLf & "                                                            <td>" & vbCrLf & "                                                                ")
            __ctrl.SetStaticString(1, vbCrLf & "                                                                ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control49
            Return __ctrl
        End Function

        Public Sub __DataBind__control49(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(Container.DataItem("ItemName"), System.Globalization.CultureInfo.CurrentCulture)))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control50() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidITMedicineName"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control50
            Return __ctrl
        End Function

        Public Sub __DataBinding__control50(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("ItemName"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control51() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidITMedicineCode"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control51
            Return __ctrl
        End Function

        Public Sub __DataBinding__control51(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("ItemCode"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control52() As DataBoundLiteralControl
            Dim __ctrl As DataBoundLiteralControl
            __ctrl = New DataBoundLiteralControl(2, 1)
            __ctrl.TemplateControl = Me
            __ctrl.SetStaticString(0, vbCrLf & "                                                            </td>" & vbCrLf & "                                                            <td style=""white-space: normal; word-break: break-all;"">" & vbCrLf & "                                                                ")
            __ctrl.SetStaticString(1, vbCrLf & "                                                                ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control52
            Return __ctrl
        End Function

        Public Sub __DataBind__control52(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(Container.DataItem("ItemRemarks"), System.Globalization.CultureInfo.CurrentCulture)))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control53() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidItRemarks"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control53
            Return __ctrl
        End Function

        Public Sub __DataBinding__control53(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("ItemRemarks"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control54() As HtmlInputCheckBox
            Dim __ctrl As HtmlInputCheckBox
            __ctrl = New HtmlInputCheckBox()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.ID = "chkITMedGiven"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control54
            Return __ctrl
        End Function

        Public Sub __DataBinding__control54(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputCheckBox = CType(sender, HtmlInputCheckBox)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Checked = CBool(IIf(Container.DataItem("ITChecked") = "Y", "true", "false"))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control55() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidSaved"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control55
            Return __ctrl
        End Function

        Public Sub __DataBinding__control55(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("Saved"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control56() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidRemoved"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control56
            Return __ctrl
        End Function

        Public Sub __DataBinding__control56(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("Removed"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control57() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidItemSlno"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control57
            Return __ctrl
        End Function

        Public Sub __DataBinding__control57(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control58() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidrmnslno"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control58
            Return __ctrl
        End Function

        Public Sub __DataBinding__control58(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("RMN_SLNO"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control59() As ImageButton
            Dim __ctrl As ImageButton
            __ctrl = New ImageButton()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ImageUrl = "../Img/Edit.png"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px; cursor: pointer; margin-top: 0px;")
            __ctrl.CommandName = "EditItem"
            __ctrl.CssClass = "NewButton Edit"
            __ctrl.ID = "imgEdit"
            __ctrl.ToolTip = "Edit Item"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control59
            Return __ctrl
        End Function

        Public Sub __DataBinding__control59(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As ImageButton = CType(sender, ImageButton)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.CommandArgument = System.Convert.ToString(Container.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control60() As ImageButton
            Dim __ctrl As ImageButton
            __ctrl = New ImageButton()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ImageUrl = "../Img/Clear.png"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px; cursor: pointer; margin-top: 0px;")
            __ctrl.CommandName = "DeleteItem"
            __ctrl.CssClass = "NewButton"
            __ctrl.ID = "imgDelete"
            __ctrl.ToolTip = "Delete Item"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control60
            Return __ctrl
        End Function

        Public Sub __DataBinding__control60(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As ImageButton = CType(sender, ImageButton)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.CommandArgument = System.Convert.ToString(Container.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control48(ByVal __ctrl As Control)
            Dim __ctrl1 As DataBoundLiteralControl = Me.__BuildControl__control49()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(__ctrl1)
            Dim __ctrl2 As HtmlInputHidden = Me.__BuildControl__control50()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                "))
            Dim __ctrl3 As HtmlInputHidden = Me.__BuildControl__control51()
            __parser.AddParsedSubObject(__ctrl3)
            Dim __ctrl4 As DataBoundLiteralControl = Me.__BuildControl__control52()
            __parser.AddParsedSubObject(__ctrl4)
            Dim __ctrl5 As HtmlInputHidden = Me.__BuildControl__control53()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            </td>" & vbCrLf & "                                                            <td>" & vbCrLf & "                                                                "))
            Dim __ctrl6 As HtmlInputCheckBox = Me.__BuildControl__control54()
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            </td>" & vbCrLf & "                                                            <td>" & vbCrLf & "                                                                "))
            Dim __ctrl7 As HtmlInputHidden = Me.__BuildControl__control55()
            __parser.AddParsedSubObject(__ctrl7)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                "))
            Dim __ctrl8 As HtmlInputHidden = Me.__BuildControl__control56()
            __parser.AddParsedSubObject(__ctrl8)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                "))
            Dim __ctrl9 As HtmlInputHidden = Me.__BuildControl__control57()
            __parser.AddParsedSubObject(__ctrl9)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                "))
            Dim __ctrl10 As HtmlInputHidden = Me.__BuildControl__control58()
            __parser.AddParsedSubObject(__ctrl10)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                "))
            Dim __ctrl11 As ImageButton = Me.__BuildControl__control59()
            __parser.AddParsedSubObject(__ctrl11)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            </td>" & vbCrLf & "                                                            <td>" & vbCrLf & "                                                                "))
            Dim __ctrl12 As ImageButton = Me.__BuildControl__control60()
            __parser.AddParsedSubObject(__ctrl12)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            </td>" & vbCrLf & "                                                        </tr>" & vbCrLf & "                                                    "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control62() As HtmlInputText
            Dim __ctrl As HtmlInputText
            __ctrl = New HtmlInputText()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 89%;")
            __ctrl.ID = "txtMedicineName"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "FooterAnti")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control63() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidMedicineCode"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control64() As HtmlTextArea
            Dim __ctrl As HtmlTextArea
            __ctrl = New HtmlTextArea()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("onpaste", "return false;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onkeydown", "checkTextAreaMaxLength(this,event,'500');")
            __ctrl.ID = "txtMedremarks"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "resize: none; width: 75%; height: 25px;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control65() As HtmlInputCheckBox
            Dim __ctrl As HtmlInputCheckBox
            __ctrl = New HtmlInputCheckBox()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.ID = "chkMedGiven"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control66() As ImageButton
            Dim __ctrl As ImageButton
            __ctrl = New ImageButton()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ImageUrl = "../Img/OK.png"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px")
            __ctrl.CommandName = "AddRow"
            __ctrl.CssClass = "NewButton ok"
            __ctrl.ID = "imgAdd"
            __ctrl.ToolTip = "Add Item"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control67() As ImageButton
            Dim __ctrl As ImageButton
            __ctrl = New ImageButton()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ImageUrl = "../Img/Clear.png"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px; cursor: pointer;")
            __ctrl.CommandName = "ClearItem"
            __ctrl.CssClass = "NewButton"
            __ctrl.ID = "imgclear"
            __ctrl.ToolTip = "Clear Item"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control61(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        <tr>" & vbCrLf & "                                                            <td>" & vbCrLf & "                                                                "))
            Dim __ctrl1 As HtmlInputText = Me.__BuildControl__control62()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                "))
            Dim __ctrl2 As HtmlInputHidden = Me.__BuildControl__control63()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            </td>" & vbCrLf & "                                                            <td style=""white-space: normal; word-break: break-all;"">" & vbCrLf & "                                                                "))
            Dim __ctrl3 As HtmlTextArea = Me.__BuildControl__control64()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            </td>" & vbCrLf & "                                                            <td>" & vbCrLf & "                                                                "))
            Dim __ctrl4 As HtmlInputCheckBox = Me.__BuildControl__control65()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            </td>" & vbCrLf & "                                                            <td>" & vbCrLf & "                                                                "))
            Dim __ctrl5 As ImageButton = Me.__BuildControl__control66()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            </td>" & vbCrLf & "                                                            <td>" & vbCrLf & "                                                                "))
            Dim __ctrl6 As ImageButton = Me.__BuildControl__control67()
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            </td>" & vbCrLf & "                                                        </tr>" & vbCrLf & "                                                        </table>" & vbCrLf & "                                                    "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRptMedication() As Repeater
            Dim __ctrl As Repeater
            __ctrl = New Repeater()
            Me.RptMedication = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control47))
            __ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control48))
            __ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control61))
            __ctrl.ID = "RptMedication"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchkOnCall() As HtmlInputCheckBox
            Dim __ctrl As HtmlInputCheckBox
            __ctrl = New HtmlInputCheckBox()
            Me.chkOnCall = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "7")
            __ctrl.ID = "chkOnCall"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtCount() As HtmlInputText
            Dim __ctrl As HtmlInputText
            __ctrl = New HtmlInputText()
            Me.txtCount = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "8")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
            __ctrl.ID = "txtCount"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 31%; text-align: right;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtRemarks() As HtmlTextArea
            Dim __ctrl As HtmlTextArea
            __ctrl = New HtmlTextArea()
            Me.txtRemarks = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "txtRemarks"
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "9")
            CType(__ctrl, IAttributeAccessor).SetAttribute("maxlength", "190")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 96%;height: 26px; margin: 0px; resize: none;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidFileName() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hidFileName = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidFileName"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidVirtualPath() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hidVirtualPath = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidVirtualPath"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control68(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9650, 814, True))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control70() As DataBoundLiteralControl
            Dim __ctrl As DataBoundLiteralControl
            __ctrl = New DataBoundLiteralControl(2, 1)
            __ctrl.TemplateControl = Me
            __ctrl.SetStaticString(0, vbCrLf & "                                                <tr>" & vbCrLf & "                                                    <td>" & vbCrLf & "                                                        ")
            __ctrl.SetStaticString(1, vbCrLf & "                                                        ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control70
            Return __ctrl
        End Function

        Public Sub __DataBind__control70(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(Container.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control71() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidSlno"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control71
            Return __ctrl
        End Function

        Public Sub __DataBinding__control71(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control72() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidFilename"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control72
            Return __ctrl
        End Function

        Public Sub __DataBinding__control72(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("File"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control73() As DataBoundLiteralControl
            Dim __ctrl As DataBoundLiteralControl
            __ctrl = New DataBoundLiteralControl(2, 1)
            __ctrl.TemplateControl = Me
            __ctrl.SetStaticString(0, vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td>" & vbCrLf & "                                                        " & vbCrLf & "                                                        <img src='")
            __ctrl.SetStaticString(1, "' class='RadAttachImage' height=""70"" width=""100""/>" & vbCrLf & "                                                        ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control73
            Return __ctrl
        End Function

        Public Sub __DataBind__control73(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Web.HttpUtility.HtmlAttributeEncode(System.Convert.ToString(Container.DataItem("VirtualPath"), System.Globalization.CultureInfo.CurrentCulture)))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control74() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidPath"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control74
            Return __ctrl
        End Function

        Public Sub __DataBinding__control74(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("VirtualPath"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control69(ByVal __ctrl As Control)
            Dim __ctrl1 As DataBoundLiteralControl = Me.__BuildControl__control70()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(__ctrl1)
            Dim __ctrl2 As HtmlInputHidden = Me.__BuildControl__control71()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            Dim __ctrl3 As HtmlInputHidden = Me.__BuildControl__control72()
            __parser.AddParsedSubObject(__ctrl3)
            Dim __ctrl4 As DataBoundLiteralControl = Me.__BuildControl__control73()
            __parser.AddParsedSubObject(__ctrl4)
            Dim __ctrl5 As HtmlInputHidden = Me.__BuildControl__control74()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10464, 1034, True))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control75(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </table>" & vbCrLf & "                                            "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlrptAttachmants() As Repeater
            Dim __ctrl As Repeater
            __ctrl = New Repeater()
            Me.rptAttachmants = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control68))
            __ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control69))
            __ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control75))
            __ctrl.ID = "rptAttachmants"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlFupFname() As FileUpload
            Dim __ctrl As FileUpload
            __ctrl = New FileUpload()
            Me.FupFname = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "FupFname"
            __ctrl.CssClass = "Mandatory"
            __ctrl.Width = New Unit(70.0R, UnitType.Percentage)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidfile() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hidfile = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidfile"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlspfile() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("span")
            Me.spfile = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "spfile"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "color: Red")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnUpload() As Button
            Dim __ctrl As Button
            __ctrl = New Button()
            Me.btnUpload = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "btnUpload"
            __ctrl.CssClass = "NewButton"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "top: 3px; width: 100px; display: none;")
            __ctrl.Text = " Save "
            __ctrl.UseSubmitBehavior = False
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control76(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    File Name" & vbCrLf & "                                "))
            Dim __ctrl1 As FileUpload = Me.__BuildControlFupFname()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim __ctrl2 As HtmlInputHidden = Me.__BuildControlhidfile()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11498, 258, True))
            Dim __ctrl3 As HtmlGenericControl = Me.__BuildControlspfile()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim __ctrl4 As Button = Me.__BuildControlbtnUpload()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel2() As UpdatePanel
            Dim __ctrl As UpdatePanel
            __ctrl = New UpdatePanel()
            Me.UpdatePanel2 = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control76))
            __ctrl.ID = "UpdatePanel2"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchkVerified() As HtmlInputCheckBox
            Dim __ctrl As HtmlInputCheckBox
            __ctrl = New HtmlInputCheckBox()
            Me.chkVerified = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.ID = "chkVerified"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivVerification() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("div")
            Me.DivVerification = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "color:black; width: auto; float: left; border: solid 1px; height: 16px; padding: 6px; border-color: #BEE83D; background-color: #BEE83D; font-weight: 700;")
            __ctrl.Visible = False
            __ctrl.ID = "DivVerification"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim __ctrl1 As HtmlInputCheckBox = Me.__BuildControlchkVerified()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <label for=""chkVerified"">" & vbCrLf & "                                Verification</label>" & vbCrLf & "                                   "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchkPreliminary() As HtmlInputCheckBox
            Dim __ctrl As HtmlInputCheckBox
            __ctrl = New HtmlInputCheckBox()
            Me.chkPreliminary = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.ID = "chkPreliminary"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivPreliminary() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("div")
            Me.DivPreliminary = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "color:black; width: auto; float: left; margin-left: 5px; border: solid 1px; height: 16px; padding: 6px; border-color: #dfdfdf; background-color: #dfdfdf; font-weight: 700;")
            __ctrl.ID = "DivPreliminary"
            __ctrl.Visible = False
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim __ctrl1 As HtmlInputCheckBox = Me.__BuildControlchkPreliminary()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <label for=""chkPreliminary"">" & vbCrLf & "                                Preliminary Verification</label>" & vbCrLf & "                             "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchkProvResult() As HtmlInputCheckBox
            Dim __ctrl As HtmlInputCheckBox
            __ctrl = New HtmlInputCheckBox()
            Me.chkProvResult = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "6")
            __ctrl.ID = "chkProvResult"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivProResult() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("div")
            Me.DivProResult = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "DivProResult"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "color: black;width: auto;float: left; margin-left: 5px; border: solid 1px;height: 16px;padding: 6px;" & vbCrLf & "                                border-color: #dfdfdf;  background-color: #dfdfdf;  font-weight: 700;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim __ctrl1 As HtmlInputCheckBox = Me.__BuildControlchkProvResult()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            <label for=""chkProvResult"">" & vbCrLf & "                                                <b>Provisional</b></label>" & vbCrLf & "                                        "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnAssign() As HtmlInputButton
            Dim __ctrl As HtmlInputButton
            __ctrl = New HtmlInputButton()
            Me.btnAssign = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnAssign"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton btnAssign")
            __ctrl.Value = "Assigned Radiologist"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnMode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.hdnMode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnMode"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnSave() As Button
            Dim __ctrl As Button
            __ctrl = New Button()
            Me.btnSave = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "btnSave"
            __ctrl.CssClass = "NewButton"
            __ctrl.Text = "Save [Alt+S]"
            __ctrl.UseSubmitBehavior = False
            __ctrl.AccessKey = "s"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "min-width:100px;height:30px;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnLoad() As HtmlInputButton
            Dim __ctrl As HtmlInputButton
            __ctrl = New HtmlInputButton()
            Me.btnLoad = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "13")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton NButton")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width:100px;height:30px; display: none")
            __ctrl.ID = "btnLoad"
            __ctrl.Value = "Save"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnPrint() As HtmlInputButton
            Dim __ctrl As HtmlInputButton
            __ctrl = New HtmlInputButton()
            Me.btnPrint = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.Disabled = True
            __ctrl.ID = "btnPrint"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width:100px;height:30px;")
            __ctrl.Value = "Preview [Alt+P]"
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "Click Here To Print Result")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(__ctrl, IAttributeAccessor).SetAttribute("accesskey", "p")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnAttach() As HtmlInputButton
            Dim __ctrl As HtmlInputButton
            __ctrl = New HtmlInputButton()
            Me.btnAttach = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnAttach"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width:100px;height:30px;")
            __ctrl.Value = "Attach Files"
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "12")
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "Click Here To Print Result")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "AttachImageFiles(this);")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnClear() As HtmlInputButton
            Dim __ctrl As HtmlInputButton
            __ctrl = New HtmlInputButton()
            Me.btnClear = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.Visible = False
            __ctrl.ID = "btnClear"
            __ctrl.Value = "Clear"
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "Click Here To Clear Window")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width:100px;height:30px;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11756, 521, True))
            Dim __ctrl1 As HtmlGenericControl = Me.__BuildControlDivPtNo()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "                        <td style=""width:7%"">Patient Name</td>" & vbCrLf & "                        <td>" & vbCrLf & "                            "))
            Dim __ctrl2 As HtmlGenericControl = Me.__BuildControlDivPtName()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        " & vbCrLf & "                         " & vbCrLf & "                            "))
            Dim __ctrl3 As HtmlGenericControl = Me.__BuildControlSpnMlcIndication()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl(" " & vbCrLf & "                        </td>" & vbCrLf & "                           <td style=""width:6%"">Gender/Age </td>" & vbCrLf & "                         <td>"))
            Dim __ctrl4 As HtmlGenericControl = Me.__BuildControlDivGenderAge()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "                       <td style=""width:6%"">Doctor</td>" & vbCrLf & "                         <td>"))
            Dim __ctrl5 As HtmlGenericControl = Me.__BuildControlDivDoctor()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "                       " & vbCrLf & "                        <td style=""width:7%"">IP #</td>" & vbCrLf & "                        <td>"))
            Dim __ctrl6 As HtmlGenericControl = Me.__BuildControlDivIPNo()
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "                        </tr>" & vbCrLf & "                        <tr>" & vbCrLf & "                             <td>Bed #</td>" & vbCrLf & "                         <td>"))
            Dim __ctrl7 As HtmlGenericControl = Me.__BuildControldivRoomNo()
            __parser.AddParsedSubObject(__ctrl7)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "                         <td>Order# </td>" & vbCrLf & "                         <td>"))
            Dim __ctrl8 As HtmlGenericControl = Me.__BuildControlDivOrder()
            __parser.AddParsedSubObject(__ctrl8)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "                        " & vbCrLf & "                            <td>Bill# </td>" & vbCrLf & "                        <td>" & vbCrLf & "                            "))
            Dim __ctrl9 As HtmlGenericControl = Me.__BuildControlDivBillNo()
            __parser.AddParsedSubObject(__ctrl9)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </td>" & vbCrLf & vbCrLf & "                             <td>Bill Date</td>" & vbCrLf & "                        <td>"))
            Dim __ctrl10 As HtmlGenericControl = Me.__BuildControlDivBillDate()
            __parser.AddParsedSubObject(__ctrl10)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "                        " & vbCrLf & "                         <td>Report Date</td>" & vbCrLf & "                         <td>"))
            Dim __ctrl11 As HtmlGenericControl = Me.__BuildControlDivReportDate()
            __parser.AddParsedSubObject(__ctrl11)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "                        " & vbCrLf & "                        </tr>" & vbCrLf & "                        </table>" & vbCrLf & "                    </div>" & vbCrLf & vbCrLf & "                    "))
            Dim __ctrl12 As HtmlInputHidden = Me.__BuildControlHidBmcCnt()
            __parser.AddParsedSubObject(__ctrl12)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl13 As HtmlInputHidden = Me.__BuildControlHidBmcSlno()
            __parser.AddParsedSubObject(__ctrl13)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl14 As HtmlInputHidden = Me.__BuildControlhidOrderNo()
            __parser.AddParsedSubObject(__ctrl14)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl15 As HtmlInputHidden = Me.__BuildControlHidPD_CODE()
            __parser.AddParsedSubObject(__ctrl15)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl16 As HtmlInputHidden = Me.__BuildControlhidSex()
            __parser.AddParsedSubObject(__ctrl16)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl17 As HtmlInputHidden = Me.__BuildControlhidDayAge()
            __parser.AddParsedSubObject(__ctrl17)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl18 As HtmlInputHidden = Me.__BuildControlhidMothAge()
            __parser.AddParsedSubObject(__ctrl18)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl19 As HtmlInputHidden = Me.__BuildControlhidYearAge()
            __parser.AddParsedSubObject(__ctrl19)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl20 As HtmlInputHidden = Me.__BuildControlRefDoctor()
            __parser.AddParsedSubObject(__ctrl20)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl21 As HtmlInputHidden = Me.__BuildControlhidSalutation()
            __parser.AddParsedSubObject(__ctrl21)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl22 As HtmlInputHidden = Me.__BuildControlhidScanNo()
            __parser.AddParsedSubObject(__ctrl22)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl23 As HtmlInputHidden = Me.__BuildControlHidBillDate()
            __parser.AddParsedSubObject(__ctrl23)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl24 As HtmlInputHidden = Me.__BuildControlhidIpno()
            __parser.AddParsedSubObject(__ctrl24)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl25 As HtmlInputHidden = Me.__BuildControlhidPreUserCode()
            __parser.AddParsedSubObject(__ctrl25)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl26 As HtmlInputHidden = Me.__BuildControlhidPtcName()
            __parser.AddParsedSubObject(__ctrl26)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl27 As HtmlInputHidden = Me.__BuildControlhidpgCode()
            __parser.AddParsedSubObject(__ctrl27)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl28 As HtmlInputHidden = Me.__BuildControlhdnPageAutoSave()
            __parser.AddParsedSubObject(__ctrl28)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl29 As HtmlInputHidden = Me.__BuildControlhdnAssignedDocode()
            __parser.AddParsedSubObject(__ctrl29)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl30 As HtmlInputHidden = Me.__BuildControlhdnLinkBmcSlno()
            __parser.AddParsedSubObject(__ctrl30)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl31 As HtmlInputHidden = Me.__BuildControlhdnLinkBmcCnt()
            __parser.AddParsedSubObject(__ctrl31)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl32 As HtmlInputHidden = Me.__BuildControlhdnLinkPdCode()
            __parser.AddParsedSubObject(__ctrl32)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl33 As HtmlInputHidden = Me.__BuildControlhdnHideImpression()
            __parser.AddParsedSubObject(__ctrl33)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl34 As HtmlInputHidden = Me.__BuildControlhdnChecked()
            __parser.AddParsedSubObject(__ctrl34)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <!--div for procedure exam details -->" & vbCrLf & "                    "))
            Dim __ctrl35 As HtmlGenericControl = Me.__BuildControldivExamDetail()
            __parser.AddParsedSubObject(__ctrl35)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12277, 287, True))
            Dim __ctrl36 As HtmlGenericControl = Me.__BuildControllblProcedure()
            __parser.AddParsedSubObject(__ctrl36)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                        "))
            Dim __ctrl37 As HtmlGenericControl = Me.__BuildControldivLinkProc()
            __parser.AddParsedSubObject(__ctrl37)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <div style=""float: right; width: 24% ! important; text-align: right"">" & vbCrLf & "                                "))
            Dim __ctrl38 As HtmlSelect = Me.__BuildControlcmbDataType()
            __parser.AddParsedSubObject(__ctrl38)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                <span>Report Name</span>" & vbCrLf & "                                "))
            Dim __ctrl39 As HtmlInputText = Me.__BuildControltxtReportNameEdit()
            __parser.AddParsedSubObject(__ctrl39)
            __parser.AddParsedSubObject(New LiteralControl(" <img src=""../Img/Clear.png"" id=""imgTempClear"" class=""NewButton"" style=""padding: 0px;vertical-align: middle;"" />" & vbCrLf & "                                "))
            Dim __ctrl40 As HtmlInputHidden = Me.__BuildControlhdnReportId()
            __parser.AddParsedSubObject(__ctrl40)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12564, 889, True))
            Dim __ctrl41 As HtmlGenericControl = Me.__BuildControltabResult()
            __parser.AddParsedSubObject(__ctrl41)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim __ctrl42 As HtmlGenericControl = Me.__BuildControltabContrast()
            __parser.AddParsedSubObject(__ctrl42)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13453, 268, True))
            Dim __ctrl43 As HtmlInputHidden = Me.__BuildControlhidFormCode()
            __parser.AddParsedSubObject(__ctrl43)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <div style=""width: 34%; float: left;color:black;"">" & vbCrLf & "                                            <span>Radiologist</span>" & vbCrLf & "                                            "))
            Dim __ctrl44 As HtmlInputText = Me.__BuildControltxtRadiolgist()
            __parser.AddParsedSubObject(__ctrl44)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim __ctrl45 As HtmlInputHidden = Me.__BuildControlhidRadiologist()
            __parser.AddParsedSubObject(__ctrl45)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13721, 257, True))
            Dim __ctrl46 As HtmlInputText = Me.__BuildControltxtMachineName()
            __parser.AddParsedSubObject(__ctrl46)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim __ctrl47 As HtmlInputHidden = Me.__BuildControlhidMachineCode()
            __parser.AddParsedSubObject(__ctrl47)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13978, 937, True))
            Dim __ctrl48 As CKEditorControl = Me.__BuildControlckFormContent()
            __parser.AddParsedSubObject(__ctrl48)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14915, 810, True))
            Dim __ctrl49 As CKEditorControl = Me.__BuildControltxtImpression()
            __parser.AddParsedSubObject(__ctrl49)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15725, 1469, True))
            Dim __ctrl50 As UpdatePanel = Me.__BuildControlupdContrastDetails()
            __parser.AddParsedSubObject(__ctrl50)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17194, 794, True))
            Dim __ctrl51 As UpdatePanel = Me.__BuildControlupdFilimDetails()
            __parser.AddParsedSubObject(__ctrl51)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17988, 1490, True))
            Dim __ctrl52 As HtmlInputCheckBox = Me.__BuildControlchkAnaesReq()
            __parser.AddParsedSubObject(__ctrl52)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(19478, 488, True))
            Dim __ctrl53 As HtmlInputText = Me.__BuildControltxtAneasTypes()
            __parser.AddParsedSubObject(__ctrl53)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
            Dim __ctrl54 As HtmlInputHidden = Me.__BuildControlhidAnTypeCode()
            __parser.AddParsedSubObject(__ctrl54)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(19966, 328, True))
            Dim __ctrl55 As HtmlInputText = Me.__BuildControltxtAnesthesiologist()
            __parser.AddParsedSubObject(__ctrl55)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
            Dim __ctrl56 As HtmlInputHidden = Me.__BuildControlhdnAnesthesiologist()
            __parser.AddParsedSubObject(__ctrl56)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(20294, 386, True))
            Dim __ctrl57 As HtmlTextArea = Me.__BuildControltxtAnaesRemarks()
            __parser.AddParsedSubObject(__ctrl57)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(20680, 1114, True))
            Dim __ctrl58 As Repeater = Me.__BuildControlRptMedication()
            __parser.AddParsedSubObject(__ctrl58)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(21794, 1534, True))
            Dim __ctrl59 As HtmlInputCheckBox = Me.__BuildControlchkOnCall()
            __parser.AddParsedSubObject(__ctrl59)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(23328, 1119, True))
            Dim __ctrl60 As HtmlInputText = Me.__BuildControltxtCount()
            __parser.AddParsedSubObject(__ctrl60)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(24447, 1009, True))
            Dim __ctrl61 As HtmlTextArea = Me.__BuildControltxtRemarks()
            __parser.AddParsedSubObject(__ctrl61)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(25456, 794, True))
            Dim __ctrl62 As HtmlInputHidden = Me.__BuildControlhidFileName()
            __parser.AddParsedSubObject(__ctrl62)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim __ctrl63 As HtmlInputHidden = Me.__BuildControlhidVirtualPath()
            __parser.AddParsedSubObject(__ctrl63)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim __ctrl64 As Repeater = Me.__BuildControlrptAttachmants()
            __parser.AddParsedSubObject(__ctrl64)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(26250, 1163, True))
            Dim __ctrl65 As UpdatePanel = Me.__BuildControlUpdatePanel2()
            __parser.AddParsedSubObject(__ctrl65)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(27413, 1736, True))
            Dim __ctrl66 As HtmlGenericControl = Me.__BuildControlDivVerification()
            __parser.AddParsedSubObject(__ctrl66)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                              "))
            Dim __ctrl67 As HtmlGenericControl = Me.__BuildControlDivPreliminary()
            __parser.AddParsedSubObject(__ctrl67)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                             "))
            Dim __ctrl68 As HtmlGenericControl = Me.__BuildControlDivProResult()
            __parser.AddParsedSubObject(__ctrl68)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                        "))
            Dim __ctrl69 As HtmlInputButton = Me.__BuildControlbtnAssign()
            __parser.AddParsedSubObject(__ctrl69)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(29149, 1156, True))
            Dim __ctrl70 As HtmlInputHidden = Me.__BuildControlhdnMode()
            __parser.AddParsedSubObject(__ctrl70)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                       " & vbCrLf & "                                        "))
            Dim __ctrl71 As Button = Me.__BuildControlbtnSave()
            __parser.AddParsedSubObject(__ctrl71)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                               </td>" & vbCrLf & "                               <td>" & vbCrLf & "                                     "))
            Dim __ctrl72 As HtmlInputButton = Me.__BuildControlbtnLoad()
            __parser.AddParsedSubObject(__ctrl72)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                               </td>" & vbCrLf & "                               <td>" & vbCrLf & "                                    "))
            Dim __ctrl73 As HtmlInputButton = Me.__BuildControlbtnPrint()
            __parser.AddParsedSubObject(__ctrl73)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                               </td>" & vbCrLf & "                               <td>" & vbCrLf & "                                    "))
            Dim __ctrl74 As HtmlInputButton = Me.__BuildControlbtnAttach()
            __parser.AddParsedSubObject(__ctrl74)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                               </td>" & vbCrLf & "                               <td>" & vbCrLf & "                                   "))
            Dim __ctrl75 As HtmlInputButton = Me.__BuildControlbtnClear()
            __parser.AddParsedSubObject(__ctrl75)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(30305, 562, True))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control78() As AsyncPostBackTrigger
            Dim __ctrl As AsyncPostBackTrigger
            __ctrl = New AsyncPostBackTrigger()
            __ctrl.ControlID = "btnSave"
            __ctrl.EventName = "Click"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control77(ByVal __ctrl As UpdatePanelTriggerCollection)
            Dim __ctrl1 As AsyncPostBackTrigger = Me.__BuildControl__control78()
            __ctrl.Add(__ctrl1)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlUpd1() As UpdatePanel
            Dim __ctrl As UpdatePanel
            __ctrl = New UpdatePanel()
            Me.Upd1 = __ctrl
            __ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control3))
            __ctrl.ID = "Upd1"
            Me.__BuildControl__control77(__ctrl.Triggers)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivRadiologist() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("div")
            Me.divRadiologist = __ctrl
            __ctrl.ID = "divRadiologist"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; padding: 3px !important;overflow:hidden;display:none;" & vbCrLf & "            box-sizing: border-box; height: 60%;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivEditedDates() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("div")
            Me.divEditedDates = __ctrl
            __ctrl.ID = "divEditedDates"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "box-sizing: border-box; width: 30%;" & vbCrLf & "                float: left; background-color: rgb(255, 255, 255); z-index: 1000; color: black;" & vbCrLf & "                padding: 5px; max-height: 90vh; height: 86vh; border: 1px solid #dedede; overflow-y: auto;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivSessionAlert() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("div")
            Me.divSessionAlert = __ctrl
            __ctrl.ID = "divSessionAlert"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; padding: 15px !important;overflow:hidden;display:none;" & vbCrLf & "            box-sizing: border-box; height: 60%;font-weight: bold;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl("Session Expired. Please login to New tab <div class=""radLogin NewButton"" " & vbCrLf & "            style='color: black;text-align: center;padding: 4px;width: 80px; margin-left: 40%;margin-top: 20px;'>Login</div>" & vbCrLf & "        "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivConfirmationTemplate() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl
            __ctrl = New HtmlGenericControl("div")
            Me.divConfirmationTemplate = __ctrl
            __ctrl.ID = "divConfirmationTemplate"
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "ConfirmationTemplate")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 20%;" & vbCrLf & "        text-align: left; padding-top: 3%; padding-bottom: 2%; font-size: 12px; font-weight: bold;" & vbCrLf & "        display: none;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(" Entered Data will be clear.<br />" & vbCrLf & "        Do You want to change the selected Template ?" & vbCrLf & "    "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim __ctrl As HtmlForm
            __ctrl = New HtmlForm()
            Me.form1 = __ctrl
            __ctrl.ID = "form1"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            Dim __ctrl1 As ScriptManager = Me.__BuildControlScriptManager1()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(30867, 568, True))
            Dim __ctrl2 As UpdateProgress = Me.__BuildControlupdateProgress1()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            Dim __ctrl3 As UpdatePanel = Me.__BuildControlUpd1()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            Dim __ctrl4 As HtmlGenericControl = Me.__BuildControldivRadiologist()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(31435, 385, True))
            Dim __ctrl5 As HtmlGenericControl = Me.__BuildControldivEditedDates()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        <iframe id=""DivResultEntry"" style=""width: 700px; height: 600px; border: 0px; display: none;""" & vbCrLf & "            name=""DivResultEntry""></iframe>" & vbCrLf & "        "))
            Dim __ctrl6 As HtmlGenericControl = Me.__BuildControldivSessionAlert()
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <div id=""DivServerTime"" style=""display:none;""></div>" & vbCrLf & "        "))
            Dim __ctrl7 As HtmlGenericControl = Me.__BuildControldivConfirmationTemplate()
            __parser.AddParsedSubObject(__ctrl7)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As radiology_radiologyresultentryform_aspx)
            Me.InitializeCulture()
            Dim __ctrl1 As HtmlForm = Me.__BuildControlform1()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(__ctrl1)
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            Me.WriteUTF8ResourceString(__w, 31820, 10491, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("DoCode")))
            Me.WriteUTF8ResourceString(__w, 42311, 737, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("BmcSlno")))
            __w.Write("', '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("bmcCnt")))
            Me.WriteUTF8ResourceString(__w, 43048, 1648, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("BmcSlno")))
            __w.Write("';" & vbCrLf & "                if ($(""#hdnLinkBmcSlno"").val() != """") {" & vbCrLf & "                    bmcslno = bmcslno + "","" + $(""#hdnLinkBmcSlno"").val();" & vbCrLf & "                }" & vbCrLf & "                var bmccnt = '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("bmcCnt")))
            __w.Write("';" & vbCrLf & "                if ($(""#hdnLinkBmcCnt"").val() != """") {" & vbCrLf & "                    bmccnt = bmccnt + "","" + $(""#hdnLinkBmcCnt"").val();" & vbCrLf & "                }" & vbCrLf & "                var pdcode = '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("PdCode")))
            Me.WriteUTF8ResourceString(__w, 44696, 3658, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Result")))
            __w.Write("'" & vbCrLf & "                switch (this.id) {" & vbCrLf & "                    case ""txtReportNameEdit"":" & vbCrLf & "                        paramData.Type = ""FormName"";" & vbCrLf & "                        paramData.procedure = '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("PdCode")))
            Me.WriteUTF8ResourceString(__w, 48354, 4655, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("BmcSlno")))
            __w.Write("', '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("BmcCnt")))
            __w.Write("', '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("pdcode")))
            Me.WriteUTF8ResourceString(__w, 53009, 1509, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("PtNo")))
            __w.Write("';" & vbCrLf & "                var bmcslno = '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("BmcSlno")))
            __w.Write("';" & vbCrLf & "                var bmccnt = '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("bmcCnt")))
            __w.Write("';" & vbCrLf & "                var pdcode = '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("PdCode")))
            Me.WriteUTF8ResourceString(__w, 54518, 4260, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("BmcSlno")))
            __w.Write("';" & vbCrLf & "            if ($(""#hdnLinkBmcSlno"").val() != """") {" & vbCrLf & "                bmcslno = bmcslno + "","" + $(""#hdnLinkBmcSlno"").val();" & vbCrLf & "            }" & vbCrLf & "            var bmccnt = '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("bmcCnt")))
            __w.Write("';" & vbCrLf & "            if ($(""#hdnLinkBmcCnt"").val() != """") {" & vbCrLf & "                bmccnt = bmccnt + "","" + $(""#hdnLinkBmcCnt"").val();" & vbCrLf & "            }" & vbCrLf & "            var pdcode = '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("PdCode")))
            Me.WriteUTF8ResourceString(__w, 58778, 1850, True)
            __w.Write(Session("usercode"))
            Me.WriteUTF8ResourceString(__w, 60628, 368, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("ScanNo")))
            Me.WriteUTF8ResourceString(__w, 60996, 6958, True)
            __w.Write(sAllowedTypes)
            Me.WriteUTF8ResourceString(__w, 67954, 10235, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("PtNo")))
            __w.Write("';" & vbCrLf & "            var ScanNo = '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("ScanNo")))
            Me.WriteUTF8ResourceString(__w, 78189, 1740, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("PtNo")))
            __w.Write("';" & vbCrLf & "            var bmcslno = '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("BmcSlno")))
            __w.Write("';            " & vbCrLf & "            var bmccnt = '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("bmcCnt")))
            __w.Write("';" & vbCrLf & "            var pdcode = '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("PdCode")))
            Me.WriteUTF8ResourceString(__w, 79929, 2150, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("BmcSlno")))
            __w.Write("';" & vbCrLf & "            if ($(""#hdnLinkBmcSlno"").val() != """") {" & vbCrLf & "                bmcslno = bmcslno + "","" + $(""#hdnLinkBmcSlno"").val();" & vbCrLf & "            }" & vbCrLf & "            var bmccnt = '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("bmcCnt")))
            __w.Write("';" & vbCrLf & "            if ($(""#hdnLinkBmcCnt"").val() != """") {" & vbCrLf & "                bmccnt = bmccnt + "","" + $(""#hdnLinkBmcCnt"").val();" & vbCrLf & "            }" & vbCrLf & "            var pdcode = '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("PdCode")))
            Me.WriteUTF8ResourceString(__w, 82079, 2190, True)
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -1614862914
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
