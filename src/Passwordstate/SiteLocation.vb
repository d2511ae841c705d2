Namespace Passwordstate
    Public Class SiteLocation
        ' The sites whose SiteID is in siteIDs, by name; an array holding "" stands for every site.
        Public Shared Function QuerySiteLocations(ByVal siteIDs() As String) As DataTable
            Dim sites As DataTable = New DataView(Database.Load().Tables("Sites"), "", "SiteLocation", DataViewRowState.CurrentRows).ToTable()
            If Array.IndexOf(siteIDs, "") < 0 Then
                For Each row As DataRow In sites.Select()
                    If Array.IndexOf(siteIDs, row("SiteID").ToString()) < 0 Then sites.Rows.Remove(row)
                Next
            End If
            Return sites
        End Function
    End Class
End Namespace
