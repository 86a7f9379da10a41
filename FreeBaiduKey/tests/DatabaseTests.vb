''' <summary>Tabs 关键词库 and 词库查询: KwsList "3", RefreshDb, UpdateDb, the query, Filter3, Filter4.</summary>
Public Class DatabaseTests
    Private ReadOnly Today As String = Replace(Date.Today, "/", "-")

    ''' <summary>Inserts keywords rows "keys|parentkeys|baidunum|monthrank|dayrank", dated 2020-1-1.</summary>
    Private Sub Seed(ParamArray rows() As String)
        For Each r In rows
            Sql("insert into keywords (keys,parentkeys,baidunum,monthrank,dayrank,adddate) values (?,?,?,?,?,'2020-1-1')", r.Split("|"c))
        Next
    End Sub

    ''' <summary>
    ''' The database tab refreshed over the given rows (as Seed), with no pause between Baidu
    ''' requests.
    ''' </summary>
    Private Function Refreshed(ParamArray rows() As String) As FreeBaiduKey.MainForm
        Dim f = StartProgram()
        f.TabControl1.SelectedIndex = 4
        FreeBaiduKey.setting_setse = 0
        Seed(rows)
        f.Button64.PerformClick()
        Return f
    End Function

    Private Function Names(ByVal lstview As ListView) As String
        Return String.Join(",", lstview.Items.Cast(Of ListViewItem).Select(Function(r) r.Text))
    End Function

    <Fact>
    Public Sub KeywordsAddedThroughKwsListShowOnRefresh()
        Dim f = StartProgram()
        f.TabControl1.SelectedIndex = 4
        Dim k = FreeBaiduKey.My.MyProject.Forms.KwsList
        f.Button7.PerformClick()
        k.TextBox1.Text = "红茶" & vbCrLf & "Black Tea" & vbLf & "乌龙茶" ' lines as Windows and Mono give them
        Assert.Equal(3, Answering(Sub() k.Button1.PerformClick())) ' one message a line
        Assert.False(k.Visible)
        ' The refresh skips the keywords already listed...
        f.Button64.PerformClick()
        Assert.Equal({"红茶|红茶|-|-|-|-|" & Today, "black tea|black tea|-|-|-|-|" & Today, "乌龙茶|乌龙茶|-|-|-|-|" & Today}, Rows(f.ListView22))
        ' ...and fills an empty list from the database, newest first, score 0 for "-".
        f.ListView22.Items.Clear()
        f.ListView23.Items.Clear()
        f.Button64.PerformClick()
        Assert.Equal({"乌龙茶|乌龙茶|-|-|-|0|" & Today, "black tea|black tea|-|-|-|0|" & Today, "红茶|红茶|-|-|-|0|" & Today}, Rows(f.ListView22))
        Assert.Equal({"刷新数据库", "已完成"}, {f.Button64.Text, f.status1.Text})
        Assert.True(f.GroupBox19.Enabled And f.Button63.Enabled)
    End Sub

    <Fact>
    Public Sub UpdateFillsCountIndexAndScoreAndWritesThemBack()
        Dim f = Refreshed("红茶|茶|-|-|-")
        f.CheckBox20.Checked = True
        f.CheckBox21.Checked = True
        f.Button63.PerformClick()
        ' 5 titles of pages.txt hold 红茶: count 5,000,000, month 873, day 705; score 873/5000000*10000.
        Assert.Equal({"红茶|茶|5,000,000|873|705|1.74|" & Today}, Rows(f.ListView22))
        Assert.Equal(Rows(f.ListView22), Rows(f.ListView23))
        Assert.Equal("5,000,000|873|705|" & Today, Sql("select baidunum||'|'||monthrank||'|'||dayrank||'|'||adddate from keywords"))
        Assert.Equal({"更新数据库", "已完成"}, {f.Button63.Text, f.status1.Text})
        Assert.True(f.GroupBox19.Enabled And f.Button64.Enabled)
    End Sub

    <Fact>
    Public Sub UpdateOfTheCountAloneKeepsTheIndex()
        Dim f = Refreshed("红茶|茶|1,000|500|600")
        f.CheckBox20.Checked = True
        f.Button63.PerformClick()
        ' Score 500/5000000*10000.
        Assert.Equal({"红茶|茶|5,000,000|500|600|1|" & Today}, Rows(f.ListView22))
        Assert.Equal(Rows(f.ListView22), Rows(f.ListView23))
    End Sub

    ''' <summary>A keyword added after a filter gets its cells on its own row of the mirror.</summary>
    <Fact>
    Public Sub KwsListFillsTheMirrorRowItAdds()
        Dim f = Refreshed("绿茶|茶|-|-|-")
        f.ComboBox16.SelectedIndex = 1 : f.TextBox27.Text = "绿"
        f.Button8.PerformClick()
        Dim k = FreeBaiduKey.My.MyProject.Forms.KwsList
        f.Button7.PerformClick()
        k.TextBox1.Text = "红茶"
        Answering(Sub() k.Button1.PerformClick())
        Assert.Equal({"绿茶|茶|-|-|-|0|2020-1-1", "红茶|红茶|-|-|-|-|" & Today}, Rows(f.ListView23))
    End Sub

    <Fact>
    Public Sub QueryListsTheRowsOfOneMainKeywordWithTheirScore()
        Dim f = StartProgram()
        f.TabControl1.SelectedIndex = 5
        Seed("绿茶|茶|14,000|14000|16800", "咖啡|咖啡|1,000|1000|1200", "乌龙茶|茶|-|-|-", "红茶批发|茶|8,000|1|2")
        f.ListView33.Items.Add("旧")
        f.TextBox40.Text = "茶"
        f.Button9.PerformClick()
        ' Scores: 14000/14000*10000; "-" gives 0; 1/8000*10000.
        Assert.Equal({"绿茶|茶|14,000|14000|16800|10000|2020-1-1", "乌龙茶|茶|-|-|-|0|2020-1-1", "红茶批发|茶|8,000|1|2|1.25|2020-1-1"}, Rows(f.ListView33))
    End Sub

    <Fact>
    Public Sub CheckBox22LimitsTheUpdateToCheckedRows()
        Dim f = Refreshed("红茶|茶|-|-|-", "乌龙茶|茶|-|-|-")
        f.ListView22.Items(1).Checked = True
        f.CheckBox20.Checked = True
        f.CheckBox21.Checked = True
        f.CheckBox22.Checked = True
        f.Button63.PerformClick()
        Assert.Equal({"乌龙茶|茶|-|-|-|0|2020-1-1", "红茶|茶|5,000,000|873|705|1.74|" & Today}, Rows(f.ListView22))
        Assert.Equal("-", Sql("select baidunum from keywords where keys = '乌龙茶'"))
    End Sub

    <Fact>
    Public Sub AColumnClickSortsByNumberAndTheNextUpdateOrRefreshRestoresTheOrder()
        Dim f = Refreshed("红茶|茶|-|-|-", "绿茶|茶|-|-|-", "乌龙茶|茶|-|-|-")
        Dim click = Sub(c As Integer) GetType(ListView).GetMethod("OnColumnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.ListView22, {New ColumnClickEventArgs(c)})
        click(0)
        f.CheckBox20.Checked = True
        f.CheckBox21.Checked = True
        f.Button63.PerformClick()
        ' Months of 乌龙茶, 绿茶, 红茶 (4, 14 and 5 titles): 909, 3608, 873, in number order.
        click(3)
        Assert.Equal("红茶,乌龙茶,绿茶", Names(f.ListView22))
        Assert.True(FreeBaiduKey.listviewsort(3))
        f.Button64.PerformClick()
        Assert.Equal({"乌龙茶|茶|4,000,000|909|721|2.27|" & Today, "绿茶|茶|14,000,000|3608|2482|2.57|" & Today, "红茶|茶|5,000,000|873|705|1.74|" & Today}, Rows(f.ListView22))
        Assert.False(FreeBaiduKey.listviewsort(3))
    End Sub

    ''' <summary>
    ''' Filter3 on ListView22 (after a refresh) and Filter4 on ListView33 (after a query): box 0 is the
    ''' word filter (0 keep, 1 drop), boxes 1..4 the columns 2..5 (0 greater, 1 less, 2 equal); a
    ''' "-" cell is never removed by a number.
    ''' </summary>
    <Theory>
    <InlineData(3, 0, 0, "红#乌", "乌龙茶,红茶,红茶批发")>
    <InlineData(4, 0, 0, "红#乌", "乌龙茶,红茶,红茶批发")>
    <InlineData(3, 0, 1, "红#茶", "")>
    <InlineData(4, 0, 1, "红#茶", "")>
    <InlineData(3, 1, 0, "6000", "乌龙茶,绿茶,红茶批发")>
    <InlineData(4, 1, 0, "6000", "乌龙茶,绿茶,红茶批发")>
    <InlineData(3, 2, 1, "500", "乌龙茶,红茶批发")>
    <InlineData(4, 2, 1, "500", "乌龙茶,红茶批发")>
    <InlineData(3, 3, 2, "600", "乌龙茶,红茶")>
    <InlineData(4, 3, 2, "600", "乌龙茶,红茶")>
    <InlineData(3, 4, 2, "1.25", "红茶批发")>
    <InlineData(4, 4, 2, "1.25", "红茶批发")>
    Public Sub FiltersKeepTheRowsThatPass(ByVal filter As Integer, ByVal box As Integer, ByVal op As Integer, ByVal value As String, ByVal kept As String)
        Dim f = StartProgram()
        f.TabControl1.SelectedIndex = filter + 1
        Seed("绿茶|茶|14,000|14000|16800", "红茶|茶|5,000|500|600", "乌龙茶|茶|-|-|-", "红茶批发|茶|8,000|1|2")
        Dim n = If(filter = 3, {27, 26, 20, 19, 18}, {35, 34, 33, 32, 31})(box)
        Dim c = If(filter = 3, {16, 15, 14, 13, 12}, {35, 34, 33, 32, 31})(box)
        f.Controls.Find("TextBox" & n, True)(0).Text = value
        CType(f.Controls.Find("ComboBox" & c, True)(0), ComboBox).SelectedIndex = op
        Dim lv = If(filter = 3, f.ListView22, f.ListView33)
        If filter = 3 Then f.Button64.PerformClick() : f.Button8.PerformClick()
        If filter = 4 Then f.TextBox40.Text = "茶" : f.Button9.PerformClick() : f.Button10.PerformClick()
        Assert.Equal(kept.Split(","c).Where(Function(s) s <> "").OrderBy(Function(s) s), Names(lv).Split(","c).Where(Function(s) s <> "").OrderBy(Function(s) s))
    End Sub

    ''' <summary>
    ''' Keep "green", then day above 100: a row checked beforehand is no keep mark, the word matches
    ''' in any case, and a day that is no number stays.
    ''' </summary>
    <Theory>
    <InlineData(3)>
    <InlineData(4)>
    Public Sub FiltersIgnoreCaseEarlierChecksAndCellsThatAreNoNumber(ByVal filter As Integer)
        Dim f = StartProgram()
        f.TabControl1.SelectedIndex = filter + 1
        Seed("Green Tea|茶|5,000|500|n/a", "红茶|茶|5,000|500|600")
        Dim lv = If(filter = 3, f.ListView22, f.ListView33)
        If filter = 3 Then f.Button64.PerformClick() Else f.TextBox40.Text = "茶" : f.Button9.PerformClick()
        lv.FindItemWithText("红茶").Checked = True
        Dim boxes = If(filter = 3, {f.TextBox27, f.TextBox19}, {f.TextBox35, f.TextBox32})
        boxes(0).Text = "green" : boxes(1).Text = "100"
        If filter = 3 Then f.Button8.PerformClick() Else f.Button10.PerformClick()
        Assert.Equal("Green Tea", Names(lv))
    End Sub
End Class
