Imports System.Configuration
Imports Mono.Data.Sqlite

Namespace Passwordstate
    Public Class Script
        ' The script with that ID, in a table with a column Script; no row for an unknown ID.
        Public Shared Function QueryScripts(ByVal ScriptID As String, ByVal flag1 As Boolean, ByVal flag2 As Boolean, ByVal flag3 As Boolean) As DataTable
            Dim dt As New DataTable
            Using conn As New SqliteConnection(ConfigurationManager.ConnectionStrings("Database").ConnectionString)
                Dim cmd As New SqliteCommand("SELECT Script FROM Scripts WHERE ScriptID = @ScriptID", conn)
                cmd.Parameters.AddWithValue("@ScriptID", ScriptID)
                Dim adapter As New SqliteDataAdapter(cmd)
                adapter.Fill(dt)
            End Using
            Return dt
        End Function
    End Class
End Namespace
