' Stand-in for the search engines and the keyword stats service, for running and testing without the network.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Web

''' <summary>
''' A small HTTP server on 127.0.0.1 that programs use as their proxy (http_proxy). It answers the
''' result pages, suggestion lists, result count and index that KeyRank asks for, all computed from
''' the pages of pages.txt, and logs what is sent to the stats service.
''' Arguments: port (default 8118), log file of the stats service (default kwstats.log beside it).
''' </summary>
Module Engines

    ''' <summary>Fields of each data line: address, age in days, promoted kind, title.</summary>
    Private Pages As New List(Of String())
    Private LogFile As String

    ''' <summary>
    ''' Result pages by host and path: query charset, keyword and offset parameters, page charset,
    ''' then the page head, one result ({0} address, {1} title, {2} position) and the page foot.
    ''' Sogou's "page" and SoSo's "pg" are page numbers from 1, the others offsets from 0.
    ''' </summary>
    Private Results As New Dictionary(Of String, String()) From {
        {"www.google.com.hk/search", {"utf-8", "q", "start", "gb2312", "<html><body><ol>", "<li class=g><h3 class=r><a href=""http://{0}"">{1}</a></h3><cite>{0}</cite></li>", "</ol></body></html>"}},
        {"www.yahoo.cn/s", {"utf-8", "p", "b", "utf-8", "<html><body><ol>", "<li><h3><a onmousedown=""return ck({{pos:{2}}})"" href=""http://{0}"">{1}</a></h3><p>{0}</p><em><a href=""/cache?n={2}"">快照</a></em></li>", "</ol></body></html>"}},
        {"www.sogou.com/web", {"gb2312", "query", "page", "gb2312", "<html><body>", "<div class=""rb""><h3 class=""pt""><a class=""ff"" href=""http://{0}"" target=""_blank"">{1}</a></h3><cite>{0}</cite></div>", "</body></html>"}},
        {"www.soso.com/q", {"gb2312", "w", "pg", "gb2312", "<html><body><ol>", "<li><h3><a href=""http://{0}"" target=""_blank"">{1}</a></h3><cite>{0}</cite></li>", "</ol></body></html>"}},
        {"www.youdao.com/search", {"utf-8", "q", "start", "utf-8", "<html><body><ul>", "<li><h3><a href=""http://{0}"">{1}</a></h3><cite>{0}</cite></li>", "</ul></body></html>"}},
        {"cn.bing.com/search", {"utf-8", "q", "first", "utf-8", "<html><body><ol>", "<li class=""b_algo""><h2><a href=""http://{0}"" h=""ID=SERP"">{1}</a></h2><cite>{0}</cite></li>", "</ol></body></html>"}}
    }

    ''' <summary>
    ''' Suggestion lists by host and path: query charset, keyword parameter, reply charset, then the
    ''' head ({0} the keyword), one entry ({0} a title), the separator and the foot.
    ''' </summary>
    Private Suggests As New Dictionary(Of String, String()) From {
        {"suggestion.baidu.com/su", {"gb2312", "wd", "gb2312", "window.baidu.sug({{q:""{0}"",p:false,s:[", """{0}""", ",", "]});"}},
        {"www.youdao.com/suggest/suggest.s", {"utf-8", "query", "utf-8", "aa.updateCall(""<table>", "<tr><td class=remindtt75>{0}</td></tr>", "", "</table>"");"}},
        {"w.sugg.sogou.com/sugg/ajaj_json.jsp", {"gb2312", "key", "gb2312", "window.sogou.sug([""{0}"",[", """{0}""", ",", "]],-1);"}},
        {"www.google.com/complete/search", {"utf-8", "q", "utf-8", "<?xml version=""1.0""?><toplevel>", "<CompleteSuggestion><suggestion data=""{0}""/></CompleteSuggestion>", "", "</toplevel>"}},
        {"search.china.alibaba.com/selloffer/offer_search.htm", {"gb2312", "keywords", "gb2312", "<html><body><dl class=""related""><dt>相关搜索</dt>", "<dd class=""rel"">{0}</dd>", "", "</dl></body></html>"}},
        {"suggest.china.alibaba.com/bin/suggest", {"gb2312", "q", "gb2312", "var _suggest_result_={{result:[", "[""{0}""]", ",", "]};"}},
        {"adwords.google.com/select/KeywordToolExternal", {"utf-8", "keywords", "utf-8", "Keyword", vbLf & "{0}", "", ""}}
    }

    Sub Main(ByVal args As String())
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8118)
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        LogFile = If(args.Length > 1, args(1), Path.Combine(dir, "kwstats.log"))
        For Each line As String In File.ReadAllLines(Path.Combine(dir, "pages.txt"), Encoding.UTF8)
            If line <> "" And Not line.StartsWith("#") Then Pages.Add(line.Split("|"c))
        Next
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Try
                    Serve(client.GetStream())
                Catch ex As Exception
                    Console.Error.WriteLine(ex.Message)
                End Try
            End Using
        Loop
    End Sub

    ''' <summary>
    ''' Reads one proxy request (absolute URI in the request line) and writes the answer.
    ''' </summary>
    Private Sub Serve(ByVal stream As NetworkStream)
        Dim reader As New StreamReader(stream, Encoding.ASCII)
        Dim uri As New Uri(reader.ReadLine().Split(" "c)(1))
        Dim cookie As String = ""
        Dim line As String = reader.ReadLine()
        Do While line <> ""
            If line.StartsWith("Cookie:", StringComparison.OrdinalIgnoreCase) Then cookie = line
            line = reader.ReadLine()
        Loop
        Dim head As String = ""
        Dim body As Byte() = Answer(uri, cookie, head)
        If body Is Nothing Then
            head = "HTTP/1.1 404 Not Found" & vbCrLf
            body = Encoding.ASCII.GetBytes("not found")
        End If
        Dim bytes As Byte() = Encoding.ASCII.GetBytes(head & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        stream.Write(bytes, 0, bytes.Length)
        stream.Write(body, 0, body.Length)
    End Sub

    ''' <summary>
    ''' The pages whose title contains kw, in the order of the data file.
    ''' </summary>
    Private Function Matches(ByVal kw As String) As List(Of String())
        Return Pages.Where(Function(p) p(3).IndexOf(kw, StringComparison.OrdinalIgnoreCase) >= 0).ToList()
    End Function

    ''' <summary>
    ''' The body for uri encoded in its charset, with the status line and headers put in head, or
    ''' Nothing for an unknown host or path.
    ''' </summary>
    Private Function Answer(ByVal uri As Uri, ByVal cookie As String, ByRef head As String) As Byte()
        Dim where As String = uri.Host & uri.AbsolutePath
        Dim r As String() = Nothing
        Dim q As Specialized.NameValueCollection
        Dim text As String, charset As String = "gb2312"
        If Results.TryGetValue(where, r) Then
            q = HttpUtility.ParseQueryString(uri.Query, Encoding.GetEncoding(r(0)))
            Dim m As List(Of String()) = Matches(q(r(1)))
            Dim sb As New StringBuilder(r(4))
            Dim first As Integer = If(r(2) = "page" Or r(2) = "pg", Math.Max(Val(q(r(2))) - 1, 0) * 10, Val(q(r(2))))
            For i As Integer = first To Math.Min(first + 10, m.Count) - 1
                sb.AppendFormat(r(5), m(i)(0), m(i)(3), i + 1)
            Next
            text = sb.Append(r(6)).ToString()
            charset = r(3)
        ElseIf Suggests.TryGetValue(where, r) Then
            q = HttpUtility.ParseQueryString(uri.Query, Encoding.GetEncoding(r(0)))
            Dim titles = Matches(q(r(1))).Take(10).Select(Function(p) String.Format(r(4), p(3)))
            text = String.Format(r(3), q(r(1))) & String.Join(r(5), titles) & r(6)
            charset = r(2)
        ElseIf where = "www.baidu.com/s" Then
            q = HttpUtility.ParseQueryString(uri.Query, Encoding.GetEncoding("gb2312"))
            text = BaiduPage(Matches(q("wd")), Val(q("pn")))
        ElseIf where = "index.baidu.com/main/word.php" Then
            ' A fresh key with every reply, and a cookie for a caller that has none yet.
            q = HttpUtility.ParseQueryString(uri.Query, Encoding.GetEncoding("gb2312"))
            ' Each matching page of age a days adds 1000 \ (a + 1) to the month figure and
            ' 1000 \ (a + 2) to the day figure, so fresh pages weigh most and the index does not
            ' move in step with the result count (1,000,000 a page, see BaiduPage).
            Dim m As List(Of String()) = Matches(q("word"))
            text = "{""status"":" & If(m.Count = 0, 1, 0) & ",""key"":""" & Guid.NewGuid().ToString("N").Substring(0, 8) & """"
            If m.Count > 0 Then text &= ",""day"":""" & m.Sum(Function(p) 1000 \ (CInt(p(1)) + 2)) & """,""month"":""" & m.Sum(Function(p) 1000 \ (CInt(p(1)) + 1)) & """"
            text &= "}"
            If cookie = "" Then head = "Set-Cookie: BAIDUID=" & Guid.NewGuid().ToString("N") & "; path=/" & vbCrLf
        ElseIf where = "kwstats.example/setkwsnum.asp" Then
            q = HttpUtility.ParseQueryString(uri.Query, Encoding.GetEncoding("gb2312"))
            File.AppendAllText(LogFile, q("kw") & vbTab & q("parents") & vbTab & q("nums") & vbLf, New UTF8Encoding())
            text = "ok"
        Else
            Return Nothing
        End If
        head = "HTTP/1.1 200 OK" & vbCrLf & "Content-Type: text/html; charset=" & charset & vbCrLf & head
        Return Encoding.GetEncoding(charset).GetBytes(text)
    End Function

    ''' <summary>
    ''' A Baidu result page from offset pn: the count line (1,000,000 a matching page), on page 0
    ''' the promoted pages (kind 1 labelled 推广, kind 2 through baidu.php), then ten results with
    ''' their snapshot date, all between the 来百度推广 link and the 下一页 pager.
    ''' </summary>
    Private Function BaiduPage(ByVal m As List(Of String()), ByVal pn As Integer) As String
        Dim sb As New StringBuilder("<html><body><div id=""u""><a href=""http://e.baidu.com/"">来百度推广</a></div>")
        If m.Count > 0 Then sb.AppendFormat("<div class=""nums"">找到相关结果约{0:#,##0}个</div>", m.Count * 1000000)
        For i As Integer = 0 To m.Count - 1
            If pn = 0 And m(i)(2) = "1" Then sb.AppendFormat("<table class=""ec_pp_f"" id=""30{2}""><tr><td><a href=""http://{0}"" target=""_blank"">{1}</a> <a href=""http://e.baidu.com/"">推广</a><br><font color=""#008000"">{0}</font></td></tr></table>", m(i)(0), m(i)(3), i + 1)
            If pn = 0 And m(i)(2) = "2" Then sb.AppendFormat("<table class=""ec_pp_f"" id=""40{2}""><tr><td><a href=""http://www.baidu.com/baidu.php?url={2}"" target=""_blank"">{1}</a><br><font color=""#008000"">{0}</font></td></tr></table>", m(i)(0), m(i)(3), i + 1)
        Next
        For i As Integer = pn To Math.Min(pn + 10, m.Count) - 1
            sb.AppendFormat("<table class=""result"" id=""{2}""><tr><td><h3 class=""t""><a href=""http://{0}"" target=""_blank"">{1}</a></h3><font color=""#008000"">{0} {3:yyyy-MM-dd}</font></td></tr></table>", m(i)(0), m(i)(3), i + 1, Today.AddDays(-CInt(m(i)(1))))
        Next
        sb.Append(If(pn + 10 < m.Count, "<p id=""page""><a href=""/s?pn=" & pn + 10 & """>下一页</a></p>", "<p id=""page""><span>下一页</span></p>"))
        Return sb.Append("</body></html>").ToString()
    End Function
End Module
