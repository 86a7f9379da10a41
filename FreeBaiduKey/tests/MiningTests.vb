''' <summary>
''' The three mining jobs (one seed, the seed list, the plan list) run from their buttons against
''' the engines stand-in, then the BaseKws rules they rest on. From pages.txt a keyword in m titles
''' has count m×1,000,000 and, for each title of age a, 1000 \ (a + 1) in its month index and
''' 1000 \ (a + 2) in its day index; the seeds below have small closed sets of suggestions (each
''' title suggests only itself).
''' </summary>
Public Class MiningTests
    ''' <summary>A date as the program writes adddate, d days from today.</summary>
    Private Shared Function Day(ByVal d As Integer) As String
        Return Replace(DateTime.Today.AddDays(d), "/", "-")
    End Function

    ''' <summary>Adds a row to both lists and fills it through AddIndex (mode 0).</summary>
    Private Shared Sub Mine(ByVal f As FreeBaiduKey.MainForm, ByVal kw As String)
        f.ListView1.Items.Add(kw)
        f.ListView2.Items.Add(kw)
        FreeBaiduKey.AddIndex(kw, f.ListView1, f.ListView2)
    End Sub

    <Fact>
    Public Sub Button1MinesTheSeedPausesAndGoesOn()
        Dim f = StartProgram()
        f.CheckBox4.Checked = True : f.CheckBox3.Checked = True
        ' The first keyword found pauses the run, as a second click of the user would.
        AddHandler f.status3.TextChanged, Sub() If f.status3.Text.EndsWith("shop") Then f.Button1.PerformClick()
        f.TextBox1.Text = "Coffee"
        f.Button1.PerformClick()
        Assert.Equal({"已暂停", "开始挖掘"}, {f.status1.Text, f.Button1.Text})
        Assert.Equal(2, f.ListView1.Items.Count)
        ' Same seed: the list is kept and completed. "coffee" is in two titles, 0 and 14 days old.
        f.Button1.PerformClick()
        Assert.Equal({"coffee|2,000,000|1066|562|5.33", "coffee beans online shop|1,000,000|1000|500|10", "coffee or tea? caffeine compared|1,000,000|66|62|0.66"}, Rows(f.ListView1))
        Assert.Equal(3, f.ListView2.Items.Count)
        Assert.Equal("已完成", f.status1.Text)
        Assert.True(f.GroupBox4.Enabled)
        ' Another seed starts a new list.
        f.TextBox1.Text = "咖啡"
        f.Button1.PerformClick()
        Assert.Equal({"咖啡|1,000,000|83|76|0.83", "咖啡与健康|1,000,000|83|76|0.83"}, Rows(f.ListView1))
    End Sub

    <Fact>
    Public Sub Button13MinesEachSeedAndExportsItsBatch()
        Dim f = StartProgram("咖啡", "奶茶")
        f.TabControl1.SelectedIndex = 1
        Dim dir = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "MiningTests")).FullName
        For Each old In IO.Directory.GetFiles(dir) : IO.File.Delete(old) : Next
        f.TextBox8.Text = "2" : f.ComboBox1.SelectedIndex = 0 : f.TextBox9.Text = dir
        ' One message at the end: all seeds done, saved.
        Assert.Equal(1, Answering(Sub() f.Button13.PerformClick()))
        ' Each file is named after its seed, one tab-separated line a row.
        Dim files = IO.Directory.GetFiles(dir).Select(Function(p) IO.Path.GetFileName(p).Split("-")(0) & ":" & Replace(IO.File.ReadAllText(p), vbTab, "|")).OrderBy(Function(s) s)
        Assert.Equal({"咖啡:咖啡|-|-|-|0" & vbCrLf & "咖啡与健康|-|-|-|0" & vbCrLf, "奶茶:奶茶|-|-|-|0" & vbCrLf & "奶茶的做法 milk tea recipe|-|-|-|0" & vbCrLf}, files)
        Assert.Equal({"奶茶|-|-|-|0", "奶茶的做法 milk tea recipe|-|-|-|0"}, Rows(f.ListView4))
        Assert.Equal({"已完成", "开始挖掘", "1"}, {f.status1.Text, f.Button13.Text, f.txtkw.Text})
        ' With no limit, the run ends after a full pass over the last seed.
        f.TextBox8.Text = "" : f.ComboBox1.SelectedIndex = 3
        Assert.Equal(1, Answering(Sub() f.Button13.PerformClick()))
        Assert.True(f.GroupBox6.Enabled)
    End Sub

    <Fact>
    Public Sub Button5FillsABarePlanRowAndExpandsIt()
        Dim f = StartProgram()
        f.TabControl1.SelectedIndex = 2
        f.CheckBox13.Checked = True : f.CheckBox14.Checked = True
        Dim k = FreeBaiduKey.My.MyProject.Forms.KwsList
        f.Button4.PerformClick()
        Assert.Equal("2", k.TextBox2.Text)
        k.TextBox1.Text = "咖啡"
        k.Button1.PerformClick()
        Assert.Equal({"咖啡"}, Rows(f.ListView7))
        ' Paused as soon as the first suggestion is in: the row is filled but not yet done.
        AddHandler f.status3.TextChanged, Sub() If f.Button5.Text = "暂停挖掘" Then f.Button5.PerformClick()
        f.Button5.PerformClick()
        Assert.Equal({"已暂停", "开始挖掘"}, {f.status1.Text, f.Button5.Text})
        Assert.Null(f.ListView7.Items(0).Tag)
        f.Button5.PerformClick()
        Assert.Equal({"咖啡|1,000,000|83|76|0.83", "咖啡与健康|1,000,000|83|76|0.83"}, Rows(f.ListView7))
        Assert.Equal({"ok", "ok"}, f.ListView7.Items.Cast(Of ListViewItem).Select(Function(r) r.Tag))
        Assert.Equal("已完成", f.status1.Text)
    End Sub

    <Fact>
    Public Sub CheckgoAppliesTheFiltersOfEachMode()
        Dim f = StartProgram("绿茶")
        Assert.False(FreeBaiduKey.checkgo("", 0))
        f.CheckBox1.Checked = True : f.TextBox13.Text = "绿#红"
        f.CheckBox2.Checked = True : f.TextBox2.Text = "蛋糕"
        Assert.Equal({True, False, False}, {FreeBaiduKey.checkgo("红茶", 0), FreeBaiduKey.checkgo("乌龙茶", 0), FreeBaiduKey.checkgo("绿茶蛋糕", 0)})
        ' Mode 1 keeps what contains the seed of txtkw.
        f.CheckBox11.Checked = True
        f.CheckBox10.Checked = True : f.TextBox10.Text = "批发"
        Assert.Equal({True, False, False}, {FreeBaiduKey.checkgo("喝绿茶", 1), FreeBaiduKey.checkgo("红茶", 1), FreeBaiduKey.checkgo("绿茶批发", 1)})
        f.CheckBox16.Checked = True : f.TextBox12.Text = "茶"
        f.CheckBox15.Checked = True : f.TextBox11.Text = "红#乌龙"
        Assert.Equal({True, False, False}, {FreeBaiduKey.checkgo("绿茶", 2), FreeBaiduKey.checkgo("咖啡", 2), FreeBaiduKey.checkgo("乌龙茶", 2)})
    End Sub

    <Theory>
    <InlineData("绿茶#红茶", "红茶批发", True)>
    <InlineData("绿茶#红茶", "乌龙茶", False)>
    <InlineData("绿茶#", "乌龙茶", False)>
    Public Sub CheckinkwsFindsAnyWord(ByVal words As String, ByVal kw As String, ByVal found As Boolean)
        Assert.Equal(found, FreeBaiduKey.checkinkws(words, kw))
    End Sub

    <Theory>
    <InlineData("12.3456", 12.34)>
    <InlineData("0.999", 0.99)>
    <InlineData("7", 7)>
    <InlineData("abc", 0)>
    Public Sub GetSeoZsCutsToTwoDecimals(ByVal s As String, ByVal zs As Double)
        Assert.Equal(CDec(zs), FreeBaiduKey.GetSeoZs(s))
    End Sub

    <Fact>
    Public Sub TodaysRowsAreACacheAndCheckdbUpdatesAnOlderRow()
        Dim f = StartProgram()
        f.CheckBox4.Checked = True : f.CheckBox3.Checked = True : f.CheckBox5.Checked = True
        f.TextBox1.Text = "绿茶"
        Sql("insert into keywords (keys,parentkeys,monthrank,dayrank,baidunum,adddate) values (?,?,?,?,?,?)", "绿茶蛋糕", "x", "3000", "4000", "2,000", Day(0))
        Sql("insert into keywords (keys,parentkeys,monthrank,dayrank,baidunum,adddate) values (?,?,?,?,?,?)", "喝绿茶的好处", "x", "1", "1", "1", Day(-3))
        Mine(f, "绿茶蛋糕")
        Mine(f, "喝绿茶的好处")
        ' Today's row gives its own figures (3000 / 2000 × 10000); the older one is fetched anew.
        Assert.Equal({"绿茶蛋糕|2,000|3000|4000|15000", "喝绿茶的好处|1,000,000|90|83|0.9"}, Rows(f.ListView1))
        Assert.Equal("绿茶/90/83/1,000,000/" & Day(0), Sql("select parentkeys||'/'||monthrank||'/'||dayrank||'/'||baidunum||'/'||adddate from keywords where keys = ?", "喝绿茶的好处"))
        Assert.Equal(2L, Sql("select count(id) from keywords"))
    End Sub

    <Fact>
    Public Sub AddIndexExportsEveryAutosavenumRows()
        Dim f = StartProgram()
        Dim dir = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "MiningTests")).FullName
        Dim file = IO.Path.Combine(dir, "autosave.txt")
        IO.File.Delete(file)
        FreeBaiduKey.setting_autosave = "1" : FreeBaiduKey.setting_autosavenum = 2
        FreeBaiduKey.setting_autosavetype = "0" : FreeBaiduKey.setting_autosavepath = dir
        f.TextBox1.Text = "autosave"
        Mine(f, "a")
        Assert.False(IO.File.Exists(file))
        Mine(f, "b")
        Mine(f, "c")
        Assert.Equal("a|-|-|-|0" & vbCrLf & "b|-|-|-|0" & vbCrLf, Replace(IO.File.ReadAllText(file), vbTab, "|"))
    End Sub

    ''' <summary>Filter1 (Button2, ListView1) and Filter2 (Button6, ListView7).</summary>
    <Theory>
    <InlineData(1)>
    <InlineData(2)>
    Public Sub FiltersKeepOrDropWordsAndCompareNumbers(ByVal n As Integer)
        Dim f = StartProgram()
        f.TabControl1.SelectedIndex = n * 2 - 2
        Dim c = If(n = 1, {f.TextBox3, f.TextBox4}, {f.TextBox21, f.TextBox22})
        Dim mode = If(n = 1, {f.ComboBox3, f.ComboBox4}, {f.ComboBox21, f.ComboBox22})
        Dim lv = If(n = 1, f.ListView1, f.ListView7)
        Dim button = If(n = 1, f.Button2, f.Button6)
        For Each r In {"绿茶|3,000", "红茶|1,000", "乌龙茶|5,000", "绿茶蛋糕|-"}
            lv.Items.Add(New ListViewItem(r.Split("|")))
        Next
        ' Counts above 1500 stay, and "-" is never compared.
        c(1).Text = "1500"
        button.PerformClick()
        Assert.Equal({"绿茶|3,000", "乌龙茶|5,000", "绿茶蛋糕|-"}, Rows(lv))
        ' Keep 绿 or 红, then drop 蛋糕.
        c(1).Text = "" : c(0).Text = "绿#红"
        button.PerformClick()
        Assert.Equal({"绿茶|3,000", "绿茶蛋糕|-"}, Rows(lv))
        mode(0).SelectedIndex = 1 : c(0).Text = "蛋糕"
        button.PerformClick()
        Assert.Equal({"绿茶|3,000"}, Rows(lv))
        ' Columns 2, 3 and 4 above 25, 25 and 1: each stage's first row fails it.
        c(0).Text = "" : lv.Items.Clear()
        For Each r In {"甲|-|10|-|-", "乙|-|30|10|-", "丙|-|30|30|0.5", "丁|-|30|30|2"}
            lv.Items.Add(New ListViewItem(r.Split("|")))
        Next
        For Each t In If(n = 1, {f.TextBox5, f.TextBox6, f.TextBox7}, {f.TextBox23, f.TextBox24, f.TextBox25})
            t.Text = If(t Is f.TextBox7 Or t Is f.TextBox25, "1", "25")
        Next
        button.PerformClick()
        Assert.Equal({"丁|-|30|30|2"}, Rows(lv))
    End Sub

    <Fact>
    Public Sub ColumnClickSortsListView4ByNumber()
        Dim f = StartProgram()
        f.TabControl1.SelectedIndex = 1
        For Each r In {"a|1,000", "b|200", "c|30,000"}
            f.ListView4.Items.Add(New ListViewItem(r.Split("|")))
        Next
        FreeBaiduKey.listviewsort(1) = False
        GetType(ListView).GetMethod("OnColumnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.ListView4, {New ColumnClickEventArgs(1)})
        Assert.Equal({"b|200", "a|1,000", "c|30,000"}, Rows(f.ListView4))
        Assert.True(FreeBaiduKey.listviewsort(1))
    End Sub

    <Fact>
    Public Sub KwsListTakesTenSeedsAtMost()
        Dim f = StartProgram("1", "2", "3", "4", "5", "6", "7", "8", "9")
        f.TabControl1.SelectedIndex = 1
        Dim k = FreeBaiduKey.My.MyProject.Forms.KwsList
        f.Button3.PerformClick()
        Assert.Equal("1", k.TextBox2.Text)
        k.TextBox1.Text = "绿茶" & vbCrLf & "红茶"
        ' The 11th seed is refused with a message, the 10th stays in list and table.
        Assert.Equal(1, Answering(Sub() k.Button1.PerformClick()))
        Assert.Equal("绿茶", f.ListView3.Items(9).Text)
        Assert.Equal(10, f.ListView3.Items.Count)
        Assert.Equal(10L, Sql("select count(id) from kwlist"))
    End Sub
End Class
