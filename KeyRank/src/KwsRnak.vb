' Measures where a site appears in the results of several search engines for one keyword. Each
' Get…Rank method walks result pages s through Maxnum−1 and downloads each one with
' BaseFun.GetHttpPage. It splits the HTML on an engine-specific marker, normalizes each candidate
' link, compares it with Url and returns page×10 plus the position on the page. Url, Keyword and
' Maxnum must be set first, because the methods read only their backing fields. Each engine also
' leaves three public fields behind: the query URL, the matched link and the page index.
Imports System.Text
Imports System.Web

Public Class KwsRnak

    Private vUrl As String
    Private vKeyword As String
    ''' <summary>
    ''' Bound on the pages scanned: the loops run j from s to vMaxnum − 1, so with s ≥ vMaxnum
    ''' nothing is fetched and 0 comes back. It is also stored as the page index when no match is
    ''' found.
    ''' </summary>
    Private vMaxnum As Integer

    Property Url As String
        Get
            Return vUrl
        End Get
        Set(value As String)
            vUrl = value
        End Set
    End Property


    Property Keyword As String
        Get
            Return vKeyword
        End Get
        Set(value As String)
            vKeyword = value
        End Set
    End Property


    Property Maxnum As Integer
        Get
            Return vMaxnum
        End Get
        Set(value As Integer)
            vMaxnum = value
        End Set
    End Property


    ''' <summary>
    ''' Baidu query URL of the page where a match was last seen, including a match skipped for being
    ''' at or below rank; otherwise a first-page query for the keyword.
    ''' </summary>
    Public Baidustr As String
    ''' <summary>
    ''' Normalized link of the returned match; empty when none was returned.
    ''' </summary>
    Public BaiduUrlStr As String
    ''' <summary>
    ''' Zero-based page index of the returned match, or Maxnum when none was found.
    ''' </summary>
    Public BaiduUrlPage As String
    ''' <summary>
    ''' Returns the absolute organic position of the first link matching Url that lies beyond rank,
    ''' or 0 if pages s to Maxnum−1 hold none. rank2 numbers only organic entries on each page, and
    ''' the position is j×10 + rank2, which assumes ten per page. jq demands an exact match;
    ''' otherwise Url need only occur within the link. With istg the count of promoted entries seen
    ''' so far is added. For example, page 0 with two promoted entries and the site as third organic
    ''' entry gives 3, or 5 with istg.
    ''' </summary>
    Public Function GetBaiduRank(s As Integer, rank As Integer, Optional jq As Boolean = False, Optional istg As Boolean = False) As Integer
        ' Any runtime error, such as a failed download, resumes at the next statement instead of
        ' reaching the caller.
        On Error Resume Next
        BaiduUrlStr = ""
        Baidustr = ""
        Dim temp1 As String
        Dim Keystr As String = ""
        Dim Bok As Boolean
        Dim i As Integer, j As Integer, rank1 As Integer, rank2 As Integer
        Dim m As Integer, tgrank As Integer
        Dim info As String
        ' The keyword is encoded as GB2312 to agree with ie=gb2312 in the query.
        Dim strkey As String = HttpUtility.UrlEncode(vKeyword, System.Text.Encoding.GetEncoding("gb2312"))
        rank1 = 0
        ' j is the zero-based page index; starting at s skips earlier pages without changing how
        ' positions are numbered.
        For j = s To vMaxnum - 1
            ' pn is the zero-based result offset at ten per page, so page 2 asks for pn=20.
            m = 10 * j
            info = "http://www.baidu.com/s?lm=0&ie=gb2312&ct=0&wd=" & strkey & "&pn=" & m
            Dim html1 As String = BaseFun.GetHttpPage(info, "gb2312")
            ' Only the result area between the promotion notice and the next-page link is
            ' searched. Each "<table " in it opens one entry, and piece 0, the text before the
            ' first entry, is skipped by starting i at 1.
            Dim sContent As String = BaseFun.GetMemo(html1, ">来百度推广", ">下一页<")
            Dim s1 As Object = Split(sContent, "<table ")
            For i = 1 To UBound(s1)
                ' Entries carrying a promotion label or a Baidu click-through link count as
                ' promoted and stay out of the organic numbering.
                If InStr(s1(i), ">推广</a>") = 0 And InStr(s1(i), "baidu.com/baidu.php") = 0 Then
                    rank2 += 1
                    temp1 = BaseFun.GetMemo(s1(i), "href=""", """")
                    If InStr(LCase(temp1), "http://") Then
                        temp1 = Replace(LCase(temp1), "http://", "")
                    End If
                    If Right(LCase(temp1), 1) = "/" Then
                        temp1 = Left(LCase(temp1), Len(temp1) - 1)
                    End If
                    ' Exact mode compares the whole normalized link. Otherwise Url may sit
                    ' anywhere in it, so "site" also matches "site/news/1.html".
                    If jq Then
                        If temp1 = vUrl Then
                            Bok = True
                        End If
                    Else
                        If InStr(temp1, vUrl) >= 1 Then
                            Bok = True
                        End If
                    End If
                    If Bok Then
                        Baidustr = info
                        rank1 = j * 10 + rank2
                        ' The position is absolute across pages, so it compares directly with rank
                        ' even when scanning starts at a later page s. Passing an earlier result
                        ' as rank therefore yields the next occurrence.
                        If rank1 > rank Then
                            If istg Then
                                ' tgrank is never reset between pages, so it holds the promoted
                                ' entries from every page scanned in this call.
                                rank1 += tgrank
                            End If
                            BaiduUrlStr = temp1
                            ' The zero-based page index j is stored in a String field.
                            BaiduUrlPage = j
                            Return rank1
                        End If
                        ' A match at or below rank is passed over, and the next entry is tested
                        ' anew.
                        Bok = False
                    End If
                Else
                    ' Counts promoted entries for the istg adjustment.
                    tgrank += 1
                    temp1 = BaseFun.GetMemo(s1(i), "color=""#008000"">", "<")
                    If InStr(temp1, " ") Then
                        temp1 = Split(temp1, " ")(0)
                    End If
                    If InStr(temp1, "?") Then
                        temp1 = Split(temp1, "?")(0)
                    End If
                    If InStr(LCase(temp1), "http://") Then
                        temp1 = Replace(LCase(temp1), "http://", "")
                    End If
                    If Right(LCase(temp1), 1) = "/" Then
                        temp1 = Left(LCase(temp1), Len(temp1) - 1)
                    End If
                    Keystr &= "|" & temp1
                End If
            Next
            If Bok Then
                Return rank1
            End If
            ' Organic numbering restarts on each page because j×10 supplies the page offset.
            rank2 = 0
        Next
        ' Without any recorded match, the URL falls back to the first result page for the keyword,
        ' with no offset.
        If Baidustr = "" Then
            Baidustr = "http://www.baidu.com/s?lm=0&ie=gb2312&ct=0&wd=" & strkey
        End If
        rank1 = 0
        ' Maxnum, one past the last page index scanned, marks that no page held a qualifying
        ' match.
        BaiduUrlPage = vMaxnum
        Return rank1
    End Function
    Public Googlestr As String
    Public GoogleUrlStr As String
    Public GoogleUrlPage As String
    ''' <summary>
    ''' Works like the Baidu method but without promoted-entry handling. Position i is the index of
    ''' the result heading on the page, so every heading counts. Only entries whose raw HTML
    ''' contains Url are normalized and tested, and the method returns j×10 + i for the first beyond
    ''' rank, or 0.
    ''' </summary>
    Public Function GetGoogleRank(s As Integer, rank As Integer, Optional jq As Boolean = False) As Integer
        On Error Resume Next
        GoogleUrlStr = ""
        Dim temp1 As String
        Dim Bok As Boolean
        Dim j As Integer, i As Integer, rank1 As Integer, m As Integer
        Dim info As String
        ' The keyword is encoded as UTF-8 for the q parameter.
        Dim strkey As String = HttpUtility.UrlEncode(vKeyword, System.Text.Encoding.GetEncoding("utf-8"))
        rank1 = 0
        Googlestr = ""
        For j = s To vMaxnum - 1
            m = 10 * j
            info = "http://www.google.com.hk/search?q=" & strkey & "&hl=zh-CN&newwindow=1&start=" & m & "&sa=N"
            Dim html1 As String = BaseFun.GetHttpPage(info, "gb2312")
            ' The heading marker is tried with its class value unquoted, then double-quoted, then
            ' single-quoted. UBound 0 means the marker was absent and only the text before it
            ' exists.
            Dim s1 As Object = Split(html1, "<h3 class=r>")
            If UBound(s1) = 0 Then
                s1 = Split(html1, "<h3 class=""r"">")
            End If
            If UBound(s1) = 0 Then
                s1 = Split(html1, "<h3 class='r'>")
            End If
            ' Piece 0 precedes the first heading, so results count from 1; for example, the third
            ' heading on page 1 is position 13.
            For i = 1 To UBound(s1)
                ' The raw-HTML check is a cheap filter, and the precise test on the normalized
                ' href follows it.
                If InStr(s1(i), vUrl) Then
                    temp1 = BaseFun.GetMemo(s1(i), "href=""", """")
                    If InStr(LCase(temp1), "http://") Then
                        temp1 = Replace(LCase(temp1), "http://", "")
                    End If
                    If Right(LCase(temp1), 1) = "/" Then
                        temp1 = Left(LCase(temp1), Len(temp1) - 1)
                    End If
                    If jq Then
                        If temp1 = vUrl Then
                            Bok = True
                        End If
                    Else
                        If InStr(temp1, vUrl) >= 1 Then
                            Bok = True
                        End If
                    End If
                    If Bok Then
                        Googlestr = info
                        rank1 = j * 10 + i
                        If rank1 > rank Then
                            GoogleUrlStr = temp1
                            GoogleUrlPage = j
                            s1 = Nothing
                            Return rank1
                        End If
                        Bok = False
                    End If
                End If
            Next
        Next
        If Googlestr = "" Then
            Googlestr = "http://www.google.com.hk/search?q=" & strkey & "&hl=zh-CN&newwindow=1&sa=N"
        End If
        rank1 = 0
        GoogleUrlPage = vMaxnum
        Return rank1
    End Function
    Public Yahoostr As String
    Public YahooUrlStr As String
    Public YahooUrlPage As String
    ''' <summary>
    ''' Each result ends with its snapshot link, so splitting on that marker puts result n in piece
    ''' n−1. The last piece, after the final marker, is not a result and is skipped. Position is
    ''' j×10 + i + 1, so piece 0 on page 0 is position 1. Only results whose h3 title contains Url
    ''' are tested.
    ''' </summary>
    Public Function GetYahooRank(s As Integer, rank As Integer, Optional jq As Boolean = False) As Integer
        On Error Resume Next
        YahooUrlStr = ""
        Dim temp1 As String
        Dim Bok As Boolean
        Dim j As Integer, i As Integer, rank1 As Integer, m As Integer
        Dim info As String
        Dim strkey As String = HttpUtility.UrlEncode(vKeyword, System.Text.Encoding.GetEncoding("utf-8"))
        rank1 = 0
        Yahoostr = ""
        For j = s To vMaxnum - 1
            m = 10 * j
            info = "http://www.yahoo.cn/s?p=" & strkey & "&v=web&b=" & m
            Dim html1 As String = BaseFun.GetHttpPage(info, "utf-8")
            Dim s1 As Object = Split(html1, ">快照</a></em>")
            For i = 0 To UBound(s1) - 1
                If InStr(BaseFun.GetMemo(s1(i), "<h3>", "</h3>"), vUrl) Then
                    ' The result link is the href that directly follows the text })" in the piece.
                    temp1 = BaseFun.GetMemo(s1(i), "})"" href=""", """")
                    If InStr(LCase(temp1), "http://") Then
                        temp1 = Replace(LCase(temp1), "http://", "")
                    End If
                    If Right(LCase(temp1), 1) = "/" Then
                        temp1 = Left(LCase(temp1), Len(temp1) - 1)
                    End If
                    If jq Then
                        If temp1 = vUrl Then
                            Bok = True
                        End If
                    Else
                        If InStr(temp1, vUrl) >= 1 Then
                            Bok = True
                        End If
                    End If
                    If Bok Then
                        Yahoostr = info
                        rank1 = j * 10 + i + 1
                        If rank1 > rank Then
                            YahooUrlStr = temp1
                            YahooUrlPage = j
                            s1 = Nothing
                            Return rank1
                        End If
                        Bok = False
                    End If
                End If
            Next
        Next
        If Yahoostr = "" Then
            Yahoostr = "http://www.yahoo.cn/s?p=" & strkey & "&v=web"
        End If
        rank1 = 0
        YahooUrlPage = vMaxnum
        Return rank1
    End Function
    Public Sogoustr As String
    Public SogouUrlStr As String
    Public SogouUrlPage As String
    ''' <summary>
    ''' Results are split on the ff class marker and numbered from 1 on each page. Only results
    ''' whose raw HTML contains Url are tested, and the position is j×10 + i, or 0 when nothing
    ''' beyond rank is found.
    ''' </summary>
    Public Function GetSogouRank(s As Integer, rank As Integer, Optional jq As Boolean = False) As Integer
        On Error Resume Next
        SogouUrlStr = ""
        Sogoustr = ""
        Dim temp1 As String = ""
        Dim Bok As Boolean
        Dim j As Integer, i As Integer, rank1 As Integer
        Dim info As String
        Dim strkey As String = HttpUtility.UrlEncode(vKeyword, System.Text.Encoding.GetEncoding("gb2312"))
        rank1 = 0
        For j = s To vMaxnum - 1
            ' Sogou takes the page number, counted from 1, not the offset.
            info = "http://www.sogou.com/web?query=" & strkey & "&page=" & j + 1
            Dim html1 As String = BaseFun.GetHttpPage(info, "gb2312")
            Dim s1 As Object = Split(html1, " class=""ff"" ")
            ' Piece 0 is the page text before the first result marker, so numbering starts at 1.
            For i = 1 To UBound(s1)
                If InStr(s1(i), vUrl) <> 0 Then
                    ' Only the first href inside the result piece is taken as its link.
                    temp1 = BaseFun.GetMemo(s1(i), "href=""", """")
                    If InStr(LCase(temp1), "http://") Then
                        temp1 = Replace(LCase(temp1), "http://", "")
                    End If
                    If Right(LCase(temp1), 1) = "/" Then
                        temp1 = Left(LCase(temp1), Len(temp1) - 1)
                    End If
                    If jq Then
                        If temp1 = vUrl Then
                            Bok = True
                        End If
                    Else
                        If InStr(temp1, vUrl) >= 1 Then
                            Bok = True
                        End If
                    End If
                    If Bok Then
                        Sogoustr = info
                        rank1 = j * 10 + i
                        If rank1 > rank Then
                            SogouUrlStr = temp1
                            SogouUrlPage = j
                            s1 = Nothing
                            Return rank1
                        End If
                        Bok = False
                    End If
                End If
            Next
            If Bok Then
                Return rank1
            End If
        Next
        If Sogoustr = "" Then
            Sogoustr = "http://www.sogou.com/web?query=" & strkey
        End If
        rank1 = 0
        SogouUrlPage = vMaxnum
        Return rank1
    End Function
    Public SoSostr As String
    Public SoSoUrlStr As String
    Public SoSoUrlPage As String
    ''' <summary>
    ''' Follows the Sogou method: pg counts pages from 1 and each result begins at an h3 heading
    ''' link. For j = 2 the request asks for pg=3, and positions there start at 21.
    ''' </summary>
    Public Function GetSoSoRank(s As Integer, rank As Integer, Optional jq As Boolean = False) As Integer
        On Error Resume Next
        SoSoUrlStr = ""
        SoSostr = ""
        Dim temp1 As String = ""
        Dim Bok As Boolean
        Dim j As Integer, i As Integer, rank1 As Integer
        Dim info As String
        Dim strkey As String = HttpUtility.UrlEncode(vKeyword, System.Text.Encoding.GetEncoding("gb2312"))
        rank1 = 0
        For j = s To vMaxnum - 1
            info = "http://www.soso.com/q?w=" & strkey & "&pg=" & j + 1
            Dim html1 As String = BaseFun.GetHttpPage(info, "gb2312")
            Dim s1 As Object = Split(html1, "><h3><a")
            For i = 1 To UBound(s1)
                If InStr(s1(i), vUrl) Then
                    temp1 = BaseFun.GetMemo(s1(i), "href=""", """")
                    If InStr(LCase(temp1), "http://") Then
                        temp1 = Replace(LCase(temp1), "http://", "")
                    End If
                    If Right(LCase(temp1), 1) = "/" Then
                        temp1 = Left(LCase(temp1), Len(temp1) - 1)
                    End If
                    If jq Then
                        If temp1 = vUrl Then
                            Bok = True
                        End If
                    Else
                        If InStr(temp1, vUrl) >= 1 Then
                            Bok = True
                        End If
                    End If
                    If Bok Then
                        SoSostr = info
                        ' The within-page index i plus ten per earlier page gives the absolute
                        ' position.
                        rank1 = j * 10 + i
                        If rank1 > rank Then
                            SoSoUrlStr = temp1
                            SoSoUrlPage = j
                            s1 = Nothing
                            Return rank1
                        End If
                        Bok = False
                    End If
                End If
            Next
            If Bok Then
                Return rank1
            End If
        Next
        If SoSostr = "" Then
            SoSostr = "http://www.soso.com/q?w=" & strkey
        End If
        rank1 = 0
        SoSoUrlPage = vMaxnum
        Return rank1
    End Function
    Public Youdaostr As String
    Public YoudaoUrlStr As String
    Public YoudaoUrlPage As String
    ''' <summary>
    ''' Splits on every anchor whose href begins with "http", so i numbers all such links on the
    ''' page, results or not, and the returned position j×10 + i counts them. start is the
    ''' zero-based result offset.
    ''' </summary>
    Public Function GetYoudaoRank(s As Integer, rank As Integer, Optional jq As Boolean = False) As Integer
        On Error Resume Next
        YoudaoUrlStr = ""
        Youdaostr = ""
        Dim temp1 As String = ""
        Dim Bok As Boolean
        Dim j As Integer, i As Integer, rank1 As Integer, m As Integer
        Dim info As String
        Dim strkey As String = HttpUtility.UrlEncode(vKeyword, System.Text.Encoding.GetEncoding("utf-8"))
        rank1 = 0
        For j = s To vMaxnum - 1
            m = 10 * j
            info = "http://www.youdao.com/search?q=" & strkey & "&start=" & m
            Dim html1 As String = BaseFun.GetHttpPage(info, "utf-8")
            Dim s1 As Object = Split(html1, "<a href=""http")
            For i = 1 To UBound(s1)
                If InStr(s1(i), vUrl) Then
                    ' Each piece begins right after "http", so the text between "://" and the
                    ' closing quote is host and path for both http and https links. The scheme is
                    ' already gone before normalization.
                    temp1 = BaseFun.GetMemo(s1(i), "://", """")
                    If InStr(LCase(temp1), "http://") Then
                        temp1 = Replace(LCase(temp1), "http://", "")
                    End If
                    If Right(LCase(temp1), 1) = "/" Then
                        temp1 = Left(LCase(temp1), Len(temp1) - 1)
                    End If
                    If jq Then
                        If temp1 = vUrl Then
                            Bok = True
                        End If
                    Else
                        If InStr(temp1, vUrl) >= 1 Then
                            Bok = True
                        End If
                    End If
                    If Bok Then
                        Youdaostr = info
                        rank1 = j * 10 + i
                        If rank1 > rank Then
                            YoudaoUrlStr = temp1
                            YoudaoUrlPage = j
                            s1 = Nothing
                            Return rank1
                        End If
                        Bok = False
                    End If
                End If
            Next
            If Bok Then
                Return rank1
            End If
        Next
        If Youdaostr = "" Then
            Youdaostr = "http://www.youdao.com/search?q=" & strkey
        End If
        rank1 = 0
        YoudaoUrlPage = vMaxnum
        Return rank1
    End Function
    Public Bingstr As String
    Public BingUrlStr As String
    Public BingUrlPage As String
    ''' <summary>
    ''' Uses the same link-by-link scanning as the Youdao method against cn.bing.com, with first as
    ''' the zero-based result offset, and returns 0 when no link beyond rank matches.
    ''' </summary>
    Public Function GetBingRank(s As Integer, rank As Integer, Optional jq As Boolean = False) As Integer
        On Error Resume Next
        BingUrlStr = ""
        Bingstr = ""
        Dim temp1 As String = ""
        Dim Bok As Boolean
        Dim j As Integer, i As Integer, rank1 As Integer, m As Integer
        Dim info As String
        Dim strkey As String = HttpUtility.UrlEncode(vKeyword, System.Text.Encoding.GetEncoding("utf-8"))
        rank1 = 0
        For j = s To vMaxnum - 1
            m = 10 * j
            info = "http://cn.bing.com/search?q=" & strkey & "&first=" & m
            Dim html1 As String = BaseFun.GetHttpPage(info, "utf-8")
            Dim s1 As Object = Split(html1, "<a href=""http")
            For i = 1 To UBound(s1)
                If InStr(s1(i), vUrl) Then
                    temp1 = BaseFun.GetMemo(s1(i), "://", """")
                    If InStr(LCase(temp1), "http://") Then
                        temp1 = Replace(LCase(temp1), "http://", "")
                    End If
                    If Right(LCase(temp1), 1) = "/" Then
                        temp1 = Left(LCase(temp1), Len(temp1) - 1)
                    End If
                    If jq Then
                        If temp1 = vUrl Then
                            Bok = True
                        End If
                    Else
                        If InStr(temp1, vUrl) >= 1 Then
                            Bok = True
                        End If
                    End If
                    If Bok Then
                        Bingstr = info
                        rank1 = j * 10 + i
                        If rank1 > rank Then
                            BingUrlStr = temp1
                            BingUrlPage = j
                            s1 = Nothing
                            Return rank1
                        End If
                        Bok = False
                    End If
                End If
            Next
            If Bok Then
                Return rank1
            End If
        Next
        If Bingstr = "" Then
            ' When no match was seen, the fallback is a first-page query for the keyword.
            Bingstr = "http://www.Bing.com/search?q=" & strkey
        End If
        rank1 = 0
        BingUrlPage = vMaxnum
        Return rank1
    End Function
End Class
