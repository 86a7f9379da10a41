Imports System.Text

Namespace Global.seoindex

    ''' <summary>
    ''' Figures that Baidu shows for a keyword.
    ''' </summary>
    Public Class CSeo

        ''' <summary>
        ''' The result count as Baidu prints it in "找到相关结果约1,230个", separators included, or ""
        ''' when the page has no count.
        ''' </summary>
        Public Function GetBaiduS(ByVal kw As String) As String
            Dim html As String = KeyRank.BaseFun.GetHttpPage("http://www.baidu.com/s?ie=gb2312&wd=" & HttpUtility.UrlEncode(kw, Encoding.GetEncoding("gb2312")), "gb2312")
            Return KeyRank.BaseFun.GetMemo(html, "找到相关结果约", "个")
        End Function
    End Class
End Namespace
