' An administration page that copies one user account's permissions to another. The first load
' fills the site combo box and both user list boxes. Each later filter edit, clear button or site
' change rebuilds both lists from the selected site's users through QueryUserAccounts. The clone
' button sends the selected source and destination user IDs to Clone.CloneUserPermissions, then
' resets the filters, reloads the lists and starts a client script. The session timeout is raised
' while the page is open, and only the Back button lowers it again.
Imports Telerik.Web.UI
Imports System.Web.UI
Imports System.Threading
Imports Passwordstate

Partial Class admin_users_clonepermissions
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Common.QuerySessionStatus(Page.Request.Url.AbsolutePath)

        ' Redirect with True ends the response, so for non-administrators the site and user lists
        ' are never loaded and no postback event runs.
        If Not SecurityAdmin.QueryIfSecurityAdminRole("PS User Accounts") Then Response.Redirect("/error/nonsecurityadmin.aspx", True)

        If Not Page.IsPostBack Then
            litHead.Text = Environment.NewLine & Common.ReturnCSSStyling()

            ' Session.Timeout is in minutes, so this is 24 hours. BackButton_Click sets it back to
            ' 10.
            Session.Timeout = 1440
            QuerySites()
            QueryUserAccounts()
        End If
    End Sub

    Public Sub QuerySites()
        Dim siteArray(0) As String
        siteArray(0) = ""

        Dim siteData As DataTable = SiteLocation.QuerySiteLocations(siteArray)

        Dim insertLocation As Integer = 0

        ' Inserting at a growing index keeps the rows in query order, the same as appending.
        For Each row As DataRow In siteData.Rows
            Dim item As RadComboBoxItem = New RadComboBoxItem
            item.Text = row("SiteLocation").ToString()
            item.Value = row("SiteID")
            Sites.Items.Insert(insertLocation, item)
            insertLocation += 1
        Next

        Dim internal As RadComboBoxItem = New RadComboBoxItem
        internal.Text = "Internal"
        internal.Value = "0"
        ' "Internal" with value 0 is inserted at index 0 after the loop, so it always comes first.
        ' For example, sites A and B give the order Internal, A, B.
        Sites.Items.Insert(0, internal)

        Sites.DataBind()
        siteData.Dispose()
    End Sub

    Protected Sub BackButton_Click(sender As Object, e As EventArgs) Handles BackButton.Click
        Session.Timeout = 10
        Response.Redirect("default.aspx")
    End Sub

    Public Sub QueryUserAccounts()
        Dim userData As DataTable

        ' Clean list box on postback
        SourceUsers.Items.Clear()
        DestinationUsers.Items.Clear()

        ' Gathers some of the User Account data
        userData = Passwordstate.User.QueryUsersBySiteLocation(Sites.SelectedValue, "")

        ' With no rows, both lists stay empty because they were cleared above.
        If userData.Rows.Count = 0 Then
        Else
            For Each row As DataRow In userData.Rows
                ' Text reads "FirstName Surname (UserID)" and the value is the bare UserID, which
                ' CloneButton_Click passes on.
                Dim sourceItem As New RadListBoxItem(row("FirstName").ToString() + " " + row("Surname").ToString() + " (" + row("UserID").ToString() + ")", row("UserID").ToString())
                sourceItem.ImageUrl = "~/images/useraccount_12x12.png"

                If tbSourceUsers.Text = "" Then
                    SourceUsers.Items.Add(sourceItem)
                Else
                    ' The match is a case-insensitive substring test on first name, surname or
                    ' user ID. A filter of "LE" matches the surname "Lee". An empty box skips the
                    ' test and lists every user.
                    If row("FirstName").ToString().ToLower().Contains(tbSourceUsers.Text.ToLower()) Or row("Surname").ToString().ToLower().Contains(tbSourceUsers.Text.ToLower()) Or row("UserID").ToString().ToLower().Contains(tbSourceUsers.Text.ToLower()) Then
                        SourceUsers.Items.Add(sourceItem)
                    End If
                End If

                Dim destinationItem As New RadListBoxItem(row("FirstName").ToString() + " " + row("Surname").ToString() + " (" + row("UserID").ToString() + ")", row("UserID").ToString())
                destinationItem.ImageUrl = "~/images/useraccount_12x12.png"

                If tbDestinationUsers.Text = "" Then
                    DestinationUsers.Items.Add(destinationItem)
                Else
                    If row("FirstName").ToString().ToLower().Contains(tbDestinationUsers.Text.ToLower()) Or row("Surname").ToString().ToLower().Contains(tbDestinationUsers.Text.ToLower()) Or row("UserID").ToString().ToLower().Contains(tbDestinationUsers.Text.ToLower()) Then
                        DestinationUsers.Items.Add(destinationItem)
                    End If
                End If
            Next
        End If
        userData.Dispose()
    End Sub

    Protected Sub CloneButton_Click(sender As Object, e As EventArgs) Handles CloneButton.Click
        ' The Boolean is converted to the string "True" or "False".
        Dim movePasswordLists As String = MovePersonalPasswordLists.Items(0).Selected

        Clone.CloneUserPermissions(SourceUsers.SelectedValue, DestinationUsers.SelectedValue, movePasswordLists)

        ' Blocks the request thread for one second before the lists are rebuilt.
        Thread.Sleep(1000)

        ' The filters are cleared first so the reload lists every user of the site.
        tbSourceUsers.Text = ""
        tbDestinationUsers.Text = ""

        QueryUserAccounts()

        Dim script As String = "processComplete();"

        ' The key "RunJavascript" means a second registration with the same key in one request is
        ' ignored.
        ScriptManager.RegisterStartupScript(Me, Me.GetType, "RunJavascript", script, True)
    End Sub


    Protected Function ListBoxContains(ByVal myRadListBox As RadListBox, ByVal intValue As Integer) As Boolean
        Dim Result As Boolean = False
        Dim myCounter As Integer = 0

        For myCounter = 0 To myRadListBox.Items.Count - 1
            ' The loop does not stop at a match, and it returns True if any item's value compares
            ' equal to intValue.
            If myRadListBox.Items(myCounter).Value = intValue Then
                Result = True
            End If
        Next

        Return Result
    End Function


    ''' <summary>
    ''' Every filter, clear and site handler rebuilds both lists. The clear buttons empty their own
    ''' text box first so that list shows all users.
    ''' </summary>
    Protected Sub tbSourceUsers_TextChanged(sender As Object, e As EventArgs) Handles tbSourceUsers.TextChanged
        QueryUserAccounts()
    End Sub


    Protected Sub rbtnClear_Click(sender As Object, e As EventArgs) Handles rbtnClear.Click
        tbSourceUsers.Text = ""
        QueryUserAccounts()
    End Sub


    Protected Sub tbDestinationUsers_TextChanged(sender As Object, e As EventArgs) Handles tbDestinationUsers.TextChanged
        QueryUserAccounts()
    End Sub


    Protected Sub rbtnClear2_Click(sender As Object, e As EventArgs) Handles rbtnClear2.Click
        tbDestinationUsers.Text = ""
        QueryUserAccounts()
    End Sub


    Private Sub Sites_SelectedIndexChanged(sender As Object, e As RadComboBoxSelectedIndexChangedEventArgs) Handles Sites.SelectedIndexChanged
        QueryUserAccounts()
    End Sub
End Class
