Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' Helpers that the pages share: the session check, page scripts, the error log and date text.
    ''' </summary>
    Public Class GenFunction

        Private Shared _scriptKey As Long

        ''' <summary>
        ''' Sends a signed-out user to the sign-in page.
        ''' </summary>
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If context.Session Is Nothing OrElse context.Session("UserCode") Is Nothing Then
                context.Response.Redirect("~/Login.aspx?Logout=1&Type=1", False)
            End If
        End Sub

        ''' <summary>
        ''' Registers a script with the page, also on a partial postback. StartUp runs it once the form
        ''' is built; otherwise it runs where the form starts.
        ''' </summary>
        Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal StartUp As Boolean)
            Dim key As String = "gen" & Threading.Interlocked.Increment(_scriptKey)
            If StartUp Then
                ScriptManager.RegisterStartupScript(page, page.GetType(), key, script, True)
            Else
                ScriptManager.RegisterClientScriptBlock(page, page.GetType(), key, "$(function () {" & script & "});", True)
            End If
        End Sub

        ''' <summary>
        ''' Appends the message and the exception to the day's file in ~/Errorlog.
        ''' </summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal userCode As String, ByVal remarks As String)
            Try
                Dim folder As String = HttpContext.Current.Server.MapPath("~/Errorlog/")
                Directory.CreateDirectory(folder)
                File.AppendAllText(Path.Combine(folder, "Log" & Date.Now.ToString("yyyyMMdd") & ".txt"),
                                   Date.Now.ToString("dd/MM/yyyy HH:mm:ss") & " " & message & " " & userCode & " " & remarks & vbCrLf & If(ex Is Nothing, "", ex.ToString()) & vbCrLf)
            Catch
            End Try
        End Sub

        ''' <summary>
        ''' Reads a date written in the given format; False when the text does not fit it.
        ''' </summary>
        Public Function ConvertToDate(ByVal text As String, ByRef result As Date, ByVal format As String) As Boolean
            Return Date.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, result)
        End Function

        Public Function GetDateString(ByVal value As Object, ByVal format As String) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            Return CDate(value).ToString(format, CultureInfo.InvariantCulture)
        End Function

    End Class

End Namespace
