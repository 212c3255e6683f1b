Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.Hosting
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Core

    Public Class GenFunction

        '---Sends a user with no signed-in session to the sign-in page
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            ' Len of Nothing is 0 in VB, so a missing UserCode and an empty one both redirect.
            ' Redirect with only a URL also ends the current response, so the page code after this
            ' call does not run.
            If Len(context.Session("UserCode")) <= 0 Then
                context.Response.Redirect(ConfigurationManager.AppSettings("SignInUrl"))
            End If
        End Sub

        '---Runs the script in the browser after a full postback or an UpdatePanel partial postback
        Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal flag As Boolean)
            ' A new Guid as the key makes every registration distinct. Several scripts in one
            ' request all run, and a later one never replaces an earlier one of the same key. True
            ' wraps the script in script tags.
            ScriptManager.RegisterStartupScript(page, page.GetType(), Guid.NewGuid().ToString(), script, True)
        End Sub

        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal moduleName As String, ByVal user As String)
            ' MapPath turns the app-relative LogFile setting into a disk path. CreateDirectory
            ' does nothing when the folder already exists, so only the first write creates it.
            ' Each entry is the invariant-culture timestamp, message, module and user, then the
            ' exception's full text. ex must not be Nothing.
            Dim logFile As String = HostingEnvironment.MapPath(ConfigurationManager.AppSettings("LogFile"))
            Directory.CreateDirectory(Path.GetDirectoryName(logFile))
            File.AppendAllText(logFile, Now.ToString("dd/MM/yyyy HH:mm:ss", CultureInfo.InvariantCulture) & " " & message & " " & moduleName & " " & user & vbLf & ex.ToString() & vbLf)
        End Sub

        Public Function ConvertToDate(ByVal text As String, ByRef result As DateTime, ByVal format As String) As Boolean
            ' The text must match the format exactly. For example, "15/03/2028" with "dd/MM/yyyy"
            ' gives 15 March 2028 and returns True. Any other shape, such as "2027-01-31", returns
            ' False and leaves result at DateTime.MinValue.
            Return DateTime.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, result)
        End Function

        Public Function GetDateString(ByVal value As DateTime, ByVal format As String) As String
            ' Invariant culture keeps the separators written in format, so "dd/MM/yyyy" gives
            ' slashes whatever the server culture.
            Return value.ToString(format, CultureInfo.InvariantCulture)
        End Function

    End Class

End Namespace
