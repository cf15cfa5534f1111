''' <summary>
''' What WHOIS said of one name.
''' </summary>
Public Class DoInfo
    ''' <summary>The whole name, such as baba.com.</summary>
    Public Dname As String = ""
    ''' <summary>已被注册 when taken, 未被注册 when free, 查询失败 when the server gave no reply.</summary>
    Public IsReg As String = ""
    ''' <summary>Creation, last update and expiry from the reply; empty when free.</summary>
    Public RegTime As String = ""
    Public UpTime As String = ""
    Public OverTime As String = ""
End Class
