''' <summary>
''' The competition analysis, the ranking tab and the help links, through MainForm against
''' the engines stand-in (figures from stubs/engines/pages.txt).
''' </summary>
Public Class RankTests

    ' 绿茶 is in 14 titles: count 14,000,000, month index 3608; Baidu's page 0 promotes three of
    ' them (lvcha, shop: 推广; greentea: baidu.php), and of its ten results three are home pages
    ' (lvcha, greentea, chaye) and six at most 3 days old: 0.3 + 0.3 + 0.6; m5 = month * 10000 /
    ' count = 2.58, so seo1 = 0.5. 咖啡 is in one title, 11 days old and no home page: count
    ' 1,000,000, month 83, m5 = 0.83, so seo1 = 0.8.
    <Fact>
    Public Sub AnalysisOfTwoKeywordsFillsEveryColumn()
        Dim f = StartProgram()
        f.TabControl1.SelectedTab = f.TabPage4
        f.txtdbkw.Text = "绿茶" & vbCrLf & " " & vbCrLf & "咖啡"
        f.Button46.PerformClick()
        Assert.Equal({"绿茶|14,000,000|3608|3|3|6|1.7", "咖啡|1,000,000|83|0|0|0|0.8"}, Rows(f.ListView19))
        Assert.Equal("已完成", f.status1.Text)
        Assert.Equal("开始分析", f.Button46.Text)
    End Sub

    ' www.teahouse.example/zh/green.html is the 12th title with 绿茶, so 12th on every engine
    ' (Baidu's promoted entries don't count): second page.
    <Fact>
    Public Sub RankingOfASiteOnTwoEngines()
        Dim f = StartProgram()
        f.TabControl1.SelectedTab = f.TabPage7
        f.TextBox41.Text = "www.teahouse.example"
        f.Button11.PerformClick()
        f.Button11.PerformClick()
        f.TextBox42.Text = "绿茶"
        f.Button12.PerformClick()
        For Each se As ListViewItem In f.ListView17.Items
            se.Checked = se.Text = "百度" Or se.Text = "必应"
        Next
        Assert.Equal(0, Answering(AddressOf f.Button16.PerformClick))
        Assert.Equal({"绿茶|www.teahouse.example|百度|12|www.teahouse.example/zh/green.html",
                      "绿茶|www.teahouse.example|必应|12|www.teahouse.example/zh/green.html"}, Rows(f.ListView8))
    End Sub

    ' A site group is saved under a free name (a taken one is refused with a message) and loaded
    ' back from its combo box; a keyword group may share the name.
    <Fact>
    Public Sub SavedGroupsAreLoadedBack()
        Dim f = StartProgram()
        f.TabControl1.SelectedTab = f.TabPage7
        For Each site In {"www.chaye.example", "www.lvcha.example"}
            f.TextBox41.Text = site
            f.Button11.PerformClick()
        Next
        Assert.Equal(0, Answering(AddressOf f.Button14.PerformClick, "茶网"))
        Assert.Equal(1, Answering(AddressOf f.Button14.PerformClick, "茶网"))
        f.TextBox42.Text = "绿茶"
        f.Button12.PerformClick()
        Assert.Equal(0, Answering(AddressOf f.Button15.PerformClick, "茶网"))
        Assert.Equal("www.chaye.example#www.lvcha.example", Sql("select subtxt from kws where txt = ? and stat = 0", "茶网"))
        Assert.Equal(2L, Sql("select count(*) from kws"))
        f.ListView15.Items.Clear()
        f.ListView16.Items.Clear()
        FreeBaiduKey.myConn.Close() ' as KwsList and UpdateDb leave it
        f.ComboBox8.SelectedIndex = 0
        f.ComboBox9.SelectedIndex = 0
        Assert.Equal({"www.chaye.example", "www.lvcha.example"}, Rows(f.ListView15))
        Assert.True(f.ListView15.Items(1).Checked)
        Assert.Equal({"绿茶"}, Rows(f.ListView16))
    End Sub

    <Fact>
    Public Sub HelpLinksShowTheirTexts()
        Dim f = StartProgram()
        Dim click = GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim shown As New List(Of String)
        For Each link In {f.LinkLabel1, f.LinkLabel3, f.LinkLabel2}
            Assert.Equal(1, Answering(Sub() click.Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})))
            shown.Add(FreeBaiduKey.My.MyProject.Forms.Help.TextBox1.Text.Split(""""c)(1))
        Next
        Assert.Equal({"百度优化指数", "关键词竞争指数", "关键词搜索量"}, shown)
    End Sub

    ' A second click only clears isdoing; Duibi then stops before its next row. A new start adds
    ' only the new line and skips the row marked "ok". 咖啡豆 is in no title: no count, no index
    ' ("-0"), m5 = 0, every figure 0.
    <Fact>
    Public Sub DuibiStopsWhenPausedAndSkipsRowsDone()
        Dim f = StartProgram()
        f.TabControl1.SelectedTab = f.TabPage4
        f.ListView19.Items.Add(New ListViewItem({"绿茶", "1", "2", "3", "4", "5", "6"}) With {.ImageKey = "ok"})
        f.txtdbkw.Text = "绿茶" & vbCrLf & "咖啡豆"
        FreeBaiduKey.isdoing = True
        f.Button46.Text = "暂停分析"
        f.Button46.PerformClick()
        Assert.Equal({False, False}, {FreeBaiduKey.isdoing, f.Button46.Enabled})
        FreeBaiduKey.Duibi("")
        Assert.Equal({"已暂停", "开始分析"}, {f.status1.Text, f.Button46.Text})
        f.Button46.PerformClick()
        Assert.Equal({"绿茶|1|2|3|4|5|6", "咖啡豆|0|0|0|0|0|0"}, Rows(f.ListView19))
    End Sub

    ' CheckSave wants a checked site, keyword and engine, refusing each with a message;
    ' keyrank_GetSes lists the checked engines, each after a comma.
    <Fact>
    Public Sub CheckSaveAndGetSes()
        Dim f = StartProgram()
        Dim results As New List(Of Integer)
        Dim check As Action = Sub() results.Add(FreeBaiduKey.CheckSave())
        f.ListView15.Items.Add("www.lvcha.example")
        Assert.Equal(1, Answering(check))
        f.ListView15.Items(0).Checked = True
        Assert.Equal(1, Answering(check))
        f.ListView16.Items.Add("绿茶").Checked = True
        Assert.Equal(",百度,谷歌,雅虎,搜狗,搜搜,有道,必应", FreeBaiduKey.keyrank_GetSes())
        For Each se As ListViewItem In f.ListView17.Items
            se.Checked = False
        Next
        Assert.Equal("", FreeBaiduKey.keyrank_GetSes())
        Assert.Equal(1, Answering(check))
        f.ListView17.Items(6).Checked = True
        f.ListView17.Items(1).Checked = True
        Assert.Equal(",谷歌,必应", FreeBaiduKey.keyrank_GetSes())
        Assert.Equal(0, Answering(check))
        Assert.Equal({-1, -1, -1, 0}, results)
    End Sub

    ' An empty name counts as taken; a name is taken only among the groups of its own kind.
    <Fact>
    Public Sub ChksiteAndChkkwsOnEmptyAndTakenNames()
        StartProgram()
        Sql("insert into kws (txt, subtxt, stat) values (?, ?, 0)", "茶网", "www.chaye.example")
        Assert.Equal({True, True, True, False}, {FreeBaiduKey.chksite(""), FreeBaiduKey.chkkws(""), FreeBaiduKey.chksite(" 茶网 "), FreeBaiduKey.chkkws("茶网")})
        Sql("insert into kws (txt, subtxt, stat) values (?, ?, 1)", "茶网", "绿茶")
        Assert.Equal({True, False}, {FreeBaiduKey.chkkws("茶网"), FreeBaiduKey.chksite("绿茶")})
    End Sub
End Class
