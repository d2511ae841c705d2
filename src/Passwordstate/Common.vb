Imports System.Web
Imports System.Web.Configuration

Namespace Passwordstate
    Public Class Common
        ' Ties the session to the user that the web server signed in.
        Public Shared Sub QuerySessionStatus(ByVal pagePath As String)
            Dim context As HttpContext = HttpContext.Current
            context.Session("UserID") = context.Request.ServerVariables("REMOTE_USER")
        End Sub

        ' The markup that pages put into their head, from the site's settings.
        Public Shared Function ReturnCSSStyling() As String
            Return WebConfigurationManager.AppSettings("CSSStyling")
        End Function
    End Class
End Namespace
