Imports System.Net
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

' Drives the started program over HTTP, as start.sh's test command starts it.
Public Class PageTests

    ''' <summary>
    ''' Base address of the running program, taken from the environment.
    ''' </summary>
    Friend Shared ReadOnly AppUrl As String = Environment.GetEnvironmentVariable("APP_URL")
    ''' <summary>
    ''' The default handler follows redirects and keeps cookies, so the session cookie from sign-in
    ''' carries over to later requests.
    ''' </summary>
    Private ReadOnly client As New HttpClient()
    Private page As String

    Public Sub New()
        ' A desktop browser's user agent makes the server render the page as it would for a real
        ' browser, including the auto-focus script that a test checks for.
        client.DefaultRequestHeaders.UserAgent.ParseAdd("Mozilla/5.0 (X11; Linux x86_64) AppleWebKit/537.36 (KHTML, like Gecko) Chrome/120.0 Safari/537.36")
    End Sub

    ''' <summary>
    ''' Stores the response body in page, which Items, Status and PostBack read.
    ''' </summary>
    Private Function [Get](path As String) As HttpResponseMessage
        Dim response As HttpResponseMessage = client.GetAsync(AppUrl & path).Result
        page = response.Content.ReadAsStringAsync().Result
        Return response
    End Function

    Private Sub OpenPopup(domainID As String)
        ' Signing in redirects to ReturnUrl, so page ends up holding the popup; the encoding keeps
        ' "?ADDomainID=" inside ReturnUrl.
        [Get]("/logon.aspx?UserName=tester&ReturnUrl=" & WebUtility.UrlEncode("/passwords/discovery/lookupous.aspx?ADDomainID=" & domainID))
    End Sub

    ' Posts the page back as the control eventTarget does, with the phrase in the search box.
    Private Sub PostBack(eventTarget As String, phrase As String)
        Dim fields As New Dictionary(Of String, String)
        ' Picks up only hidden inputs written in name, id, value order, such as the page's state
        ' fields, and posts them back unchanged.
        For Each field As Match In Regex.Matches(page, "<input type=""hidden"" name=""([^""]+)"" id=""[^""]*"" value=""([^""]*)""")
            fields(field.Groups(1).Value) = WebUtility.HtmlDecode(field.Groups(2).Value)
        Next
        ' __EVENTTARGET tells the page which control raised the postback.
        fields("__EVENTTARGET") = eventTarget
        fields("ADOU") = phrase
        ' The form's action is relative, so it is resolved against the discovery folder the popup
        ' lives in.
        Dim action As String = WebUtility.HtmlDecode(Regex.Match(page, "<form method=""post"" action=""([^""]+)""").Groups(1).Value)
        Dim response As HttpResponseMessage = client.PostAsync(AppUrl & "/passwords/discovery/" & action, New FormUrlEncodedContent(fields)).Result
        page = response.Content.ReadAsStringAsync().Result
    End Sub

    Private Function Items() As String()
        ' Each data-value is one rendered list item, read in page order, so tests compare both the
        ' contents and the order.
        Return Regex.Matches(page, "data-value=""([^""]*)""").Cast(Of Match)().Select(Function(item) WebUtility.HtmlDecode(item.Groups(1).Value)).ToArray()
    End Function

    Private Function Status() As String
        ' Returns an empty string when the span is absent.
        Return Regex.Match(page, "<span id=""StatusLabel"">([^<]*)</span>").Groups(1).Value
    End Function

    ''' <summary>
    ''' The DebugInfo table persists between tests, so callers compare counts taken before and after
    ''' an action instead of absolute numbers.
    ''' </summary>
    Private Shared Function Errors() As String()
        Dim found As New List(Of String)
        Using connection As New SqliteConnection("Data Source=" & Environment.GetEnvironmentVariable("APP_DB"))
            connection.Open()
            Using command As New SqliteCommand("SELECT Details FROM DebugInfo WHERE Section = 'General Error' AND Level = 'Error'", connection)
                Using reader As SqliteDataReader = command.ExecuteReader()
                    While reader.Read()
                        found.Add(reader.GetString(0))
                    End While
                End Using
            End Using
        End Using
        Return found.ToArray()
    End Function

    <Fact>
    Public Sub SignedInOpensThePopup()
        OpenPopup("1")
        Assert.Contains("<style type=""text/css"">", page)
        Assert.Contains(".outerPageContainer {", page)
        Assert.Contains("Active Directory OU Lookup</h1>", page)
        Assert.Contains("name=""ADOU""", page)
        Assert.Contains("WebForm_AutoFocus('ADOU')", page)
        Assert.Empty(Items())
        ' Before any search, nothing follows the "Status: " prefix.
        Assert.Equal("Status: ", Status())
        Assert.Contains("onclick=""returnOU();""", page)
        Assert.Contains("onclick=""Close_Window();""", page)
        Assert.Contains("function clickSearchButton2()", page)
    End Sub

    <Fact>
    Public Sub NotSignedInGoesToSignIn()
        Dim response As HttpResponseMessage = [Get]("/passwords/discovery/lookupous.aspx?ADDomainID=1")
        Assert.Equal("/logon.aspx", response.RequestMessage.RequestUri.AbsolutePath)
        Assert.Contains("ReturnUrl=%2fpasswords%2fdiscovery%2flookupous.aspx", response.RequestMessage.RequestUri.Query)
        ' No search box in the body confirms that the sign-in page was served, not the popup.
        Assert.DoesNotContain("ADOU", page)
    End Sub

    <Fact>
    Public Sub SearchListsTheOUsAndContainersWhoseNameHoldsThePhrase()
        OpenPopup("1")
        PostBack("SearchButton", "s")
        Assert.Equal({"cn=Users,dc=example,dc=test", "ou=Sales (EMEA),dc=example,dc=test", "ou=Sales Accounts,ou=Sales,dc=example,dc=test", "ou=Sales,dc=example,dc=test"}, Items())
        Assert.Equal("Status: 4 OUs found.", Status())
        Assert.Contains("src=""../../images/black-active-directory-16.png""", page)

        ' Enter in the search box posts back as SearchButton2; the list holds only the new results.
        PostBack("SearchButton2", "engineering")
        Assert.Equal({"ou=Engineering,dc=example,dc=test"}, Items())
        Assert.Equal("Status: 1 OU found.", Status())

        ' An empty phrase clears the list and the status count.
        PostBack("SearchButton", "")
        Assert.Empty(Items())
        Assert.Equal("Status: ", Status())
    End Sub

    <Fact>
    Public Sub SearchEscapesFilterCharacters()
        Dim before As Integer = Errors().Length
        OpenPopup("1")
        ' Parentheses in a name have to match literally.
        PostBack("SearchButton", "Sales (EMEA)")
        Assert.Equal({"ou=Sales (EMEA),dc=example,dc=test"}, Items())
        ' A phrase shaped like filter syntax matches nothing and must add no error record, as the
        ' count check after it shows.
        PostBack("SearchButton", "*)(cn=*")
        Assert.Empty(Items())
        Assert.Equal("Status: 0 OUs found.", Status())
        Assert.Equal(before, Errors().Length)
    End Sub

    <Fact>
    Public Sub SearchFailureIsRecorded()
        Using connection As New SqliteConnection("Data Source=" & Environment.GetEnvironmentVariable("APP_DB"))
            connection.Open()
            ' Domain 2 copies domain 1's FQDN but binds to it with a wrong password.
            Using command As New SqliteCommand("INSERT OR REPLACE INTO PrivilegedAccounts VALUES (2, @UserName, @Password); INSERT OR REPLACE INTO ADDomains SELECT 2, FQDN, 2 FROM ADDomains WHERE ADDomainID = 1", connection)
                command.Parameters.AddWithValue("@UserName", "cn=admin,dc=example,dc=test")
                command.Parameters.AddWithValue("@Password", "wrong")
                command.ExecuteNonQuery()
            End Using
        End Using
        ' "99" has no domain row and "2" fails to sign in; each search should list nothing and add
        ' exactly one error record.
        For Each domainID As String In {"99", "2"}
            Dim before As Integer = Errors().Length
            OpenPopup(domainID)
            PostBack("SearchButton", "s")
            Assert.Empty(Items())
            Assert.Equal(before + 1, Errors().Length)
            Assert.StartsWith("Error Code = ", Errors().Last())
        Next
    End Sub

End Class
