Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Net.Sockets

' Starts the site as a user does, with start.sh on a port of its own, and stops it with its
' process tree at the end.
Public Class SiteFixture
    Implements IDisposable

    ''' <summary>
    ''' Bash running start.sh; Dispose kills it with its child processes.
    ''' </summary>
    Private ReadOnly site As Process
    Public ReadOnly Client As HttpClient

    Public Sub New()
        Dim root As String = AppContext.BaseDirectory
        ' Climbs parent directories from the test output until one holds start.sh.
        Do Until File.Exists(Path.Combine(root, "start.sh"))
            root = Path.GetDirectoryName(root.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        ' Port 0 lets the system pick a free loopback port; stopping the listener frees it for the
        ' site, which gets it as PORT.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()

        Dim start As New ProcessStartInfo("bash", Path.Combine(root, "start.sh")) With {
            .RedirectStandardOutput = True, .RedirectStandardError = True}
        start.Environment("PORT") = port.ToString()
        site = Process.Start(start)
        ' Async reads keep the redirected pipes drained so the site cannot stall on a full buffer.
        site.BeginOutputReadLine()
        site.BeginErrorReadLine()

        ' Redirects are not followed, so tests see a 302 and its Location.
        Client = New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False}) With {
            .BaseAddress = New Uri($"http://127.0.0.1:{port}/")}
        Dim deadline As Date = Date.Now.AddMinutes(3)
        Do
            Try
                ' Before the site listens, .Result throws AggregateException, which is ignored
                ' until the deadline.
                If Client.GetAsync("validarvb.aspx").Result.StatusCode = HttpStatusCode.OK Then Return
            Catch ex As AggregateException
            End Try
            If site.HasExited OrElse Date.Now > deadline Then
                ' Stops the process, since a failed constructor returns no fixture to dispose.
                Dispose()
                Throw New InvalidOperationException("start.sh did not serve the page")
            End If
            Threading.Thread.Sleep(1000)
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not site.HasExited Then site.Kill(True)
        site.WaitForExit()
    End Sub
End Class
