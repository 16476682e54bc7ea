Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.Hosting
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' Helpers shared by the hospital's pages.
    ''' </summary>
    Public Class GenFunction

        ''' <summary>
        ''' Sends a request whose session lacks the user or the hospital code to sign in.
        ''' </summary>
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If context.Session Is Nothing OrElse context.Session("UserCode") Is Nothing OrElse context.Session("HoCode") Is Nothing Then
                context.Response.Redirect("~/Login.aspx", True)
            End If
        End Sub

        ''' <summary>
        ''' Registers a script to run once the page has loaded, also after an UpdatePanel's partial
        ''' postback. Each call has its own key, so that several scripts of one request all run.
        ''' </summary>
        Public Sub RunScript(page As Page, script As String, addScriptTags As Boolean)
            ScriptManager.RegisterStartupScript(page, page.GetType(), Guid.NewGuid().ToString(), script, addScriptTags)
        End Sub

        ''' <summary>
        ''' False for text that is not a date in the given format.
        ''' </summary>
        Public Function ConvertToDate(text As String, ByRef result As Date, format As String) As Boolean
            Return Date.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, result)
        End Function

        Public Function GetDateString(value As Date, format As String) As String
            Return value.ToString(format, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Appends the message, the exception and the two notes to App_Data/ErrorLog.txt.
        ''' </summary>
        Public Sub AddToLogFile(message As String, ex As Exception, note1 As String, note2 As String)
            Dim path As String = HostingEnvironment.MapPath("~/App_Data/ErrorLog.txt")
            Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
            File.AppendAllText(path, String.Join(" | ", Date.Now.ToString("yyyy-MM-dd HH:mm:ss"), message, note1, note2) & Environment.NewLine & Convert.ToString(ex) & Environment.NewLine)
        End Sub

    End Class

End Namespace
