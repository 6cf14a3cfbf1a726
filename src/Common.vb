Imports System.Configuration
Imports System.Web
Imports Mono.Data.Sqlite

Namespace Passwordstate

    ''' <summary>
    ''' Shared helpers that pages call: a session check that sends users who are not signed in to
    ''' the sign-in page, the inline stylesheet the pages embed, and a debug log that writes rows to
    ''' the DebugInfo table in the "Passwords" SQLite database.
    ''' </summary>
    Public Class Common

        ' Sends the browser to the sign-in page, which returns it to the given path, when the
        ' session holds no signed-in user; the page is then not shown.
        Public Shared Sub QuerySessionStatus(path As String)
            ' Any non-null value counts as signed in; the SignIn handler sets this same "UserName"
            ' key.
            If HttpContext.Current.Session("UserName") Is Nothing Then
                ' UrlEncode keeps the path's own query string, e.g. "?ADDomainID=1", inside the
                ' ReturnUrl value; it writes "/" as lower-case "%2f", which PageTests checks for.
                HttpContext.Current.Response.Redirect("~/logon.aspx?ReturnUrl=" & HttpUtility.UrlEncode(path))
            End If
        End Sub

        Public Shared Function ReturnCSSStyling() As String
            ' The rlbItem and RadListBox classes style the markup that RadListBox renders, so
            ' renaming them on one side leaves the list unstyled.
            Return "<style type=""text/css"">" &
                "body { font-family: Segoe UI, Arial, sans-serif; font-size: 13px; margin: 0; color: #333; } " &
                ".outerPageContainer { padding: 10px 15px; } " &
                ".mainPanel { background: #fff; } " &
                ".pageHeading { font-size: 18px; margin: 0 0 10px 0; } " &
                ".pagePrompt { margin: 0 0 6px 0; } " &
                ".popupFooter { border-top: 1px solid #ddd; padding: 10px 15px; text-align: right; } " &
                ".stLink2 { color: #0066cc; text-decoration: none; margin-left: 15px; cursor: pointer; } " &
                ".RadListBox { border: 1px solid #ccc; } .rlbItem { padding: 2px 4px; cursor: pointer; } " &
                "</style>"
        End Function

        ' Records one debug-info record.
        Public Shared Sub AddDebugInfoData(section As String, details As String, level As String)
            ' Each record opens a fresh connection, so logging works apart from any connection the
            ' caller holds.
            Using connection As New SqliteConnection(ConfigurationManager.ConnectionStrings("Passwords").ConnectionString)
                connection.Open()
                Using command As New SqliteCommand("INSERT INTO DebugInfo (DateTime, Section, Details, Level) VALUES (@DateTime, @Section, @Details, @Level)", connection)
                    ' The "s" format gives local time in sortable ISO form with no offset, so rows
                    ' sort by time as text.
                    command.Parameters.AddWithValue("@DateTime", DateTime.Now.ToString("s"))
                    command.Parameters.AddWithValue("@Section", section)
                    command.Parameters.AddWithValue("@Details", details)
                    command.Parameters.AddWithValue("@Level", level)
                    command.ExecuteNonQuery()
                End Using
            End Using
        End Sub

    End Class

End Namespace
