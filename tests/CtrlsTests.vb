Imports Xunit

Public Class CtrlsTests
    <Fact>
    Public Sub PickOnComBoxSetsTheCaptionAndRaisesMyEvents()
        ' The placeholder caption is set first; setting _StrList then rebuilds the drop-down menu
        ' with one item for each comma-separated option.
        Dim cb As New Ctrls.ComBox With {._MyLabelT = "组合方式", ._StrList = "AB,AAB,ABB"}
        Dim got As New List(Of String)
        AddHandler cb.MyEvents, Sub(re) got.Add(re)
        Using f As Form = Host(cb)
            ' OnClick shows the menu just below the control, so it is visible after a click.
            Click(cb)
            Assert.True(cb.ContextMenuStrip.Visible)
            ' Choosing AAB puts the item's text in the caption and raises MyEvents once with that
            ' text.
            Pick(cb, "AAB")
            Assert.Equal("AAB", cb._MyLabelT)
            Assert.Equal({"AAB"}, got)
        End Using
    End Sub

    <Fact>
    Public Sub RowsAreAddedClearedAndSavedAsCsv()
        Dim l As New Ctrls.NewListView
        l.AddTit("序号|域名|查询结果")
        l._WiList = {"1", "baba.com", "已被注册"}
        ' An empty array adds no row, so only two rows reach the file.
        l._WiList = {}
        l._WiList = {"2", "mama.com", "已被注册"}
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".csv")
        Using f As Form = Host(l)
            Assert.Equal("已注册域名.csv", SaveAs(Sub() l.SaveCsv("已注册域名"), path))
            Assert.Equal({"序号,域名,查询结果", "1,baba.com,已被注册", "2,mama.com,已被注册"}, IO.File.ReadAllLines(path, System.Text.Encoding.UTF8))
            IO.File.Delete(path)
            ' clear drops the rows but keeps the columns, so the next file holds only the titles
            ' line.
            l.clear()
            SaveAs(Sub() l.SaveCsv("已注册域名"), path)
            Assert.Equal({"序号,域名,查询结果"}, IO.File.ReadAllLines(path))
            IO.File.Delete(path)
            SaveAs(Sub() l.SaveCsv("已注册域名"), Nothing)
            Assert.False(IO.File.Exists(path))
        End Using
    End Sub

    <Fact>
    Public Sub ClickOnACellRaisesItemSelectWithTheRowsNameAndTheCellsText()
        Dim l As New Ctrls.NewListView
        l.AddTit("序号|域名|查询结果|立即注册")
        l._WiList = {"1", "baba.com", "未被注册", "点击注册"}
        Dim got As New List(Of String)
        AddHandler l.ItemSelect, Sub(d, act) got.Add(d.Dname & "|" & d.IsReg & "|" & act)
        Using f As Form = Host(l)
            Pump(Function() True)
            ' Lv_MouseClick always takes the name and result from the row's second and third
            ' cells; only NowAct follows the clicked cell.
            ClickCell(l, 0, 3)
            ClickCell(l, 0, 1)
            Assert.Equal({"baba.com|未被注册|点击注册", "baba.com|未被注册|baba.com"}, got)
        End Using
    End Sub
End Class
