' Searches Active Directory for organizational units and containers whose names contain the typed
' phrase, then lists their paths. Both search buttons clear the list and call QueryOUs. QueryOUs
' reads the domain FQDN and privileged credentials for the ADDomainID query-string value, binds to
' that domain, runs an escaped wildcard filter and reports how many entries it found. Errors are
' shown in the status label, stored in session and logged.
Imports System.DirectoryServices
Imports System.Web.UI.WebControls
Imports Telerik.Web.UI
Imports System.Web.UI
Imports System.Web

Partial Public Class passwords_discovery_lookupous
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Not Page.IsPostBack Then

            Passwordstate.Common.QuerySessionStatus(Page.Request.Url.AbsolutePath)
            litHead.Text = Environment.NewLine & Passwordstate.Common.ReturnCSSStyling()
            ' Set cursor focus on the search text box for better UX...
            ADOU.Focus()
        End If

    End Sub

    Protected Sub SearchButton_Click(sender As Object, e As EventArgs) Handles SearchButton.Click
        OUsListBox.Items.Clear()
        QueryOUs(ADOU.Text)
    End Sub

    Protected Sub SearchButton2_Click(sender As Object, e As EventArgs) Handles SearchButton2.Click
        OUsListBox.Items.Clear()
        QueryOUs(ADOU.Text)
    End Sub

    Sub QueryOUs(searchPhrase As String)

        Try
            If searchPhrase <> "" Then

                Dim password As String = ""
                Dim accountName As String = ""
                Dim parentADDomain As String = ""
                Dim count As Integer = 0

                Dim creds As DataTable = Passwordstate.ActiveDirectory.QueryDomainFQDNAndPrivilegedAccountDetailsByADDomainID(Request.QueryString("ADDomainID"))

                ' Each row overwrites all three values, so when several rows come back the last
                ' row's domain and credentials are used.
                For Each row As DataRow In creds.Rows
                    parentADDomain = row("FQDN").ToString
                    accountName = row("UserName").ToString
                    password = row("Password").ToString
                Next

                Dim adsPath As String = "LDAP://" & parentADDomain

                Dim domainRoot As DirectoryEntry = New DirectoryEntry(adsPath, accountName, password, AuthenticationTypes.Secure)
                Dim searcher As DirectorySearcher = New DirectorySearcher(domainRoot)
                ' Escaping keeps characters such as "*" or "(" in the phrase from changing the
                ' filter's structure, so they are matched literally.
                Dim safePhrase As String = EscapeLdapFilterValue(searchPhrase)
                ' The filter matches either an organizationalUnit or a container whose name
                ' contains the phrase anywhere, because of the surrounding wildcards.
                searcher.Filter = "(|(&(objectClass=organizationalUnit)(name=*" & safePhrase & "*))(&(objectCategory=container)(name=*" & safePhrase & "*)))"
                searcher.SizeLimit = Integer.MaxValue
                searcher.PageSize = Integer.MaxValue

                Try
                    Using results As SearchResultCollection = searcher.FindAll()
                        For Each result As SearchResult In results
                            Dim ouPath As String
                            Using entry As DirectoryEntry = result.GetDirectoryEntry()
                                ouPath = entry.Path
                            End Using
                            ouPath = Replace(ouPath, adsPath & "/", "", Compare:=CompareMethod.Text)

                            ' The stripped path serves as both the item's display text and its
                            ' value.
                            Dim li As New RadListBoxItem(ouPath, ouPath)
                            li.ImageUrl = "~/images/black-active-directory-16.png"
                            OUsListBox.Items.Add(li)
                            count = count + 1
                        Next
                    End Using
                Finally
                    ' Running in Finally, the searcher and the bound entry are disposed even when
                    ' FindAll throws; the outer Catch then reports the exception.
                    searcher.Dispose()
                    domainRoot.Dispose()
                End Try

                ' A count of exactly one gets the singular wording, and any other count, including
                ' zero, gets the plural.
                If count = 1 Then
                    StatusLabel.Text = "Status: " & count.ToString & " OU found."
                Else
                    StatusLabel.Text = "Status: " & count.ToString & " OUs found."
                End If
            Else
                ' An empty phrase runs no search, and the caller has already cleared the list.
                StatusLabel.Text = "Status: "
            End If

        Catch ex As Exception
            StatusLabel.Text = "Status: " & ex.Message
            HttpContext.Current.Session("ErrorCode") = ex.Message
            HttpContext.Current.Session("stacktrace") = ex.StackTrace
            Passwordstate.Common.AddDebugInfoData("General Error", "Error Code = " & ex.Message & ", StackTrace = " & ex.StackTrace, "Error")
        End Try

    End Sub

    Private Shared Function EscapeLdapFilterValue(value As String) As String
        ' Backslash is replaced first so the backslashes added by the later replacements are not
        ' escaped again; for example "a(b" becomes "a\28b" and "a*b" becomes "a\2ab".
        Return value.Replace("\", "\5c").Replace("*", "\2a").Replace("(", "\28").Replace(")", "\29").Replace(ChrW(0), "\00")
    End Function

End Class
