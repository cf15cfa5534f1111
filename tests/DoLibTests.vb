Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports DoLib
Imports Xunit

Public Class DoLibTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every one; rulePause is a
    ''' shared module field that another test may have left set.
    ''' </summary>
    Public Sub New()
        Stand.Start()
        PublicFn.rulePause = False
    End Sub

    ''' <summary>
    ''' Gabb runs on the caller's thread here, so Run returns only after the run ends, with whatever
    ''' MyEnd raised.
    ''' </summary>
    Private Function Run(ByVal g As ByGroup, ByVal got As List(Of DoInfo)) As List(Of String)
        Dim ends As New List(Of String)
        AddHandler g.MyEvent, Sub(d) got.Add(d)
        AddHandler g.MyEnd, Sub(s) ends.Add(s)
        g.Gabb()
        Return ends
    End Function

    <Fact>
    Public Sub RunReportsTakenAndFreeNamesInOrderThenEnds()
        Dim got As New List(Of DoInfo)
        PublicFn.AppIsRun = True
        ' With AAA and two-letter syllables each name is one syllable written three times; ai is
        ' the first such syllable, so aiaiai.com comes first and ananan.com second.
        Dim ends = Run(New ByGroup("两位单拼", "两位单拼", "AAA", ".com"), got)
        Assert.Equal(ByGroup.Syllables("两位单拼").Select(Function(s) s & s & s & ".com"), got.Select(Function(d) d.Dname))
        Assert.Equal({"已被注册", "2001-05-12T04:00:00Z", "2024-04-10T07:12:33Z", "2027-05-12T04:00:00Z"},
                     {got(0).IsReg, got(0).RegTime, got(0).UpTime, got(0).OverTime})
        Assert.Equal({"ananan.com", "未被注册", ""}, {got(1).Dname, got(1).IsReg, got(1).RegTime})
        Assert.Equal(4, got.Where(Function(d) d.IsReg = "已被注册").Count())
        Assert.Equal(1, ends.Count)
        Assert.False(PublicFn.AppIsRun)
    End Sub

    <Fact>
    Public Sub PauseHoldsTheRunAndClearingAppIsRunStopsIt()
        Dim got As New List(Of DoInfo)
        PublicFn.AppIsRun = True
        PublicFn.rulePause = True
        Dim g As New ByGroup("两位单拼", "两位单拼", "AAA", ".com")
        Dim t As New Thread(Sub() Run(g, got))
        t.Start()
        ' With rulePause set before the start, Gabb sits in its 100 ms wait loop before the first
        ' name, so the thread is still alive and nothing is reported.
        Assert.False(t.Join(500))
        Assert.Empty(got)
        ' Clearing AppIsRun ends both the wait loop and the For loop, so the thread finishes
        ' without reporting a name.
        PublicFn.AppIsRun = False
        Assert.True(t.Join(2000))
        Assert.Empty(got)

        PublicFn.rulePause = False
        PublicFn.AppIsRun = True
        g = New ByGroup("两位单拼", "两位单拼", "AAA", ".com")
        ' This handler clears AppIsRun on the first report, so Gabb stops at its check before the
        ' second name.
        AddHandler g.MyEvent, Sub(d) PublicFn.AppIsRun = False
        Assert.Single(Run(g, got))
        Assert.Single(got)
    End Sub

    <Fact>
    Public Sub ServerThatDoesNotAnswerGivesQueryFailed()
        ' Port 0 lets the system pick a port; this listener never answers, so Whois's read ends at
        ' its ten-second ReceiveTimeout.
        Dim silent As New TcpListener(IPAddress.Loopback, 0)
        silent.Start()
        Try
            Environment.SetEnvironmentVariable("WHOIS_SERVER", "127.0.0.1:" & CType(silent.LocalEndpoint, IPEndPoint).Port)
            Assert.Equal("查询失败", New domain().Whois("baba.com").IsReg)
            ' Silent server or failed connect, the exception is swallowed and the empty reply
            ' becomes 查询失败.
            Environment.SetEnvironmentVariable("WHOIS_SERVER", "127.0.0.1:" & Stand.FreePort())
            Assert.Equal("查询失败", New domain().Whois("baba.com").IsReg)
        Finally
            silent.Stop()
            Stand.Start()
        End Try
    End Sub

    <Fact>
    Public Sub FileToListRaisesEachLabelAndValue()
        Dim path As String = IO.Path.GetTempFileName()
        ' The last line has no = and is skipped; the second is split at its first =, so its value
        ' keeps a=b.
        IO.File.WriteAllLines(path, {"FreeChinese_name=名字", "DoReg_Page=https://reg.example/?a=b", "no setting"})
        Dim got As New List(Of String)
        Dim f As New FileToList(path)
        AddHandler f.MyReturn, Sub(l, v) got.Add(l & "|" & v)
        f.GetList()
        Assert.Equal({"FreeChinese_name|名字", "DoReg_Page|https://reg.example/?a=b"}, got)
        IO.File.Delete(path)
        got.Clear()
        f.GetList()
        Assert.Empty(got)
    End Sub

    <Fact>
    Public Sub PatternsPlaceSyllablesOfTheirLengths()
        Assert.All(ByGroup.Syllables("三位单拼"), Sub(s) Assert.Equal(3, s.Length))
        Assert.Contains("lv", ByGroup.Syllables("两位单拼"))
        Dim ab = New ByGroup("两位单拼", "三位单拼", "AB", ".com").Names()
        ' Each A syllable pairs with each B syllable; the first two names join ai with ang and
        ' bai, the first three-letter syllables.
        Assert.Equal(ByGroup.Syllables("两位单拼").Length * ByGroup.Syllables("三位单拼").Length, ab.Count)
        Assert.Equal({"aiang", "aibai"}, ab.Take(2))
        Assert.Equal("aiangangai", New ByGroup("两位单拼", "三位单拼", "ABBA", ".com").Names()(0))
        Assert.Equal("aiaiaiang", New ByGroup("两位单拼", "三位单拼", "AAAB", ".com").Names()(0))
        ' AAAA has no B, so P2 is never looked up; this unknown length would give IndexOf -1 and
        ' so one-letter syllables.
        Assert.Equal({"aiaiaiai", "anananan"}, New ByGroup("两位单拼", "字符长度", "AAAA", ".com").Names().Take(2))
    End Sub

    <Fact>
    Public Sub ReplyIsReadAsTakenFreeOrFailed()
        Dim dod As New domain
        ' Labels and values are trimmed, which drops the leading spaces and the CR left after
        ' splitting at LF.
        Dim d = dod.ReadReply("baba.com", "   Domain Name: BABA.COM" & vbCrLf & "   Creation Date: 1997-03-14T05:00:00Z" & vbCrLf &
                              "   Updated Date: 2024-03-12T08:33:10Z" & vbCrLf & "   Registry Expiry Date: 2029-03-15T04:00:00Z" & vbCrLf)
        Assert.Equal({"已被注册", "1997-03-14T05:00:00Z", "2024-03-12T08:33:10Z", "2029-03-15T04:00:00Z"}, {d.IsReg, d.RegTime, d.UpTime, d.OverTime})
        ' The .cn labels differ; with no update line UpTime stays empty.
        d = dod.ReadReply("baba.cn", "Domain Name: baba.cn" & vbLf & "Registration Time: 2003-03-17 12:20:05" & vbLf & "Expiration Time: 2027-03-17 12:48:36" & vbLf)
        Assert.Equal({"已被注册", "2003-03-17 12:20:05", "", "2027-03-17 12:48:36"}, {d.IsReg, d.RegTime, d.UpTime, d.OverTime})
        ' Text without a Domain Name line counts as free; the colon in the database line splits
        ' off a label that matches no case.
        d = dod.ReadReply("xyz.com", "No match for ""XYZ.COM""." & vbCrLf & ">>> Last update of whois database: 2026-12-15T10:00:00Z <<<" & vbCrLf)
        Assert.Equal({"未被注册", "", ""}, {d.IsReg, d.RegTime, d.OverTime})
        Assert.Equal("查询失败", dod.ReadReply("xyz.com", "").IsReg)
    End Sub
End Class
