Imports System.Globalization
Imports System.IO

Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' General functions shared by the pages: session check, date parsing, client scripts and the
    ''' error log.
    ''' </summary>
    Public Class GenFunction

        ''' <summary>
        ''' Sends a request whose session has no UserCode to the sign-in page, with the page to come
        ''' back to; a signed-in request goes on.
        ''' </summary>
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If context.Session("UserCode") Is Nothing Then
                context.Response.Redirect("~/Login.aspx?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl))
            End If
        End Sub

        ''' <summary>
        ''' Reads text written as dd/MM/yyyy; anything else returns False.
        ''' </summary>
        Public Function ConvertToDate(ByVal text As String, ByRef value As Date) As Boolean
            Return Date.TryParseExact(text, "dd/MM/yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, value)
        End Function

        ''' <summary>
        ''' Registers a script for the page through ScriptManager, wrapped in document ready when
        ''' addScriptTag is True. Every block gets its own key, so none is dropped as a repeat.
        ''' </summary>
        Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal addScriptTag As Boolean)
            If addScriptTag Then
                script = "$(document).ready(function() {   " & script & "});"
            End If
            ScriptManager.RegisterClientScriptBlock(page, page.GetType(), Guid.NewGuid().ToString("N"), script, True)
        End Sub

        ''' <summary>
        ''' Appends the time, the message, the optional source and detail, and the exception to
        ''' App_Data/Error.log under the application's folder.
        ''' </summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, Optional ByVal source As String = "", Optional ByVal detail As String = "")
            Dim folder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "App_Data")
            Directory.CreateDirectory(folder)
            File.AppendAllText(Path.Combine(folder, "Error.log"), String.Join(" | ", Now.ToString("yyyy-MM-dd HH:mm:ss"), message, source, detail, Convert.ToString(ex)) & Environment.NewLine)
        End Sub

    End Class

End Namespace
