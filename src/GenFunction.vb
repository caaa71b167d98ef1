Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.Configuration
Imports System.Web.Hosting
Imports System.Web.UI

Namespace Cylaza.Sysatro.CAS
    ''' <summary>
    ''' Helpers the pages share: the session check, client script, the log file and dates.
    ''' </summary>
    Public Class GenFunction
        ' Where a request without a signed-in user is sent.
        Private Const SignInUrl As String = "~/Login.aspx"

        Public Sub CheckSession()
            ' Without a user code in the session the browser goes to the sign-in page, and the
            ' rest of the request does not run.
            If Len(HttpContext.Current.Session("UserCode")) <= 0 Then
                HttpContext.Current.Response.Redirect(SignInUrl)
            End If
        End Sub

        ''' <summary>
        ''' Has the browser run the script after the post, through the page's ScriptManager, so
        ''' that UpdatePanel posts run it too: as a startup script, or with scriptBlock as a
        ''' script block ahead of the page's controls.
        ''' </summary>
        Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal scriptBlock As Boolean)
            If scriptBlock Then
                ScriptManager.RegisterClientScriptBlock(page, page.GetType(), script, script, True)
            Else
                ScriptManager.RegisterStartupScript(page, page.GetType(), script, script, True)
            End If
        End Sub

        ''' <summary>
        ''' Appends the message, the two details and the exception to the file that the
        ''' appSettings key LogFile names.
        ''' </summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal detail1 As String, ByVal detail2 As String)
            Dim path As String = WebConfigurationManager.AppSettings("LogFile")
            If path.StartsWith("~") Then path = HostingEnvironment.MapPath(path)
            Directory.CreateDirectory(System.IO.Path.GetDirectoryName(path))
            File.AppendAllText(path, String.Join(" | ", Now.ToString("yyyy-MM-dd HH:mm:ss"), message, detail1, detail2, If(ex Is Nothing, "", ex.ToString())) & Environment.NewLine)
        End Sub

        Public Function GetDateString(ByVal value As Object, ByVal format As String) As String
            Return CDate(value).ToString(format, CultureInfo.InvariantCulture)
        End Function
    End Class
End Namespace
