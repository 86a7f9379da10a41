Imports Xunit

''' <summary>
''' KeyRank against the engine stand-in (stubs/engines), which must be running as the http_proxy.
''' The expected figures follow from stubs/engines/pages.txt: 14 titles hold 绿茶; in file order the
''' 1st (www.lvcha.example, promoted kind 1), 3rd (www.greentea.example, kind 2) and 9th (kind 1) are
''' also promoted on Baidu page 0; www.chaye.example pages are the 2nd, 4th and 6th (the home page);
''' www.teahouse.example first comes 12th, i.e. 2nd on page index 1.
''' </summary>
Public Class KeyRankTests

    Private Function Rnak(ByVal url As String) As KwsRnak
        Return New KwsRnak With {.Keyword = "绿茶", .Url = url, .Maxnum = 2}
    End Function

    <Theory>
    <InlineData("Baidu")> <InlineData("Google")> <InlineData("Yahoo")> <InlineData("Sogou")>
    <InlineData("SoSo")> <InlineData("Youdao")> <InlineData("Bing")>
    Public Sub EngineFindsSiteAtItsPosition(ByVal engine As String)
        Assert.Equal(12, CInt(CallByName(Rnak("www.teahouse.example"), "Get" & engine & "Rank", CallType.Method, 0, 0)))
    End Sub

    <Fact>
    Public Sub ExactMatchNeedsTheWholeAddress()
        Dim r As KwsRnak = Rnak("www.chaye.example")
        Assert.Equal(2, r.GetBaiduRank(0, 0))
        Assert.Equal(6, r.GetBaiduRank(0, 0, True))
    End Sub

    <Fact>
    Public Sub PromotedEntriesAreAddedWithIstg()
        Assert.Equal(2 + 3, Rnak("www.chaye.example").GetBaiduRank(0, 0, False, True))
    End Sub

    <Fact>
    Public Sub OnlyAPositionAboveRankCounts()
        Assert.Equal(4, Rnak("www.chaye.example").GetGoogleRank(0, 2))
        ' The match at 2 is passed over; the organic entry after it isn't the site.
        Assert.Equal(4, Rnak("www.chaye.example").GetBaiduRank(0, 2))
    End Sub

    <Fact>
    Public Sub NoMatchGivesZeroAndMaxnum()
        Dim r As KwsRnak = Rnak("www.nosuch.example")
        Assert.Equal(0, r.GetBaiduRank(0, 0))
        Assert.Equal("2", r.BaiduUrlPage)
    End Sub

    ''' <summary>Suggestions are the titles holding the keyword, at most ten, in file order.</summary>
    <Theory>
    <InlineData("Baidu")> <InlineData("Youdao")> <InlineData("Sogou")> <InlineData("Google")>
    <InlineData("Alibaba")> <InlineData("AliSug")> <InlineData("GoogleTool")>
    Public Sub SuggestionsAreTheTitlesHoldingTheKeyword(ByVal source As String)
        Dim ckw As New KwsBase.CKws
        Dim src As String() = CallByName(ckw, "Get" & source & "Src", CallType.Method, "绿茶")
        Assert.Equal(10, UBound(src))
        Assert.Equal("绿茶网 - 绿茶知识大全", CallByName(ckw, "Get" & source & "Kw", CallType.Method, src(1)))
        Assert.Equal("新茶上市：今年的绿茶怎么样", CallByName(ckw, "Get" & source & "Kw", CallType.Method, src(10)))
    End Sub

    <Fact>
    Public Sub BaiduPageBlocks()
        Dim w As New KwsBase.CKws
        ' Page 0: the three promoted entries, then the first ten results.
        Dim pgs As String() = w.GetBaiduUrlSrc("绿茶", "0")
        Assert.Equal(13, UBound(pgs))
        Assert.Equal({1, 2, 1, 0}, {w.checktg(pgs(1)), w.checktg(pgs(2)), w.checktg(pgs(3)), w.checktg(pgs(4))})
        Assert.Equal("http://www.lvcha.example", w.GetBaiduUrls(pgs(4)))
        ' Its snapshot is 1 day old.
        Assert.Equal(1L, DateDiff("d", w.GetBaiduUrlsDate(pgs(4)), Today))
        Assert.Equal(10, w.fileterad(13))
    End Sub

    <Fact>
    Public Sub BaiduCountAsPrinted()
        Dim u As New seoindex.CSeo
        Assert.Equal("14,000,000", u.GetBaiduS("绿茶"))
        Assert.Equal("", u.GetBaiduS("普洱"))
    End Sub

    ''' <summary>The stand-in adds 1000 \ (age + 2) a day and 1000 \ (age + 1) a month per matching title.</summary>
    <Fact>
    Public Sub IndexIsDayDashMonth()
        Dim g As New baiduindex.GetIndex
        Assert.Equal("2482-3608", g.GetData("绿茶", "", Nothing))
        Assert.NotEqual("", g.RndKey)
        Assert.Equal("-0", g.GetData("普洱", g.RndKey, g.Cookies))
        Assert.Equal(1, g.Cookies.Count)
    End Sub
End Class
