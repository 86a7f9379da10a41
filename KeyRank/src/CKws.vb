Imports System.Text

Namespace Global.KwsBase

    ''' <summary>
    ''' Related keywords from the suggestion services of several engines, and the result blocks of a
    ''' Baidu page. Each Get...Src returns the raw entries with the text before the first entry as
    ''' element 0, so callers read from 1; Get...Kw takes the keyword out of one entry.
    ''' </summary>
    Public Class CKws

        ''' <summary>
        ''' kw URL-encoded in charset, as the service of that engine expects it.
        ''' </summary>
        Private Function Enc(ByVal kw As String, ByVal charset As String) As String
            Return HttpUtility.UrlEncode(kw, Encoding.GetEncoding(charset))
        End Function

        ''' <summary>
        ''' Baidu suggestions, a JSONP reply in gb2312: window.baidu.sug({q:"..",p:false,s:["a","b"]});
        ''' </summary>
        Public Function GetBaiduSrc(ByVal kw As String) As String()
            Dim html As String = KeyRank.BaseFun.GetHttpPage("http://suggestion.baidu.com/su?wd=" & Enc(kw, "gb2312") & "&cb=window.baidu.sug", "gb2312")
            Return Split(Replace(html, "s:[""", "s:[,"""), ",""")
        End Function

        Public Function GetBaiduKw(ByVal src As String) As String
            Return Split(src, """")(0)
        End Function

        ''' <summary>
        ''' Youdao suggestions, a table in a script call in utf-8, one &lt;td class=remindtt75&gt; cell each.
        ''' </summary>
        Public Function GetYoudaoSrc(ByVal kw As String) As String()
            Dim html As String = KeyRank.BaseFun.GetHttpPage("http://www.youdao.com/suggest/suggest.s?query=" & Enc(kw, "utf-8") & "&keyfrom=web.suggest&o=aa.updateCall&rn=10", "utf-8")
            Return Split(html, "<td class=remindtt75>")
        End Function

        Public Function GetYoudaoKw(ByVal src As String) As String
            Return Split(src, "<")(0)
        End Function

        ''' <summary>
        ''' Sogou suggestions, a JSONP reply in gb2312: window.sogou.sug(["..",["a","b"]],-1);
        ''' </summary>
        Public Function GetSogouSrc(ByVal kw As String) As String()
            Dim html As String = KeyRank.BaseFun.GetHttpPage("http://w.sugg.sogou.com/sugg/ajaj_json.jsp?key=" & Enc(kw, "gb2312") & "&type=web", "gb2312")
            Return Split(Replace(html, ",[""", ","""), ",""")
        End Function

        Public Function GetSogouKw(ByVal src As String) As String
            Return Split(src, """")(0)
        End Function

        ''' <summary>
        ''' Google suggestions, toolbar XML in utf-8 with one &lt;suggestion data=".."/&gt; each.
        ''' </summary>
        Public Function GetGoogleSrc(ByVal kw As String) As String()
            Dim html As String = KeyRank.BaseFun.GetHttpPage("http://www.google.com/complete/search?output=toolbar&hl=zh-CN&ie=utf-8&oe=utf-8&q=" & Enc(kw, "utf-8"), "utf-8")
            Return Split(html, "<suggestion data=""")
        End Function

        Public Function GetGoogleKw(ByVal src As String) As String
            Return Split(src, """")(0)
        End Function

        ''' <summary>
        ''' The related searches of an Alibaba offer search page in gb2312, one &lt;dd class="rel"&gt; each.
        ''' </summary>
        Public Function GetAlibabaSrc(ByVal kw As String) As String()
            Dim html As String = KeyRank.BaseFun.GetHttpPage("http://search.china.alibaba.com/selloffer/offer_search.htm?keywords=" & Enc(kw, "gb2312"), "gb2312")
            Return Split(html, "<dd class=""rel"">")
        End Function

        Public Function GetAlibabaKw(ByVal src As String) As String
            Return Split(src, "<")(0)
        End Function

        ''' <summary>
        ''' The Alibaba search box suggestions in gb2312: var _suggest_result_={result:[["a"],["b"]]};
        ''' </summary>
        Public Function GetAliSugSrc(ByVal kw As String) As String()
            Dim html As String = KeyRank.BaseFun.GetHttpPage("http://suggest.china.alibaba.com/bin/suggest?type=offer&q=" & Enc(kw, "gb2312"), "gb2312")
            Return Split(html, "[""")
        End Function

        Public Function GetAliSugKw(ByVal src As String) As String
            Return Split(src, """")(0)
        End Function

        ''' <summary>
        ''' The Google keyword tool's CSV export in utf-8: a header line, then one keyword a line.
        ''' </summary>
        Public Function GetGoogleToolSrc(ByVal kw As String) As String()
            Dim html As String = KeyRank.BaseFun.GetHttpPage("http://adwords.google.com/select/KeywordToolExternal?hl=zh_CN&format=csv&keywords=" & Enc(kw, "utf-8"), "utf-8")
            Return Split(html, vbLf)
        End Function

        Public Function GetGoogleToolKw(ByVal src As String) As String
            Return Split(src, ",")(0)
        End Function

        ''' <summary>
        ''' The &lt;table blocks of Baidu result page number page (from "0"), read between the
        ''' 来百度推广 link and the 下一页 pager as KwsRnak does.
        ''' </summary>
        Public Function GetBaiduUrlSrc(ByVal kw As String, ByVal page As String) As String()
            Dim html As String = KeyRank.BaseFun.GetHttpPage("http://www.baidu.com/s?lm=0&ie=gb2312&ct=0&wd=" & Enc(kw, "gb2312") & "&pn=" & Val(page) * 10, "gb2312")
            Return Split(KeyRank.BaseFun.GetMemo(html, ">来百度推广", ">下一页<"), "<table ")
        End Function

        ''' <summary>
        ''' The first link of a result block, as written in it (e.g. http://www.example.com).
        ''' </summary>
        Public Function GetBaiduUrls(ByVal src As String) As String
            Return KeyRank.BaseFun.GetMemo(src, "href=""", """")
        End Function

        ''' <summary>
        ''' 0 for a plain result, 1 for a promoted one labelled 推广, 2 for one linked through baidu.php.
        ''' </summary>
        Public Function checktg(ByVal src As String) As Integer
            If InStr(src, "baidu.com/baidu.php") Then Return 2
            If InStr(src, ">推广</a>") Then Return 1
            Return 0
        End Function

        ''' <summary>
        ''' The snapshot date at the end of the green address line of a result, or "" when it has none.
        ''' </summary>
        Public Function GetBaiduUrlsDate(ByVal src As String) As String
            Dim s As String() = Split(Trim(KeyRank.BaseFun.GetMemo(src, "color=""#008000"">", "<")), " ")
            If IsDate(s(UBound(s))) Then Return s(UBound(s))
            Return ""
        End Function

        ''' <summary>
        ''' The promoted count as a share of a ten-result page: n, at most 10.
        ''' </summary>
        Public Function fileterad(ByVal n As Integer) As Integer
            Return Math.Min(n, 10)
        End Function
    End Class
End Namespace
