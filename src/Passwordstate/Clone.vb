Namespace Passwordstate
    Public Class Clone
        ''' <summary>
        ''' One shared lock for all calls, so two clones in this process cannot both load the file
        ''' and then have the later save wipe out the earlier one's rows.
        ''' </summary>
        Private Shared ReadOnly Gate As New Object

        ' The destination user gets each of the source user's permissions on password lists that are
        ' not private. The source's private password lists move to the destination when
        ' movePasswordLists is "True".
        Public Shared Sub CloneUserPermissions(ByVal sourceUserID As String, ByVal destinationUserID As String, ByVal movePasswordLists As String)
            SyncLock Gate
                Dim data As DataSet = Database.Load()
                Dim permissions As DataTable = data.Tables("Permissions")
                Dim privateLists As New List(Of Integer)
                For Each list As DataRow In data.Tables("PasswordLists").Rows
                    If list("PrivatePasswordList") Then privateLists.Add(list("PasswordListID"))
                Next

                ' Select() returns a snapshot array, so rows added below are not visited by this
                ' loop and do not disturb it.
                For Each permission As DataRow In permissions.Select()
                    If permission("UserID") <> sourceUserID Then Continue For
                    ' For example, jdoe holds M on list 1, A on private list 2 and A on list 3,
                    ' and mjones holds V on list 3. Cloning jdoe to mjones adds M on list 1 and
                    ' overwrites V with A on list 3. List 2 moves to mjones only when moving is
                    ' asked for.
                    If privateLists.Contains(permission("PasswordListID")) Then
                        ' Moving rewrites the row in place, so the source loses the list. Any
                        ' value other than exactly "True" leaves the list with the source.
                        If movePasswordLists = "True" Then permission("UserID") = destinationUserID
                    Else
                        Dim existing As DataRow = permissions.AsEnumerable().FirstOrDefault(Function(row) row("UserID") = destinationUserID AndAlso row("PasswordListID") = permission("PasswordListID"))
                        If existing Is Nothing Then
                            ' The values go in by position, so the table's columns must be ordered
                            ' list ID, user ID, permission.
                            permissions.Rows.Add(permission("PasswordListID"), destinationUserID, permission("Permission"))
                        Else
                            existing("Permission") = permission("Permission")
                        End If
                    End If
                Next
                ' Writes the whole DataSet back. If anything above throws, no change is saved.
                Database.Save(data)
            End SyncLock
        End Sub
    End Class
End Namespace
