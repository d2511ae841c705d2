Imports System.Web

Namespace Passwordstate
    Public Class SecurityAdmin
        ' True when the session's user holds the named security administrator role.
        Public Shared Function QueryIfSecurityAdminRole(ByVal role As String) As Boolean
            Dim userID As String = HttpContext.Current.Session("UserID")
            For Each row As DataRow In Database.Load().Tables("SecurityAdminRoles").Rows
                If row("UserID") = userID AndAlso row("Role") = role Then Return True
            Next
            Return False
        End Function
    End Class
End Namespace
