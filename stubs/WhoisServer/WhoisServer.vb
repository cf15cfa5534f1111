' A stand-in for the domain registries' WHOIS servers, for runs and tests on this machine: started
' as "mono WhoisServer.exe PORT", it listens on 127.0.0.1:PORT, reads one name a connection and
' answers from names.txt beside it (a name, its creation, update and expiry dates a line) instead
' of a registry's database.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Module WhoisServer
    Public Sub Main(ByVal args() As String)
        Dim names As New Dictionary(Of String, String())
        For Each line As String In File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "names.txt"))
            Dim f() As String = line.Split(" "c)
            If f.Length = 4 Then names(f(0)) = f
        Next
        Dim l As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        l.Start()
        Do
            Try
                Using c As TcpClient = l.AcceptTcpClient(), s As NetworkStream = c.GetStream()
                    Dim name As String = New StreamReader(s, Encoding.ASCII).ReadLine().Trim().ToLower()
                    Dim f() As String = Nothing
                    Dim reply As String = "No match for """ & name.ToUpper() & """." & vbCrLf
                    If names.TryGetValue(name, f) Then
                        reply = "Domain Name: " & name.ToUpper() & vbCrLf & "Creation Date: " & f(1) & vbCrLf &
                            "Updated Date: " & f(2) & vbCrLf & "Registry Expiry Date: " & f(3) & vbCrLf
                    End If
                    Dim b() As Byte = Encoding.ASCII.GetBytes(reply)
                    s.Write(b, 0, b.Length)
                End Using
            Catch ex As Exception
            End Try
        Loop
    End Sub
End Module
