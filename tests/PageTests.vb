Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Npgsql
Imports Xunit

' Each job of ~/admin/users/addlocalgroups.aspx, through the site that start.sh serves.
Public Class PageTests
    Private Const PagePath As String = "/admin/users/addlocalgroups.aspx"
    Private Const Database As String = "Host=localhost;Database=localgroups;Username=localgroups;Password=localgroups"
    ''' <summary>
    ''' Each test instance, which xUnit creates per test, gets a new ten-character tag that goes
    ''' into every group and user name, so tests sharing one database see only their own rows.
    ''' </summary>
    Private ReadOnly Tag As String = Guid.NewGuid().ToString("N").Substring(0, 10)
    Private ReadOnly ForUserID As String = "user-" & Tag
    ''' <summary>
    ''' Redirects are not followed, so tests can check the 302 and its Location; the cookie
    ''' container carries the session cookie from the sign-in request to the page. SITE_URL
    ''' overrides the site address.
    ''' </summary>
    Private ReadOnly Client As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False, .CookieContainer = New CookieContainer}) With {
        .BaseAddress = New Uri(If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8080"))}

    <Fact>
    Public Sub OpensWithTheGroupsTheUserIsNotIn()
        AddGroup("Member")
        ' Inserts by column order: group ID, user ID, then full name.
        Execute("INSERT INTO SecurityGroupMembers VALUES ((SELECT SecurityGroupID FROM SecurityGroups WHERE SecurityGroupName = $1), $2, 'Jane Doe')", "Member " & Tag, ForUserID)
        AddGroup("Other")
        Dim html As String = SignIn()
        ' Expected covers every group in the database, so groups left by other tests count too;
        ' both sides are sorted so only the set is compared.
        Dim expected As List(Of String) = Query("SELECT SecurityGroupName FROM SecurityGroups WHERE SecurityGroupID NOT IN (SELECT SecurityGroupID FROM SecurityGroupMembers WHERE UserID = $1)", ForUserID)
        Assert.Equal(expected.OrderBy(Function(name) name), Items(html, "SearchResultsListBox").OrderBy(Function(name) name))
        Assert.Contains("Other " & Tag, expected)
        Assert.DoesNotContain("Member " & Tag, expected)
        ' The name comes from ForFirstName and ForSurname given at sign-in.
        Assert.Contains("the user Jane Doe (" & ForUserID & ") to.", html)
    End Sub

    <Fact>
    Public Sub SendsToSignInAndRefusesUsersWithoutTheRole()
        AddGroup("Hidden")
        ' No sign-in has happened yet, so the session has no UserID.
        Dim response As HttpResponseMessage = Client.GetAsync(PagePath).Result
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        ' WebUtility writes %2F where HttpUtility writes %2f, so /admin becomes %2Fadmin here
        ' against %2fadmin from the page, hence the case-insensitive check.
        Assert.Contains("/signin.aspx?ReturnUrl=" & WebUtility.UrlEncode(PagePath), response.Headers.Location.OriginalString, StringComparison.OrdinalIgnoreCase)

        Client.GetAsync("/signin.aspx?UserID=clerk-" & Tag & "&ForUserID=" & ForUserID & "&ReturnUrl=" & PagePath).Wait()
        response = Client.GetAsync(PagePath).Result
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        Assert.EndsWith("/error/nonsecurityadmin.aspx", response.Headers.Location.OriginalString)
        Assert.DoesNotContain("Hidden " & Tag, response.Content.ReadAsStringAsync().Result)
    End Sub

    <Fact>
    Public Sub FiltersByPartOfTheName()
        AddGroup("Alpha")
        AddGroup("Beta")
        Dim html As String = SignIn()
        ' Upper case still matches Alpha, and the tag keeps other tests' groups out, so exactly
        ' one item is expected.
        html = Search(html, "ALPHA " & Tag)
        Assert.Equal({"Alpha " & Tag}, Items(html, "SearchResultsListBox"))
        html = Search(html, "")
        Assert.Contains("Alpha " & Tag, Items(html, "SearchResultsListBox"))
        Assert.Contains("Beta " & Tag, Items(html, "SearchResultsListBox"))
    End Sub

    <Fact>
    Public Sub GrantMovesTheChosenGroupsToTheAddList()
        AddGroup("A")
        AddGroup("B")
        AddGroup("C")
        Dim html As String = Grant(SignIn(), "A", "C")
        Assert.Equal({"A " & Tag, "C " & Tag}, Items(html, "AddSecurityGroupListBox").OrderBy(Function(name) name))
        Dim available As List(Of String) = Items(html, "SearchResultsListBox")
        Assert.Contains("B " & Tag, available)
        Assert.DoesNotContain("A " & Tag, available)
        Assert.DoesNotContain("C " & Tag, available)
    End Sub

    <Fact>
    Public Sub RevokeMovesTheChosenGroupsBack()
        AddGroup("A")
        AddGroup("B")
        Dim html As String = Grant(SignIn(), "A", "B")
        ' The add list posts the index of each checked item, so A's position is looked up in that
        ' list.
        html = Post(html, New Dictionary(Of String, String) From {{"AddSecurityGroupListBox", Items(html, "AddSecurityGroupListBox").IndexOf("A " & Tag).ToString()}, {"RevokeButton", "<<"}})
        Assert.Equal({"B " & Tag}, Items(html, "AddSecurityGroupListBox"))
        Assert.Contains("A " & Tag, Items(html, "SearchResultsListBox"))
    End Sub

    <Fact>
    Public Sub SaveMakesTheUserAMemberOfEveryGroupInTheAddList()
        AddGroup("A")
        AddGroup("B")
        AddGroup("C")
        Dim html As String = Grant(SignIn(), "A", "B")
        ' A group already in the add list is listed by a new search and can be added again.
        html = Search(html, "A " & Tag)
        html = Grant(html, "A")
        ' A, B and A again.
        Assert.Equal(3, Items(html, "AddSecurityGroupListBox").Count)
        ' ASP.NET raises the event of the control named in __EVENTTARGET, here SaveButton.
        Dim response As HttpResponseMessage = PostForResponse(html, New Dictionary(Of String, String) From {{"__EVENTTARGET", "SaveButton"}})
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        Assert.EndsWith("default.aspx", response.Headers.Location.OriginalString)
        ' The second A adds no row, so each group appears once.
        Assert.Equal({"A " & Tag, "B " & Tag}, Memberships())

        ' Saving from a freshly opened page must leave the count at two.
        response = PostForResponse(SignIn(), New Dictionary(Of String, String) From {{"__EVENTTARGET", "SaveButton"}})
        Assert.EndsWith("default.aspx", response.Headers.Location.OriginalString)
        Assert.Equal(2, Memberships().Count)
    End Sub

    <Fact>
    Public Sub CancelSavesNothing()
        AddGroup("A")
        Dim response As HttpResponseMessage = PostForResponse(Grant(SignIn(), "A"), New Dictionary(Of String, String) From {{"__EVENTTARGET", "CancelButton"}})
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        Assert.EndsWith("default.aspx", response.Headers.Location.OriginalString)
        Assert.Empty(Memberships())
    End Sub

    ' Signs in through the sign-in stand-in as a security administrator, and opens the page.
    Private Function SignIn() As String
        Dim userID As String = "admin-" & Tag
        ' PS User Accounts is the role this page's check must find; ON CONFLICT keeps a repeat
        ' sign-in within one test from failing where a unique constraint exists.
        Execute("INSERT INTO SecurityAdminRoles VALUES ($1, 'PS User Accounts') ON CONFLICT DO NOTHING", userID)
        Client.GetAsync("/signin.aspx?UserID=" & userID & "&ForUserID=" & ForUserID & "&ForFirstName=Jane&ForSurname=Doe&ReturnUrl=" & PagePath).Wait()
        ' GetStringAsync throws on any non-2xx status, so a redirect here fails the test.
        Return Client.GetStringAsync(PagePath).Result
    End Function

    Private Function Search(ByVal html As String, ByVal text As String) As String
        ' An image button's click is posted as its name with .x and .y click coordinates.
        Return Post(html, New Dictionary(Of String, String) From {{"SearchTextBox", text}, {"SearchButton.x", "1"}, {"SearchButton.y", "1"}})
    End Function

    Private Function Grant(ByVal html As String, ParamArray names As String()) As String
        Dim available As List(Of String) = Items(html, "SearchResultsListBox")
        Dim fields As New List(Of KeyValuePair(Of String, String)) From {New KeyValuePair(Of String, String)("GrantButton", ">>")}
        ' Each name becomes its index in the current result list: with A, B, C shown, Grant(html,
        ' "A", "C") posts 0 and 2. A name not shown gives -1, which matches no item.
        fields.AddRange(names.Select(Function(name) New KeyValuePair(Of String, String)("SearchResultsListBox", available.IndexOf(name & " " & Tag).ToString())))
        Return Post(html, fields)
    End Function

    Private Function Post(ByVal html As String, ByVal fields As IEnumerable(Of KeyValuePair(Of String, String))) As String
        Dim response As HttpResponseMessage = PostForResponse(html, fields)
        ' Any redirect or error fails the test here; PostForResponse serves the cases that expect
        ' a redirect.
        Assert.Equal(HttpStatusCode.OK, response.StatusCode)
        Return response.Content.ReadAsStringAsync().Result
    End Function

    ' Posts the form back as a browser does: its hidden fields, and the fields given.
    Private Function PostForResponse(ByVal html As String, ByVal fields As IEnumerable(Of KeyValuePair(Of String, String))) As HttpResponseMessage
        ' Hidden fields such as the view state are matched by name then value and HTML-decoded,
        ' since the page encodes attribute values; a hidden field whose key the caller also gives
        ' is dropped so the caller's value wins.
        Dim form As List(Of KeyValuePair(Of String, String)) = Regex.Matches(html, "<input type=""hidden"" name=""([^""]*)""[^>]*value=""([^""]*)""").
            Select(Function(m) New KeyValuePair(Of String, String)(m.Groups(1).Value, WebUtility.HtmlDecode(m.Groups(2).Value))).
            Where(Function(field) Not fields.Any(Function(given) given.Key = field.Key)).ToList()
        ' Pairs rather than a dictionary, so one key such as SearchResultsListBox can be posted
        ' several times.
        form.AddRange(fields)
        Return Client.PostAsync(PagePath, New FormUrlEncodedContent(form)).Result
    End Function

    Private Shared Function Items(ByVal html As String, ByVal listBox As String) As List(Of String)
        ' The lazy match stops at the first </div> after the list box; a missing list box gives an
        ' empty string and so an empty list.
        Dim list As String = Regex.Match(html, "<div id=""" & listBox & """[^>]*>(.*?)</div>", RegexOptions.Singleline).Groups(1).Value
        ' Matches each label with its check box, optional image and text, as RadListBox renders
        ' them, and undoes the text's HTML encoding.
        Return Regex.Matches(list, "<label[^>]*><input[^>]*/>(?:<img[^>]*/>)?([^<]*)</label>").Select(Function(m) WebUtility.HtmlDecode(m.Groups(1).Value)).ToList()
    End Function

    Private Sub AddGroup(ByVal name As String)
        Execute("INSERT INTO SecurityGroups (SecurityGroupName, Description) VALUES ($1, 'Test group')", name & " " & Tag)
    End Sub

    Private Function Memberships() As List(Of String)
        ' Sorted by name, so tests can compare with an ordered array.
        Return Query("SELECT g.SecurityGroupName FROM SecurityGroupMembers m JOIN SecurityGroups g USING (SecurityGroupID) WHERE m.UserID = $1 ORDER BY 1", ForUserID)
    End Function

    Private Shared Sub Execute(ByVal sql As String, ParamArray values As Object())
        ' Statements that return no rows give an empty list, which is discarded.
        Query(sql, values)
    End Sub

    Private Shared Function Query(ByVal sql As String, ParamArray values As Object()) As List(Of String)
        Dim rows As New List(Of String)
        Using connection As New NpgsqlConnection(Database)
            connection.Open()
            Using command As New NpgsqlCommand(sql, connection)
                For Each value As Object In values
                    ' Unnamed parameters bind to $1, $2 and so on in the order added.
                    command.Parameters.Add(New NpgsqlParameter With {.Value = value})
                Next
                Using reader As NpgsqlDataReader = command.ExecuteReader()
                    While reader.Read()
                        rows.Add(reader.GetString(0))
                    End While
                End Using
            End Using
        End Using
        Return rows
    End Function
End Class
