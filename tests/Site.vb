Imports System.IO
Imports System.Net.Http

' Serves a copy of the site through start.sh on its real host, with a database of its own.
Public Class Site
    Implements IDisposable

    Private Const Port As String = "18080"
    Public Const Address As String = "http://127.0.0.1:" & Port
    ''' <summary>
    ''' Each Site gets its own directory under the temp path, named with a fresh GUID, so no two
    ''' runs share a database; start.sh receives it as SITE.
    ''' </summary>
    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "viewscript-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly host As Process

    Public Sub New()
        Dim start As New ProcessStartInfo("bash", Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../../start.sh")))
        start.Environment("SITE") = root
        start.Environment("PORT") = Port
        host = Process.Start(start)
        Using client As New HttpClient()
            ' Polls the sign-in page once a second for up to 300 tries; a refused connection
            ' surfaces from .Result as an AggregateException and is ignored, while a host that has
            ' exited fails at once.
            For tries = 1 To 300
                If host.HasExited Then Throw New Exception("start.sh ended with " & host.ExitCode)
                Try
                    If client.GetAsync(Address & "/login.aspx").Result.IsSuccessStatusCode Then Exit For
                Catch ex As AggregateException
                End Try
                Threading.Thread.Sleep(1000)
            Next
        End Using
        ' Seeds script 1 and two admins after the site answers; alice holds 'PS PowerShell
        ' Scripts' and bob only 'PS Other', which the role tests rely on.
        Process.Start("sqlite3", {Path.Combine(root, "App_Data", "scripts.db"),
            "INSERT INTO Scripts VALUES (1, 'Write-Host ""<b>Reset</b>"" & done');" &
            "INSERT INTO SecurityAdmins VALUES ('alice', 'PS PowerShell Scripts'), ('bob', 'PS Other');"}).WaitForExit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Sends SIGTERM to the bash process, waits up to 30 seconds for it to end, then deletes
        ' the site copy along with its database.
        Process.Start("kill", {"-TERM", host.Id.ToString()}).WaitForExit()
        host.WaitForExit(30000)
        Directory.Delete(root, True)
    End Sub
End Class
