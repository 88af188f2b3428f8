Namespace Cylaza.Mediware.CAS.Domain.Framework

    Public Class GenFunction

        ''' <summary>Sends a user who has not signed in to the sign-in page.</summary>
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If context.Session Is Nothing OrElse context.Session("UserCode") Is Nothing Then
                context.Response.Redirect("~/Login.aspx")
            End If
        End Sub

        ''' <summary>Runs the script when the page has loaded.</summary>
        Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal addScriptTags As Boolean)
            ScriptManager.RegisterStartupScript(page, page.GetType(), script, script, addScriptTags)
        End Sub

        ''' <summary>Appends a time-stamped entry to App_Data/ErrorLog.txt.</summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal a As String, ByVal b As String)
            Dim path As String = Hosting.HostingEnvironment.MapPath("~/App_Data/ErrorLog.txt")
            File.AppendAllText(path, String.Format("{0:yyyy-MM-dd HH:mm:ss} {1}{2}{3}{2}{4} {5}{2}", DateTime.Now, message, Environment.NewLine, ex, a, b))
        End Sub

    End Class

End Namespace
