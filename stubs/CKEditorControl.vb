' Stand-in for the CKEditor.NET server control (CKEditorControl), which no package registry serves.
' It renders a textarea whose posted text comes back in Text, and hands the editing on to CKEditor 4
' (npm's ckeditor4 4.22.1) loaded from BasePath: the editor replaces the textarea with the control's
' height and toolbar, writes its HTML back into the textarea before every postback, full or partial,
' and is made again with the server's text after a partial postback renders the textarea anew.
Imports System.Collections.Specialized
Imports System.Web
Imports System.Web.Script.Serialization
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace CKEditor.NET

    Public Class CKEditorConfig
        Public Property toolbar As Object
    End Class

    Public Class CKEditorControl
        Inherits WebControl
        Implements IPostBackDataHandler

        ' The plugins of toolbar buttons that the package holds but does not start by itself.
        Private Shared ReadOnly ButtonPlugins As New Dictionary(Of String, String) From {
            {"Font", "font"}, {"FontSize", "font"}, {"TextColor", "colorbutton"}, {"BGColor", "colorbutton"}, {"JustifyLeft", "justify"},
            {"JustifyCenter", "justify"}, {"JustifyRight", "justify"}, {"JustifyBlock", "justify"}, {"CreateDiv", "div"}}

        Public Sub New()
            MyBase.New(HtmlTextWriterTag.Textarea)
        End Sub

        Public Property Text As String
            Get
                Return If(CStr(ViewState("Text")), "")
            End Get
            Set(value As String)
                ViewState("Text") = value
            End Set
        End Property

        Public Property BasePath As String

        Public ReadOnly Property config As New CKEditorConfig

        Protected Overrides Sub OnPreRender(e As EventArgs)
            MyBase.OnPreRender(e)
            Dim json As New JavaScriptSerializer()
            Dim settings As New Dictionary(Of String, Object) From {{"height", CInt(Height.Value)}, {"versionCheck", False}}
            ' The page sets the toolbar on its first load only: it is kept in the view state for the postbacks.
            Dim toolbar As String = If(config.toolbar Is Nothing, CStr(ViewState("toolbar")), json.Serialize(config.toolbar))
            If toolbar IsNot Nothing Then
                ViewState("toolbar") = toolbar
                settings("toolbar") = json.DeserializeObject(toolbar)
                settings("extraPlugins") = String.Join(",", ButtonPlugins.Where(Function(p) toolbar.Contains("""" & p.Key & """")).Select(Function(p) p.Value).Distinct())
            End If
            ScriptManager.RegisterClientScriptInclude(Me, GetType(CKEditorControl), "ckeditor", ResolveUrl(BasePath) & "/ckeditor.js")
            ScriptManager.RegisterOnSubmitStatement(Me, GetType(CKEditorControl), "ckeditor",
                "if (window.CKEDITOR) for (var name in CKEDITOR.instances) CKEDITOR.instances[name].updateElement();")
            ScriptManager.RegisterStartupScript(Me, GetType(CKEditorControl), ClientID,
                "if (CKEDITOR.instances['" & ClientID & "']) CKEDITOR.instances['" & ClientID & "'].destroy(true);" &
                "CKEDITOR.replace('" & ClientID & "', " & json.Serialize(settings) & ");", True)
        End Sub

        Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
            writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID)
            MyBase.AddAttributesToRender(writer)
        End Sub

        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            writer.Write(HttpUtility.HtmlEncode(Text))
        End Sub

        Public Function LoadPostData(postDataKey As String, postCollection As NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
            Dim posted As String = postCollection(postDataKey)
            If posted Is Nothing Then Return False
            Text = posted
            Return False
        End Function

        Public Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
        End Sub
    End Class

End Namespace
