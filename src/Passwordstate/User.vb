Namespace Passwordstate
    Public Class User
        ' The users of a site ("0" for Internal), narrowed to one user ID unless userID is "".
        Public Shared Function QueryUsersBySiteLocation(ByVal siteID As String, ByVal userID As String) As DataTable
            Dim users As DataTable = Database.Load().Tables("Users")
            Dim result As DataTable = users.Clone()
            For Each row As DataRow In users.Rows
                If row("SiteID").ToString() = siteID AndAlso (userID = "" OrElse row("UserID") = userID) Then result.ImportRow(row)
            Next
            Return result
        End Function
    End Class
End Namespace
