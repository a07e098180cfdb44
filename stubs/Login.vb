' Stand-in for the hospital system's sign-in page (/Login.aspx), which belongs to the larger system.
' It signs in whoever it is given: ?UserCode=&UserName=&HoCode=&OutletCode=&DoCode= fill the session;
' ?Logout=1 ends the session.
Imports System.Web
Imports System.Web.UI

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class login_aspx
        Inherits Page
        Implements SessionState.IRequiresSessionState

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            If Request("Logout") = "1" Then
                Session.Abandon()
                Response.Write("Signed out.")
                Return
            End If
            For Each key As String In New String() {"UserCode", "UserName", "HoCode", "OutletCode", "DoCode"}
                If Request.QueryString(key) IsNot Nothing Then Session(key) = Request.QueryString(key)
            Next
            Response.Write("Signed in as " & HttpUtility.HtmlEncode(CStr(Session("UserName"))) & ".")
        End Sub
    End Class

End Namespace
