Imports DoLib
Imports Xunit

''' <summary>
''' The jobs of both editions, each through its MainForm as the program opens it, against the
''' WHOIS stand-in.
''' </summary>
Public Class EditionTests
    Implements IDisposable
    ''' <summary>
    ''' The VIP edition's banner page and registration prefix; the free edition is checked against
    ''' the same values.
    ''' </summary>
    Private Const Banner As String = "https://www.namesilo.com/"
    Private Const Reg As String = "https://www.namesilo.com/domain/search-domains?query="
    ''' <summary>
    ''' How many names an AAA run with two-letter syllables asks about, one per syllable.
    ''' </summary>
    Private Shared ReadOnly Names As Integer = ByGroup.Syllables("两位单拼").Length
    Private ReadOnly Age As String = IO.Path.Combine(Application.StartupPath, "Age.dll")
    Private F As Form

    ''' <summary>
    ''' PublicFn's fields are shared across tests; clearing DoReg_Page makes Open wait until the
    ''' free edition has read its settings again.
    ''' </summary>
    Public Sub New()
        Stand.Start()
        PublicFn.AppIsRun = False
        PublicFn.rulePause = False
        PublicFn.DoReg_Page = ""
    End Sub

    ''' <summary>
    ''' Clearing AppIsRun stops a run still going before its next name; File.Delete does nothing
    ''' when no copy was made.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        PublicFn.AppIsRun = False
        F?.Dispose()
        IO.File.Delete(Age)
    End Sub

    ''' <summary>
    ''' Opens the edition's window; the free one has read Age.dll when it returns. The free edition
    ''' reads Age.dll from the program's folder, which under the tests is the test host's.
    ''' </summary>
    Private Sub Open(ByVal ed As String)
        ' The copy overwrites any file an earlier test left.
        If ed = "free" Then IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Age.dll"), Age, True)
        F = If(ed = "vip", CType(New ChineseDoVip.MainForm(), Form), New ChineseDo.MainForm())
        F.Show()
        If ed = "free" Then Assert.True(Pump(Function() PublicFn.DoReg_Page <> ""))
    End Sub

    ''' <summary>
    ''' Only the form's direct children are searched, by control name.
    ''' </summary>
    Private Function Ctl(Of T As Control)(ByVal name As String) As T
        Return CType(F.Controls(name), T)
    End Function

    Private Function Btn(ByVal n As Integer) As Ctrls.newBtn
        Return Ctl(Of Ctrls.newBtn)("NewBtn" & n)
    End Function

    Private Function List(ByVal n As Integer) As Ctrls.NewListView
        Return Ctl(Of Ctrls.NewListView)("NewListView" & n)
    End Function

    Private Function Total() As Integer
        Return Lv(List(1)).Items.Count + Lv(List(2)).Items.Count
    End Function

    ''' <summary>Picks two-letter syllables, the pattern AAA and .COM, and presses 开始.</summary>
    Private Sub Start()
        ' Both length pickers and the pattern are chosen, the suffix is selected by its shown
        ' text, then 开始 is pressed.
        Pick(Ctl(Of Ctrls.ComBox)("ComBox4"), "两位单拼")
        Pick(Ctl(Of Ctrls.ComBox)("ComBox1"), "两位单拼")
        Pick(Ctl(Of Ctrls.ComBox)("ComBox2"), "AAA")
        Ctl(Of Ctrls.MyComo)("MyComo1")._selDo = ".COM"
        Click(Btn(1))
    End Sub

    Private Sub RunToEnd()
        Start()
        ' Also waits for Gabb to leave its loop, which clears AppIsRun after the last report.
        Assert.True(Pump(Function() Total() = Names AndAlso Not PublicFn.AppIsRun))
    End Sub

    <Theory, InlineData("vip"), InlineData("free")>
    Public Sub WindowOpensWithItsTitleFrameColumnsAndPages(ByVal ed As String)
        Open(ed)
        Dim vip As Boolean = ed = "vip"
        Assert.Equal(If(vip, "拼音域名批量查询（VIP版）", "拼音域名批量查询（免费版）"), F.Text)
        Assert.Equal(If(vip, FormBorderStyle.Sizable, FormBorderStyle.FixedSingle), F.FormBorderStyle)
        Assert.Equal({"序号", "域名", "查询结果", "注册时间", "更新时间", "到期时间"}, Lv(List(1)).Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Text))
        Assert.Equal({"序号", "域名", "查询结果", "立即注册"}, Lv(List(2)).Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Text))
        Assert.Equal(Banner, Ctl(Of Ctrls.WebBox)("WebBox1")._Url)
        If vip Then
            ' MyComo puts a dot before each suffix, so the VIP list shows five dotted entries in
            ' this order.
            Assert.Equal({".COM", ".NET", ".CN", ".CC", ".ORG"}, Ctl(Of Ctrls.MyComo)("MyComo1").Items.Cast(Of String)())
        Else
            Assert.Equal(Reg, PublicFn.DoReg_Page)
        End If
    End Sub

    <Theory, InlineData("vip"), InlineData("free")>
    Public Sub RunFillsTakenNamesLeftAndFreeNamesRight(ByVal ed As String)
        Open(ed)
        RunToEnd()
        ' Four names are taken; each list numbers its own rows from 1, and a free row's fourth
        ' cell is 点击注册.
        Assert.Equal(4, Lv(List(1)).Items.Count)
        Assert.Equal({"1", "aiaiai.com", "已被注册", "2001-05-12T04:00:00Z", "2024-04-10T07:12:33Z", "2027-05-12T04:00:00Z"}, Cells(List(1), 0))
        Assert.Equal({"1", "ananan.com", "未被注册", "点击注册"}, Cells(List(2), 0))
        ' The check is pumped because the caption may return to 开始 only after the last row
        ' appears.
        If ed = "vip" Then Assert.True(Pump(Function() Btn(1)._MyLabelT = "开始"))
    End Sub

    <Theory, InlineData("vip"), InlineData("free")>
    Public Sub StartWithoutLengthOrPatternShowsItsMessageAndStartsNothing(ByVal ed As String)
        Open(ed)
        ' With nothing picked the length message comes first; once both lengths are picked, the
        ' pattern message follows.
        Assert.Equal("请选择字符长度", Message(Sub() Click(Btn(1))))
        Pick(Ctl(Of Ctrls.ComBox)("ComBox4"), "两位单拼")
        Pick(Ctl(Of Ctrls.ComBox)("ComBox1"), "三位单拼")
        Assert.Equal("请选择组合方式", Message(Sub() Click(Btn(1))))
        Assert.False(PublicFn.AppIsRun)
        Assert.Equal("开始", Btn(1)._MyLabelT)
        ' Half a second without rows shows no query began.
        Pump(Function() False, 0.5)
        Assert.Equal(0, Total())
    End Sub

    <Theory, InlineData("vip"), InlineData("free")>
    Public Sub StartDuringARunPausesAndResumesIt(ByVal ed As String)
        Open(ed)
        Start()
        ' A second press during a run pauses it.
        Click(Btn(1))
        Assert.Equal("继续", Btn(1)._MyLabelT)
        Pump(Function() False, 0.5)
        ' Gabb checks rulePause only before each name, so a query already under way can still
        ' report: at most one row.
        Dim held As Integer = Total()
        Assert.InRange(held, 0, 1)
        Pump(Function() False, 0.5)
        Assert.Equal(held, Total())
        ' Pressing again resumes, and the remaining names are reported.
        Click(Btn(1))
        Assert.Equal("暂停", Btn(1)._MyLabelT)
        Assert.True(Pump(Function() Total() = Names))
    End Sub

    <Theory, InlineData("vip"), InlineData("free")>
    Public Sub EndStopsTheRun(ByVal ed As String)
        Open(ed)
        Start()
        ' A query in flight when the run ends can still add one row, but no more follow.
        Click(Btn(2))
        Assert.Equal("开始", Btn(1)._MyLabelT)
        Pump(Function() False, 1)
        Assert.False(PublicFn.AppIsRun)
        Assert.InRange(Total(), 0, 1)
    End Sub

    <Theory, InlineData("vip"), InlineData("free")>
    Public Sub ClickOnRegisterOpensTheRegistrationPage(ByVal ed As String)
        ' A script named xdg-open, first on PATH, writes its first argument to a file, so
        ' OpenUrl's Unix branch can be observed without a browser.
        Dim dir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        IO.File.WriteAllText(IO.Path.Combine(dir, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > """ & dir & "/opened""" & vbLf)
        Process.Start("chmod", "+x " & dir & "/xdg-open").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", dir & ":" & Environment.GetEnvironmentVariable("PATH"))
        Open(ed)
        RunToEnd()
        ' The fourth cell of the first free row holds 点击注册.
        ClickCell(List(2), 0, 3)
        Assert.True(Pump(Function() IO.File.Exists(dir & "/opened")))
        ' The shell creates the file before echo writes into it, so a short wait lets the text
        ' arrive.
        Pump(Function() False, 0.3)
        Assert.Equal(Reg & "ananan.com", IO.File.ReadAllText(dir & "/opened").Trim())
    End Sub

    <Theory, InlineData("vip"), InlineData("free")>
    Public Sub SaveButtonsSaveEachListAsCsvUnderItsOwnName(ByVal ed As String)
        Open(ed)
        RunToEnd()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".csv")
        Assert.Equal("保存已注册域名", Btn(3)._MyLabelT)
        Assert.Equal("已注册域名.csv", SaveAs(Sub() Click(Btn(3)), path))
        Dim lines() As String = IO.File.ReadAllLines(path)
        ' Five lines: the titles and the four taken names.
        Assert.Equal({5, "1,aiaiai.com,已被注册,2001-05-12T04:00:00Z,2024-04-10T07:12:33Z,2027-05-12T04:00:00Z"}, {lines.Length, lines(1)})
        IO.File.Delete(path)
        Assert.Equal("未注册域名.csv", SaveAs(Sub() Click(Btn(4)), path))
        lines = IO.File.ReadAllLines(path)
        Assert.Equal({"序号,域名,查询结果,立即注册", "1,ananan.com,未被注册,点击注册"}, lines.Take(2))
        ' Names - 4 free rows plus the titles line gives Names - 3 lines.
        Assert.Equal(Names - 3, lines.Length)
        IO.File.Delete(path)
    End Sub
End Class
