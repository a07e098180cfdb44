' Declares the server-side control fields and helper objects for a radiology result entry page, as
' one part of a partial class whose other parts hold the page logic and markup. Display elements
' show patient and order details. Hidden inputs carry identifiers and flags across postbacks. Two
' helper objects are created with each page instance.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.Configuration

Partial Public Class Radiology_ResultEntryForm
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' The ScriptManager must be on the page before any UpdateProgress or UpdatePanel control can
    ''' work. WithEvents lets other parts of the class attach handlers with Handles clauses.
    ''' </summary>
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents updateProgress1 As Global.System.Web.UI.UpdateProgress
    ''' <summary>
    ''' Each field name must match the id of a runat="server" element in the markup, or the field
    ''' stays Nothing.
    ''' </summary>
    Protected WithEvents DivPtNo As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents DivPtName As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents SpnMlcIndication As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents DivGenderAge As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents DivDoctor As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents DivIPNo As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divRoomNo As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents DivOrder As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents DivBillNo As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents DivBillDate As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents DivReportDate As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    ''' <summary>
    ''' Hidden inputs are posted back with the form. A value set here on the server can therefore be
    ''' read on the next request, and client script may change it in between.
    ''' </summary>
    Protected WithEvents HidBmcCnt As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents HidBmcSlno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidOrderNo As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents HidPD_CODE As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidSex As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidDayAge As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidMothAge As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidYearAge As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents RefDoctor As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidSalutation As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidScanNo As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents HidBillDate As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidIpno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidPreUserCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidPtcName As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidpgCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnPageAutoSave As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnAssignedDocode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnLinkBmcSlno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnLinkBmcCnt As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnLinkPdCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnHideImpression As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnChecked As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' These are generic HTML elements, so their text is set through InnerText or InnerHtml, not a
    ''' Text property.
    ''' </summary>
    Protected WithEvents lblClinicalInfo As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblTechInstn As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    ''' <summary>
    ''' ASP.NET builds a new page object for every request, so these helpers are created afresh each
    ''' time and hold nothing between postbacks.
    ''' </summary>
    Private _RadiologyBll As New Cylaza.Mediware.CAS.Domain.RadiologyBLL
    Private _genFun As New GenFunction
    ''' <summary>
    ''' This field is Nothing until other code assigns it. Being Public, it can be read from outside
    ''' the class, such as from inline markup expressions.
    ''' </summary>
    Public sAllowedTypes As String

    ''' <summary>
    ''' The field initializers above run before this empty body, so all setup happens there.
    ''' </summary>
    Public Sub New()
    End Sub
End Class
