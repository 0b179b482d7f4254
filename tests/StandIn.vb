Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets

' Runs a stand-in from stubs/ under Mono, on a free port, until disposed.
Public Class StandIn
    Implements IDisposable

    Public ReadOnly Port As Integer
    Private ReadOnly server As Process

    Public Sub New(ByVal exe As String, ByVal arguments As Func(Of Integer, String))
        Dim free = New TcpListener(IPAddress.Loopback, 0)
        free.Start()
        Port = CType(free.LocalEndpoint, IPEndPoint).Port
        free.Stop()
        server = Process.Start(New ProcessStartInfo("mono", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, exe) & " " & arguments(Port)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        server.StandardOutput.ReadLine() ' it says when it listens
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
        server.WaitForExit()
    End Sub
End Class
