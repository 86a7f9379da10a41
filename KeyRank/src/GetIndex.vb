Imports System.IO
Imports System.Net
Imports System.Text

Namespace Global.baiduindex

    ''' <summary>
    ''' The Baidu index of a keyword. Each reply hands back a key and the service sets a cookie;
    ''' callers carry RndKey and Cookies into the next GetData call.
    ''' </summary>
    Public Class GetIndex

        ''' <summary>The key from the last reply, "" when there was none.</summary>
        Public Property RndKey As String

        ''' <summary>The cookies sent with the last request and set by its reply.</summary>
        Public Property Cookies As CookieContainer

        ''' <summary>
        ''' Returns "day-month": yesterday's index, then the month's daily average, e.g. "1200-1000".
        ''' With no figure the day part is empty and the month "0", giving "-0".
        ''' </summary>
        Public Function GetData(ByVal kw As String, ByVal key As String, ByVal cookies As CookieContainer) As String
            If cookies Is Nothing Then cookies = New CookieContainer
            Me.Cookies = cookies
            Dim html As String = ""
            Try
                Dim request As HttpWebRequest = CType(WebRequest.Create("http://index.baidu.com/main/word.php?word=" & HttpUtility.UrlEncode(kw, Encoding.GetEncoding("gb2312")) & "&key=" & key), HttpWebRequest)
                request.Timeout = 10000
                request.CookieContainer = cookies
                Using response As WebResponse = request.GetResponse()
                    Using reader As New StreamReader(response.GetResponseStream(), Encoding.GetEncoding("gb2312"))
                        html = reader.ReadToEnd()
                    End Using
                End Using
            Catch ex As Exception
            End Try
            RndKey = KeyRank.BaseFun.GetMemo(html, """key"":""", """")
            Dim month As String = KeyRank.BaseFun.GetMemo(html, """month"":""", """")
            If month = "" Then month = "0"
            Return KeyRank.BaseFun.GetMemo(html, """day"":""", """") & "-" & month
        End Function
    End Class
End Namespace
