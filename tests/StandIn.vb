''' <summary>
''' Runs the logger stand-in from stubs/ with the sample log on a free loopback port and keeps
''' the lines it prints.
''' </summary>
Public Class StandIn
    Implements IDisposable

    Public ReadOnly Port As Integer
    Private ReadOnly Output As New List(Of String)
    Private ReadOnly Process As Process

    Public Sub New(ByVal options As String)
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(folder, "LoggerStandIn.exe") & """ " & Port & " """ & Path.Combine(folder, "sample.log") & """ " & options)
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        Process = Process.Start(info)
        AddHandler Process.OutputDataReceived, Sub(sender, e)
                                                   If e.Data IsNot Nothing Then SyncLock Output : Output.Add(e.Data) : End SyncLock
                                               End Sub
        Process.BeginOutputReadLine()
        FormTests.WaitFor(Function() Printed("listening"))
    End Sub

    ''' <summary>Whether the stand-in has printed a line that starts with text.</summary>
    Public Function Printed(ByVal text As String) As Boolean
        SyncLock Output
            Return Output.Any(Function(line) line.StartsWith(text))
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Process.Kill()
        Process.WaitForExit()
        Process.Dispose()
    End Sub

End Class
