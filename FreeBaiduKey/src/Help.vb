''' <summary>
''' Shows a help dialog whose title label and read-only explanation text are picked by the public
''' helpid field, which the caller sets before showing the form: 0 explains an index computed as
''' monthly average searches × 1000 / indexed page count, 1 a keyword competition index, and 2
''' keyword search volume. Any other value leaves the label as designed and the text empty; the
''' caret is placed at the start with nothing selected.
''' </summary>
Public Class Help

    Public helpid As Integer = 0

    Private Sub Help_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim msgstr As String = ""
        Select Case helpid
            Case 0
                Label1.Text = "百度优化指数"

                msgstr = """百度优化指数"" = ""关键词月均搜索量"" X 1000 / ""关键词百度收录量"" " & vbCrLf
                msgstr = msgstr & """百度优化指数""从一定意义上反应了一组相关关键词直接的优化难易程度的对比（值越大约容易优化）。如需要"
                msgstr = msgstr & "对关键词的优化难易度进行更精确分析，请使用软件的""关键词竞争度分析功能"""

            Case 1
                Label1.Text = "关键词竞争指数"
                msgstr = """关键词竞争指数""是根据每个关键词的在百度的一些相关属性（搜索量，收录量，TOP10结果独立网站比例、" & _
                         "TOP10结果快照三天内网站比例等指数。）综合得到的一个数值，基本上反映了该关键词的竞争强度（越大竞争越" & _
                         "激烈），详细的竞争度分析请使用关键词竞争度分析功能。"
            Case 2
                Label1.Text = "关键词搜索量"
                msgstr = """关键词搜索量""取自关键词的百度指数(index.baidu.com)，""昨日搜索量""表示关键词最新的百度指数，""月均搜索量""表示"
                msgstr = msgstr & "最近一个月该关键词的平均每天的百度指数，由于百度指数对于一般搜索量小于50的关键词不显示具体的指数值，因此软件"
                msgstr = msgstr & "统一用0表示，实际该关键词的搜索量可能为0-50。"
        End Select
        TextBox1.Text = msgstr
        TextBox1.SelectionStart = 0
        TextBox1.SelectionLength = 0
    End Sub
End Class
