Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' Runs the stand-in for the Tistory service (stubs/TistoryStub) on a free 127.0.0.1 port with its
''' own storage folder, and points the program's TistoryRoot setting at it.
''' </summary>
Public Class StandIn
    Implements IDisposable

    Public ReadOnly Port As Integer
    Public ReadOnly Storage As String = Path.Combine(Path.GetTempPath(), "xmLeader-" & Guid.NewGuid().ToString("N"))
    Private service As Process

    Public Sub New()
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Start()
        xmLeader.My.MySettings.Default("TistoryRoot") = Root
    End Sub

    Public ReadOnly Property Root As String
        Get
            Return "http://127.0.0.1:" & Port & "/"
        End Get
    End Property

    Public Sub Start()
        Dim program = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TistoryStub.exe")
        service = Process.Start(New ProcessStartInfo("mono", """" & program & """ " & Port & " """ & Storage & """") With {.UseShellExecute = False})
        For attempt = 1 To 100
            Try
                Using New TcpClient("127.0.0.1", Port)
                End Using
                Return
            Catch ex As SocketException
                Thread.Sleep(100)
            End Try
        Next
        Throw New TimeoutException("The stand-in did not start on port " & Port)
    End Sub

    ''' <summary>Stops and starts the stand-in: the sessions that it gave out are gone.</summary>
    Public Sub Restart()
        [Stop]()
        Start()
    End Sub

    Public Sub [Stop]()
        service.Kill()
        service.WaitForExit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        service.Kill()
        If Directory.Exists(Storage) Then Directory.Delete(Storage, True)
    End Sub
End Class
