Imports System.Configuration
Imports System.Web
Imports Mono.Data.Sqlite

Namespace Passwordstate
    Public Class SecurityAdmin
        ' True where the signed-in user holds role in the SecurityAdmins table.
        Public Shared Function QueryIfSecurityAdminRole(ByVal role As String) As Boolean
            ' A new connection is opened for each check, and the Using block closes it when the
            ' count is returned.
            Using conn As New SqliteConnection(ConfigurationManager.ConnectionStrings("Database").ConnectionString)
                conn.Open()
                Dim cmd As New SqliteCommand("SELECT COUNT(*) FROM SecurityAdmins WHERE UserID = @UserID AND Role = @Role", conn)
                cmd.Parameters.AddWithValue("@UserID", HttpContext.Current.Session("UserID"))
                cmd.Parameters.AddWithValue("@Role", role)
                ' COUNT(*) gives a single number, so one matching row or several give True and no
                ' match gives False.
                Return CInt(cmd.ExecuteScalar()) > 0
            End Using
        End Function
    End Class
End Namespace
