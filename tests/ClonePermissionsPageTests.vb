Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Text
Imports System.Text.RegularExpressions
Imports Xunit

' Drives the clone permissions page as the site serves it (stubs/iis/serve start), on data that
' each test writes into the site's data file.
Public Class ClonePermissionsPageTests
    Implements IDisposable

    ''' <summary>
    ''' Each test fails at its first request if the site is not listening at this address.
    ''' </summary>
    Private Const Site As String = "http://127.0.0.1:8642"
    Private Const PageUrl As String = Site & "/admin/users/clonepermissions.aspx"
    ''' <summary>
    ''' Four folders above the test output folder is taken to be the repository root, so this is the
    ''' same App_Data file that Database reads.
    ''' </summary>
    Private Shared ReadOnly DataFile As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../../src/App_Data/Passwordstate.xml"))
    ''' <summary>
    ''' The three users with SiteID 0, written as the page writes them and in the order the lists
    ''' show them.
    ''' </summary>
    Private Shared ReadOnly InternalUsers As String() = {"Ada Admin (admin)", "John Smith (jdoe)", "Mary Jones (mjones)"}
    ''' <summary>
    ''' xUnit makes a new instance for each test, so this captures the file before the constructor
    ''' changes it, and Dispose puts it back.
    ''' </summary>
    Private ReadOnly original As String = File.ReadAllText(DataFile)

    ''' <summary>
    ''' Appends rows to whatever the file already holds. Values go by column position, matching the
    ''' schema written in the file.
    ''' </summary>
    Public Sub New()
        Dim data As DataSet = ReadData()
        data.Tables("Sites").Rows.Add(1, "Sydney")
        data.Tables("Sites").Rows.Add(2, "Brisbane")
        data.Tables("Users").Rows.Add("mjones", "Mary", "Jones", 0)
        data.Tables("Users").Rows.Add("admin", "Ada", "Admin", 0)
        data.Tables("Users").Rows.Add("jdoe", "John", "Smith", 0)
        data.Tables("Users").Rows.Add("bwhite", "Bob", "White", 1)
        data.Tables("SecurityAdminRoles").Rows.Add("admin", "PS User Accounts")
        data.Tables("SecurityAdminRoles").Rows.Add("jdoe", "PS Reports")
        data.Tables("PasswordLists").Rows.Add(1, "Servers", False)
        data.Tables("PasswordLists").Rows.Add(2, "John's Passwords", True)
        data.Tables("PasswordLists").Rows.Add(3, "Network", False)
        ' jdoe's three rows are what the clone tests copy. mjones's V on list 3 checks that an
        ' existing permission is overwritten rather than duplicated.
        data.Tables("Permissions").Rows.Add(1, "jdoe", "M")
        data.Tables("Permissions").Rows.Add(2, "jdoe", "A")
        data.Tables("Permissions").Rows.Add(3, "jdoe", "A")
        data.Tables("Permissions").Rows.Add(3, "mjones", "V")
        ' Written with its schema because Database.Load reads with ReadSchema.
        data.WriteXml(DataFile, XmlWriteMode.WriteSchema)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        File.WriteAllText(DataFile, original)
    End Sub

    <Fact>
    Public Sub SecurityAdministratorOpensThePage()
        Dim page As New Browser("admin")

        ' Internal comes first, then sites by name, so Brisbane precedes Sydney although its ID is
        ' 2.
        Assert.Equal({"Internal", "Brisbane", "Sydney"}, page.Options("Sites"))
        Assert.Equal(InternalUsers, page.Options("SourceUsers"))
        Assert.Equal(InternalUsers, page.Options("DestinationUsers"))
        Assert.Contains("confirm('Are you sure you wish to clone the Source user\u0027s permissions", page.Html)
    End Sub

    <Fact>
    Public Sub UserWithoutTheRoleIsSentAway()
        Dim page As New Browser("jdoe")

        Assert.Equal(HttpStatusCode.Found, page.Response.StatusCode)
        Assert.Equal("/error/nonsecurityadmin.aspx", page.Response.Headers.Location.OriginalString)
        page.Open(Site & "/error/nonsecurityadmin.aspx")
        Assert.Contains("You are not a Security Administrator", page.Html)

        ' Postbacks are checked too: an administrator whose role is taken away while the page is
        ' open clones nothing.
        Dim admin As New Browser("admin")
        ' These fields come from a page served while admin still held the role.
        admin.Fields("SourceUsers") = "jdoe"
        admin.Fields("DestinationUsers") = "mjones"
        Dim data As DataSet = ReadData()
        ' Removes the first role row. That is admin's only if the file held no role rows before
        ' the constructor ran.
        data.Tables("SecurityAdminRoles").Rows.RemoveAt(0)
        data.WriteXml(DataFile, XmlWriteMode.WriteSchema)
        admin.PostBack("CloneButton")

        Assert.Equal("/error/nonsecurityadmin.aspx", admin.Response.Headers.Location.OriginalString)
        ' mjones had nothing on list 1, so an empty result shows that no clone ran.
        Assert.Empty(Permissions(1, "mjones"))
    End Sub

    <Fact>
    Public Sub ChoosingASiteListsItsUsers()
        Dim page As New Browser("admin")

        ' "1" is Sydney's SiteID, and bwhite is the only user placed there.
        page.Fields("Sites") = "1"
        page.PostBack("Sites")

        Assert.Equal({"Bob White (bwhite)"}, page.Options("SourceUsers"))
        Assert.Equal({"Bob White (bwhite)"}, page.Options("DestinationUsers"))
    End Sub

    <Theory>
    <InlineData("tbSourceUsers", "SourceUsers", "DestinationUsers", "rbtnClear")>
    <InlineData("tbDestinationUsers", "DestinationUsers", "SourceUsers", "rbtnClear2")>
    Public Sub FilterKeepsUsersWhoseNameOrIDHoldsTheText(box As String, list As String, otherList As String, clearButton As String)
        Dim page As New Browser("admin")

        ' First name, surname and user ID, in any case.
        For Each example In {("MAR", "Mary Jones (mjones)"), ("smI", "John Smith (jdoe)"), ("JDo", "John Smith (jdoe)")}
            ' Each new filter replaces the last one in the box. The check on the other list shows
            ' that one box's filter leaves the other list full.
            page.Fields(box) = example.Item1
            page.PostBack(box)
            Assert.Equal({example.Item2}, page.Options(list))
            Assert.Equal(InternalUsers, page.Options(otherList))
        Next

        ' Click posts the button's name with an empty __EVENTTARGET, as a browser's submit button
        ' does.
        page.Click(clearButton)
        Assert.Equal("", page.Fields(box))
        Assert.Equal(InternalUsers, page.Options(list))
    End Sub

    <Theory>
    <InlineData("True", "mjones", "jdoe")>
    <InlineData("False", "jdoe", "mjones")>
    Public Sub CloneGivesTheDestinationTheSourcesPermissions(move As String, privateListOwner As String, other As String)
        Dim page As New Browser("admin")

        ' "smi" narrows the source list to jdoe and "jon" matches Jones for mjones. The asserts at
        ' the end show that a clone clears the filter and refills the lists.
        page.Fields("tbSourceUsers") = "smi"
        page.PostBack("tbSourceUsers")
        page.Fields("tbDestinationUsers") = "jon"
        page.PostBack("tbDestinationUsers")
        page.Fields("SourceUsers") = "jdoe"
        page.Fields("DestinationUsers") = "mjones"
        page.Fields("MovePersonalPasswordLists") = move
        page.PostBack("CloneButton")

        ' Lists 1 and 3 are shared. List 2 is private, so its single row goes to mjones with
        ' "True" and stays with jdoe with "False".
        Assert.Equal({"M"}, Permissions(1, "mjones"))
        Assert.Equal({"A"}, Permissions(3, "mjones"))
        Assert.Equal({"A"}, Permissions(2, privateListOwner))
        Assert.Empty(Permissions(2, other))
        Assert.Equal("", page.Fields("tbSourceUsers"))
        Assert.Equal(InternalUsers, page.Options("DestinationUsers"))
        Assert.Contains("processComplete();", page.Html)
    End Sub

    <Fact>
    Public Sub CancelGoesToUserAccounts()
        Dim page As New Browser("admin")

        page.PostBack("BackButton")

        Assert.Equal(HttpStatusCode.Found, page.Response.StatusCode)
        ' Location may be relative, so it is resolved against the page URL before following it.
        page.Open(New Uri(New Uri(PageUrl), page.Response.Headers.Location).ToString())
        Assert.Contains("<title>User Accounts</title>", page.Html)
    End Sub

    Private Shared Function ReadData() As DataSet
        Dim data As New DataSet
        data.ReadXml(DataFile, XmlReadMode.ReadSchema)
        Return data
    End Function

    ''' <summary>
    ''' Returns every matching row, so a duplicated permission would show up as two entries.
    ''' </summary>
    Private Shared Function Permissions(passwordListID As Integer, userID As String) As String()
        Return (From row As DataRow In ReadData().Tables("Permissions").Rows
                Where row("PasswordListID") = passwordListID AndAlso row("UserID") = userID
                Select permission = row("Permission").ToString()).ToArray()
    End Function

    ' A signed-in user's browser on the page: its session, and the form fields as last served.
    Private Class Browser
        ''' <summary>
        ''' Redirects are not followed, so tests can assert the 302 and its Location. The handler
        ''' keeps cookies by default, which holds the session across requests.
        ''' </summary>
        Private ReadOnly client As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False})
        Public ReadOnly Fields As New Dictionary(Of String, String)
        Public Response As HttpResponseMessage
        Public Html As String

        Public Sub New(userName As String)
            ' Sends only the user name, with an empty password, on every request.
            client.DefaultRequestHeaders.Authorization = New AuthenticationHeaderValue("Basic", Convert.ToBase64String(Encoding.ASCII.GetBytes(userName & ":")))
            Open(PageUrl)
        End Sub

        Public Sub Open(url As String)
            Load(client.GetAsync(url).Result)
        End Sub

        ' Posts the form back as the page's script does for the named control.
        Public Sub PostBack(target As String)
            ' Names the control as __doPostBack would. View state and the other hidden fields come
            ' from the page last loaded.
            Fields("__EVENTTARGET") = target
            Load(client.PostAsync(PageUrl, New FormUrlEncodedContent(Fields)).Result)
        End Sub

        Public Sub Click(button As String)
            Fields(button) = ""
            PostBack("")
        End Sub

        Public Function Options(list As String) As String()
            ' Expects name to be the select tag's first attribute. Option texts come back
            ' HTML-decoded and in page order.
            Dim body As String = Regex.Match(Html, "<select name=""" & list & """[\s\S]*?</select>").Value
            Return Regex.Matches(body, ">([^<]*)</option>").Select(Function(m) WebUtility.HtmlDecode(m.Groups(1).Value)).ToArray()
        End Function

        Private Sub Load(response As HttpResponseMessage)
            Me.Response = response
            Html = response.Content.ReadAsStringAsync().Result
            ' Rebuilt on every load, so values a test set before a request are dropped. Only what
            ' the new page serves is posted next.
            Fields.Clear()
            For Each input As Match In Regex.Matches(Html, "<input [^>]*>")
                Dim type As String = Attribute(input.Value, "type")
                ' Hidden and text inputs, plus only the checked radio of each group, so one value
                ' per group is posted as a browser would.
                If type = "hidden" OrElse type = "text" OrElse (type = "radio" AndAlso input.Value.Contains("checked=")) Then
                    Fields(Attribute(input.Value, "name")) = WebUtility.HtmlDecode(Attribute(input.Value, "value"))
                End If
            Next
            For Each list As Match In Regex.Matches(Html, "<select name=""(\w+)""[\s\S]*?</select>")
                ' Expects selected to come before value in the option tag. A list with no selected
                ' option posts nothing, as in a browser.
                Dim chosen As Match = Regex.Match(list.Value, "<option selected=""selected"" value=""([^""]*)""")
                If chosen.Success Then Fields(list.Groups(1).Value) = chosen.Groups(1).Value
            Next
        End Sub

        Private Shared Function Attribute(tag As String, name As String) As String
            ' A missing attribute gives an empty string, since a failed match's group value is
            ' empty.
            Return Regex.Match(tag, "\b" & name & "=""([^""]*)""").Groups(1).Value
        End Function
    End Class
End Class
