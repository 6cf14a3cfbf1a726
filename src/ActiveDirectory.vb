Imports System.Configuration
Imports Mono.Data.Sqlite

Namespace Passwordstate

    ''' <summary>
    ''' Looks up an Active Directory domain's fully qualified name and the user name and password of
    ''' the privileged account linked to it, reading from the SQLite database named by the
    ''' "Passwords" connection string.
    ''' </summary>
    Public Class ActiveDirectory

        ' The domain's FQDN and its privileged account (FQDN, UserName, Password): no row for an
        ' unknown domain.
        Public Shared Function QueryDomainFQDNAndPrivilegedAccountDetailsByADDomainID(ADDomainID As String) As DataTable
            Dim table As New DataTable
            ' Each call opens its own connection, and the Using blocks close it even when the
            ' query throws.
            Using connection As New SqliteConnection(ConfigurationManager.ConnectionStrings("Passwords").ConnectionString)
                connection.Open()
                ' The inner join drops a domain whose PrivilegedAccountID matches no account, so
                ' the table also comes back empty then; the ID is bound as a parameter, never
                ' pasted into the SQL.
                Using command As New SqliteCommand("SELECT d.FQDN, a.UserName, a.Password FROM ADDomains d JOIN PrivilegedAccounts a ON a.PrivilegedAccountID = d.PrivilegedAccountID WHERE d.ADDomainID = @ADDomainID", connection)
                    command.Parameters.AddWithValue("@ADDomainID", ADDomainID)
                    table.Load(command.ExecuteReader())
                End Using
            End Using
            Return table
        End Function

    End Class

End Namespace
