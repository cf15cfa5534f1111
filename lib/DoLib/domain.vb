Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' Asks the registries' WHOIS servers about one name over the WHOIS protocol.
''' </summary>
Public Class domain
    ''' <summary>The suffixes that can be checked, pipe-separated, without dots.</summary>
    Public SuffStr As String = "COM|NET|CN|CC|ORG"

    ''' <summary>
    ''' The WHOIS server of a suffix's registry as host:port. When WHOIS_SERVER=host:port is set,
    ''' every query goes there instead.
    ''' </summary>
    Public Function Server(ByVal suffix As String) As String
        Dim s As String = Environment.GetEnvironmentVariable("WHOIS_SERVER")
        If s <> "" Then Return s
        Select Case LCase(suffix)
            Case "com", "net" : Return "whois.verisign-grs.com:43"
            Case "cn" : Return "whois.cnnic.cn:43"
            Case "cc" : Return "ccwhois.verisign-grs.com:43"
            Case "org" : Return "whois.pir.org:43"
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Sends the name and CRLF to its registry's server and reads the reply to its end; a server
    ''' that can't be reached or stays silent for ten seconds gives 查询失败.
    ''' </summary>
    Public Function Whois(ByVal dname As String) As DoInfo
        Dim reply As String = ""
        Try
            Dim hp() As String = Server(dname.Substring(dname.LastIndexOf(".") + 1)).Split(":"c)
            Using c As New TcpClient()
                If Not c.ConnectAsync(hp(0), CInt(hp(1))).Wait(10000) Then Throw New TimeoutException()
                c.ReceiveTimeout = 10000
                Dim st As NetworkStream = c.GetStream()
                Dim b() As Byte = Encoding.ASCII.GetBytes(dname & vbCrLf)
                st.Write(b, 0, b.Length)
                reply = New IO.StreamReader(st, Encoding.UTF8).ReadToEnd()
            End Using
        Catch ex As Exception
        End Try
        Return ReadReply(dname, reply)
    End Function

    ''' <summary>
    ''' Reads a WHOIS reply: a "Domain Name:" line means taken, and the dates come from their lines.
    ''' </summary>
    Public Function ReadReply(ByVal dname As String, ByVal reply As String) As DoInfo
        Dim d As New DoInfo With {.Dname = dname, .IsReg = "查询失败"}
        If reply.Trim() = "" Then Return d
        d.IsReg = "未被注册"
        For Each line As String In Split(reply, vbLf)
            Dim i As Integer = line.IndexOf(":")
            If i < 0 Then Continue For
            Dim v As String = line.Substring(i + 1).Trim()
            Select Case line.Substring(0, i).Trim()
                Case "Domain Name" : d.IsReg = "已被注册"
                Case "Creation Date", "Registration Time" : d.RegTime = v
                Case "Updated Date" : d.UpTime = v
                Case "Registry Expiry Date", "Expiration Time" : d.OverTime = v
            End Select
        Next
        Return d
    End Function
End Class
