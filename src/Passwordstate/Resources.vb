Imports System.Resources
Imports System.Web

Namespace Passwordstate
    Public Module Resources
        Private ReadOnly Strings As New ResourceManager("Resources", GetType(Resources).Assembly)

        ' The named string of the site's resources, made safe inside a JavaScript string.
        Public Function DisplayJSResource(ByVal name As String) As String
            Return HttpUtility.JavaScriptStringEncode(Strings.GetString(name))
        End Function
    End Module
End Namespace
