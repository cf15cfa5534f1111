Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the WHOIS stand-in once in this process on a free loopback port and points
''' WHOIS_SERVER at it.
''' </summary>
Module Stand
    ''' <summary>
    ''' Zero until the first Start; later calls skip launching and only set WHOIS_SERVER again.
    ''' </summary>
    Private Port As Integer

    Public Sub Start()
        If Port = 0 Then
            Port = FreePort()
            Dim t As New Thread(Sub() WhoisServer.WhoisServer.Main({CStr(Port)})) With {.IsBackground = True}
            t.Start()
            ' Tries up to 100 connections 50 ms apart, about five seconds, until the server thread
            ' accepts; a SocketException means it is not listening yet.
            For i As Integer = 1 To 100
                Try
                    Using c As New TcpClient("127.0.0.1", Port)
                    End Using
                    Exit For
                Catch ex As SocketException
                    Thread.Sleep(50)
                End Try
            Next
        End If
        Environment.SetEnvironmentVariable("WHOIS_SERVER", "127.0.0.1:" & Port)
    End Sub

    Public Function FreePort() As Integer
        ' Port 0 makes the system assign a free loopback port, read before the listener stops and
        ' releases it.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
    End Function
End Module
