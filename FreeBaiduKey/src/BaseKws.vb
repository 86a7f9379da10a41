' Fills keyword rows in two WinForms list views with a count column, two index columns and a
' computed value, reusing today's row from the keywords table where it is complete and fetching
' the missing parts otherwise. The three AddIndex variants run the same steps but read different
' MainForm checkboxes, target a different row and report a different parent keyword; checkgo and
' checkinkws apply include and exclude lists, and checkdb stores the last list row back into the
' table. myConn is opened on demand, and keystr and cook carry state from one GetData call to the
' next. Callers must add the item with the keyword text to both lists first, because the AddIndex
' methods only append subitems. Those subitems always come in the order count, index (indexw),
' pageindex, computed value, and checkdb reads them back by that position.
Imports System.Data.OleDb
Imports System.IO
Imports System.Text

Partial Module BaseKws
    Public aa(3), bb(3), cc(33), oldkw(3) As String
    Public lastbaidus, lastgoogles As String
    ''' <summary>
    ''' Passed into each getindex.GetData call and then replaced by getindex.RndKey, so every fetch
    ''' starts from the key the previous one left behind.
    ''' </summary>
    Public keystr As String
    ''' <summary>
    ''' Cookie container handed to getindex.GetData. Only AddIndex stores getindex.Cookies back into
    ''' it; AddIndex1 and AddIndex2 pass it in and leave it as it was.
    ''' </summary>
    Public cook As System.Net.CookieContainer
    Public isdoing As Boolean
    Public listviewsort(4) As Boolean
    ''' <summary>
    ''' Appends four subitems to item pos of both lstview and lstview1: the count (CheckBox4),
    ''' indexw and pageindex (CheckBox3), and the GetSeoZs value. When pos is left at -1, the last
    ''' item of lstview is used, and that same index is also used in lstview1, so both lists must
    ''' already hold an item there.
    ''' </summary>
    Public Sub AddIndex(ByVal kw As String, ByVal lstview As ListView, ByVal lstview1 As ListView, Optional ByVal pos As Integer = -1)
        ' Any failing statement is skipped and the next one runs. A timed-out request or a missing
        ' row therefore does not stop the method, and the columns are still added from whatever
        ' the variables hold at that point.
        On Error Resume Next
        Dim indexn, indexw, baidunum, pageindex As String
        Dim reader As OleDbDataReader
        Dim sts1, sts2, sts3, sts4, sts5 As Boolean
        Dim cmd As OleDbCommand
        Dim seocomm As New seoindex.CSeo
        Dim getindex As New baiduindex.GetIndex
        If myConn.State = ConnectionState.Closed Then myConn.Open()
        Dim zs As Decimal
        Dim sql As String
        ' Only a row for this keyword added today counts. The date is today's date formatted in
        ' the current culture, with its slashes turned into dashes and wrapped in # date
        ' delimiters. The keyword itself is bound through the ? parameter.
        sql = "select * from keywords where keys = ? and adddate = #" & Replace(DateTime.Today, "/", "-") & "#"
        Dim myReader As StreamReader
        Dim baiduxt As Decimal
        cmd = New OleDbCommand(sql, myConn)
        cmd.Parameters.AddWithValue("@keys", Trim(kw))
        reader = cmd.ExecuteReader
        If reader.HasRows Then
            sts1 = True
        Else
            sts1 = False
        End If
        ' reader(3), (4) and (5) supply indexw, pageindex and the count. Each sts flag records
        ' whether that stored value can be reused, so it need not be fetched again.
        If sts1 Then
            reader.Read()
            pageindex = reader(4)
            If pageindex <> "-" Then
                sts2 = True
            End If
            indexw = reader(3)
            ' In this method a stored index counts as present when it is non-empty. AddIndex1 and
            ' AddIndex2 instead treat it as present when it is not "-".
            If indexw <> "" Then
                sts3 = True
            End If
            baidunum = reader(5)
            If baidunum <> "-" Then
                sts4 = True
            End If
            ' sts5 is True only when today's row has all three values. It stays False when no row
            ' exists, which lets checkdb run further down.
            If sts2 And sts3 And sts4 Then
                sts5 = True
            Else
                sts5 = False
            End If
        Else
            ' With no stored row, every value starts as "-", the same placeholder written into a
            ' column that is switched off.
            baidunum = "-"
            indexw = "-"
            pageindex = "-"
            sts2 = False
            sts3 = False
            sts4 = False
        End If
        ' When no row is given, the method writes to the last item of lstview.
        If pos < 0 Then pos = lstview.Items.Count - 1
        If MainForm.CheckBox4.Checked Then
            ' In this single-line If, the colon keeps DelayBaidu under the same condition, so the
            ' delay follows only a real GetBaiduS call and never a reused value.
            If Not sts4 Then baidunum = seocomm.GetBaiduS(kw) : DelayBaidu()
            lstview.Items(pos).SubItems.Add(baidunum)
            lstview1.Items(pos).SubItems.Add(baidunum)
        Else
            lstview.Items(pos).SubItems.Add("-")
            lstview1.Items(pos).SubItems.Add("-")
        End If
        ' Lets the form repaint and handle input between slow network steps. UI events, including
        ' ones that start another call, can therefore run in the middle of this method.
        Application.DoEvents()
        If MainForm.CheckBox3.Checked Then
            If Not sts2 Then
                ' Fetched only when today's row has no reusable pageindex. GetData's result is
                ' split on "-" below, with pageindex before the dash and indexw after it.
                indexn = getindex.GetData(kw, keystr, cook)
                ' Splitting "-0" would give an empty pageindex and "0". Rewriting it to "0-0"
                ' makes both parts "0".
                If indexn = "-0" Then
                    indexn = "0-0"
                End If
                ' Stores the key and cookies left by this fetch so the next GetData call continues
                ' with them.
                keystr = getindex.RndKey
                cook = getindex.Cookies

                ' For example, "1200-3400" gives pageindex "1200" and indexw "3400".
                pageindex = indexn.Split("-")(0)
                indexw = indexn.Split("-")(1)

                ' Reports the freshly fetched pair to a remote page. kw and the parent keyword,
                ' taken from TextBox1 in lowercase, are URL-encoded as gb2312, and indexn is sent
                ' unchanged as nums.
                Dim myUrl As String = "http://kwstats.example/setkwsnum.asp?kw=" & System.Web.HttpUtility.UrlEncode(kw, System.Text.Encoding.GetEncoding("gb2312")) & "&parents=" & System.Web.HttpUtility.UrlEncode(MainForm.TextBox1.Text.Trim.ToLower, System.Text.Encoding.GetEncoding("gb2312")) & "&nums=" & indexn
                Dim myHttpWebRequest As System.Net.HttpWebRequest = System.Net.HttpWebRequest.Create(myUrl)
                ' The request waits at most 3 seconds. A timeout raises an error, which On Error
                ' Resume Next skips.
                myHttpWebRequest.Timeout = 3000
                Dim myHttpWebResponse As System.Net.HttpWebResponse = myHttpWebRequest.GetResponse
                Dim myStream As Stream = myHttpWebResponse.GetResponseStream
                myReader = New StreamReader(myStream, System.Text.Encoding.GetEncoding("gb2312"))
                Dim mycontent As String = myReader.ReadToEnd()
                myReader.Close()
            End If
            ' indexw is added before pageindex. checkdb later reads them from SubItems(2) as
            ' monthrank and SubItems(3) as dayrank.
            lstview.Items(pos).SubItems.Add(indexw)
            lstview.Items(pos).SubItems.Add(pageindex)
            lstview1.Items(pos).SubItems.Add(indexw)
            lstview1.Items(pos).SubItems.Add(pageindex)
        Else
            lstview.Items(pos).SubItems.Add("-")
            lstview.Items(pos).SubItems.Add("-")
            lstview1.Items(pos).SubItems.Add("-")
            lstview1.Items(pos).SubItems.Add("-")
        End If
        ' The ratio is computed only when both values exist and neither is "0", so CLng(baidunum)
        ' can never be a zero divisor. Otherwise "0" is appended.
        If indexw <> "0" And indexw <> "-" And baidunum <> "0" And baidunum <> "-" Then
            If MainForm.CheckBox3.Checked And MainForm.CheckBox4.Checked Then
                ' For example, indexw 50 and a count of 1000000 give 50 / 1000000 * 10000 = 0.5,
                ' which is passed to GetSeoZs.
                zs = CLng(indexw) / CLng(baidunum) * 10000
                baiduxt = GetSeoZs(zs)
                lstview.Items(pos).SubItems.Add(baiduxt)
                lstview1.Items(pos).SubItems.Add(baiduxt)
            Else
                lstview.Items(pos).SubItems.Add("0")
                lstview1.Items(pos).SubItems.Add("0")
            End If
        Else
            lstview.Items(pos).SubItems.Add("0")
            lstview1.Items(pos).SubItems.Add("0")
        End If
        Application.DoEvents()
        ' The row is saved only when today's stored data was incomplete or missing and CheckBox5
        ' is on. checkdb always saves the last item of lstview, with parent mode 0.
        If Not sts5 Then
            If MainForm.CheckBox5.Checked Then
                checkdb(lstview, 0)
            End If
        End If
        '-------自动导出---------
        If setting_autosave = "1" Then
            ' Exports after every setting_autosavenum items; with 50, exports happen at 50, 100,
            ' 150 and so on. Type "0" writes txt and any other value writes htm, under
            ' setting_autosavepath with TextBox1's text as the name.
            If lstview.Items.Count Mod setting_autosavenum = 0 Then
                If setting_autosavetype = "0" Then
                    AutoExport(lstview, "txt", setting_autosavepath & "\" & MainForm.TextBox1.Text.Trim, 5)
                Else
                    AutoExport(lstview, "htm", setting_autosavepath & "\" & MainForm.TextBox1.Text.Trim, 5)
                End If
            End If
        End If
        '-------自动导出--------
        If setting_autoscroll = "1" Then
            ' Scrolls lstview so that the row just filled sits at the top.
            lstview.TopItem() = lstview.Items(pos)
        End If
        ' The reader must be closed before myConn can run another command, such as the next call's
        ' query.
        reader.Close()
        cmd.Dispose()
    End Sub
    ''' <summary>
    ''' Same steps as AddIndex, but driven by CheckBox8 (count), CheckBox9 (index) and CheckBox7
    ''' (save). It always fills the last item of each list separately, reports GetKws() as the
    ''' parent keyword and saves with parent mode 1. There is no autosave here.
    ''' </summary>
    Public Sub AddIndex1(ByVal kw As String, ByVal lstview As ListView, ByVal lstview1 As ListView)
        On Error Resume Next
        Dim indexn, indexw, baidunum, pageindex As String
        Dim reader As OleDbDataReader
        Dim sts1, sts2, sts3, sts4, sts5 As Boolean
        Dim cmd As OleDbCommand
        Dim seocomm As New seoindex.CSeo
        Dim getindex As New baiduindex.GetIndex
        If myConn.State = ConnectionState.Closed Then myConn.Open()
        Dim zs As Decimal
        Dim sql As String
        sql = "select * from keywords where keys = ? and adddate = #" & Replace(DateTime.Today, "/", "-") & "#"
        Dim myReader As StreamReader
        Dim baiduxt As Decimal
        cmd = New OleDbCommand(sql, myConn)
        cmd.Parameters.AddWithValue("@keys", Trim(kw))
        reader = cmd.ExecuteReader
        If reader.HasRows Then
            sts1 = True
        Else
            sts1 = False
        End If
        If sts1 Then
            reader.Read()
            pageindex = reader(4)
            If pageindex <> "-" Then
                sts2 = True
            End If
            indexw = reader(3)
            If indexw <> "-" Then
                sts3 = True
            End If
            baidunum = reader(5)
            If baidunum <> "-" Then
                sts4 = True
            End If
            If sts2 And sts3 And sts4 Then
                sts5 = True
            Else
                sts5 = False
            End If
        Else
            baidunum = "-"
            indexw = "-"
            pageindex = "-"
            sts2 = False
            sts3 = False
            sts4 = False
        End If
        '上面是取数据库数据
        If MainForm.CheckBox8.Checked Then
            ' DelayBaidu runs only together with an actual GetBaiduS call.
            If Not sts4 Then baidunum = seocomm.GetBaiduS(kw) : DelayBaidu()
            ' lstview and lstview1 each use their own last index here, so the two lists may differ
            ' in length.
            lstview.Items(lstview.Items.Count - 1).SubItems.Add(baidunum)
            lstview1.Items(lstview1.Items.Count - 1).SubItems.Add(baidunum)
        Else
            lstview.Items(lstview.Items.Count - 1).SubItems.Add("-")
            lstview1.Items(lstview1.Items.Count - 1).SubItems.Add("-")
        End If
        If MainForm.CheckBox9.Checked Then
            If Not sts2 Then
                indexn = getindex.GetData(kw, keystr, cook)
                If indexn = "-0" Then
                    indexn = "0-0"
                End If
                ' Only the key is carried forward here; cook is not refreshed after this fetch.
                keystr = getindex.RndKey
                pageindex = indexn.Split("-")(0)
                indexw = indexn.Split("-")(1)

                ' Here the parent sent is GetKws() rather than TextBox1's text.
                Dim myUrl As String = "http://kwstats.example/setkwsnum.asp?kw=" & System.Web.HttpUtility.UrlEncode(kw, System.Text.Encoding.GetEncoding("gb2312")) & "&parents=" & System.Web.HttpUtility.UrlEncode(GetKws, System.Text.Encoding.GetEncoding("gb2312")) & "&nums=" & indexn
                Dim myHttpWebRequest As System.Net.HttpWebRequest = System.Net.HttpWebRequest.Create(myUrl)
                myHttpWebRequest.Timeout = 3000
                Dim myHttpWebResponse As System.Net.HttpWebResponse = myHttpWebRequest.GetResponse
                Dim myStream As Stream = myHttpWebResponse.GetResponseStream
                myReader = New StreamReader(myStream, System.Text.Encoding.GetEncoding("gb2312"))
                Dim mycontent As String = myReader.ReadToEnd()
                myReader.Close()

            End If
            lstview.Items(lstview.Items.Count - 1).SubItems.Add(indexw)
            lstview.Items(lstview.Items.Count - 1).SubItems.Add(pageindex)
            lstview1.Items(lstview1.Items.Count - 1).SubItems.Add(indexw)
            lstview1.Items(lstview1.Items.Count - 1).SubItems.Add(pageindex)
        Else
            lstview.Items(lstview.Items.Count - 1).SubItems.Add("-")
            lstview.Items(lstview.Items.Count - 1).SubItems.Add("-")
            lstview1.Items(lstview1.Items.Count - 1).SubItems.Add("-")
            lstview1.Items(lstview1.Items.Count - 1).SubItems.Add("-")
        End If
        If indexw <> "0" And indexw <> "-" And baidunum <> "0" And baidunum <> "-" Then
            If MainForm.CheckBox8.Checked And MainForm.CheckBox9.Checked Then
                zs = CLng(indexw) / CLng(baidunum) * 10000
                baiduxt = GetSeoZs(zs)
                lstview.Items(lstview.Items.Count - 1).SubItems.Add(baiduxt)
                lstview1.Items(lstview1.Items.Count - 1).SubItems.Add(baiduxt)
            Else
                lstview.Items(lstview.Items.Count - 1).SubItems.Add("0")
                lstview1.Items(lstview1.Items.Count - 1).SubItems.Add("0")
            End If
        Else
            lstview.Items(lstview.Items.Count - 1).SubItems.Add("0")
            lstview1.Items(lstview1.Items.Count - 1).SubItems.Add("0")
        End If
        Application.DoEvents()
        ' Saves with mode 1, so checkdb stores GetKws() as parentkeys.
        If Not sts5 Then
            If MainForm.CheckBox7.Checked Then
                checkdb(lstview, 1)
            End If
        End If
        If setting_autoscroll = "1" Then
            ' Scrolls to the last item, which is also the row this method filled.
            lstview.TopItem() = lstview.Items(lstview.Items.Count - 1)
        End If
        reader.Close()
        cmd.Dispose()
    End Sub
    ''' <summary>
    ''' Same steps driven by CheckBox13 (count), CheckBox14 (index) and CheckBox7 (save). A
    ''' non-negative n picks the row in both lists; otherwise pos is used, and pos defaults to the
    ''' last item of lstview. The parent keyword sent is kw itself, and saving uses mode 2.
    ''' </summary>
    Public Sub AddIndex2(ByVal kw As String, ByVal lstview As ListView, ByVal lstview1 As ListView, Optional ByVal n As Integer = -1, Optional ByVal pos As Integer = -1)
        On Error Resume Next
        Dim indexn, indexw, baidunum, pageindex As String
        Dim reader As OleDbDataReader
        Dim sts1, sts2, sts3, sts4, sts5 As Boolean
        Dim cmd As OleDbCommand
        Dim seocomm As New seoindex.CSeo
        Dim getindex As New baiduindex.GetIndex
        If myConn.State = ConnectionState.Closed Then myConn.Open()
        Dim zs As Decimal
        Dim sql As String
        sql = "select * from keywords where keys = ? and adddate = #" & Replace(DateTime.Today, "/", "-") & "#"
        Dim myReader As StreamReader
        Dim baiduxt As Decimal
        cmd = New OleDbCommand(sql, myConn)
        cmd.Parameters.AddWithValue("@keys", Trim(kw))
        reader = cmd.ExecuteReader
        If reader.HasRows Then
            sts1 = True
        Else
            sts1 = False
        End If
        ' pos is resolved before any branch uses it, and only matters when n is negative.
        If pos < 0 Then pos = (lstview.Items.Count - 1)
        If sts1 Then
            reader.Read()
            pageindex = reader(4)
            If pageindex <> "-" Then
                sts2 = True
            End If
            indexw = reader(3)
            If indexw <> "-" Then
                sts3 = True
            End If
            baidunum = reader(5)
            If baidunum <> "-" Then
                sts4 = True
            End If
            If sts2 And sts3 And sts4 Then
                sts5 = True
            Else
                sts5 = False
            End If
        Else
            baidunum = "-"
            indexw = "-"
            pageindex = "-"
            sts2 = False
            sts3 = False
            sts4 = False
        End If
        '上面是取数据库数据
        If MainForm.CheckBox13.Checked Then
            If Not sts4 Then baidunum = seocomm.GetBaiduS(kw) : DelayBaidu()
            ' n takes priority over pos wherever both are given.
            If n >= 0 Then
                lstview.Items(n).SubItems.Add(baidunum)
                lstview1.Items(n).SubItems.Add(baidunum)
            Else
                lstview.Items(pos).SubItems.Add(baidunum)
                lstview1.Items(pos).SubItems.Add(baidunum)
            End If
        Else
            If n >= 0 Then
                lstview.Items(n).SubItems.Add("-")
                lstview1.Items(n).SubItems.Add("-")
            Else
                lstview.Items(pos).SubItems.Add("-")
                lstview1.Items(pos).SubItems.Add("-")
            End If
        End If
        If MainForm.CheckBox14.Checked Then
            If Not sts2 Then
                indexn = getindex.GetData(kw, keystr, cook)
                If indexn = "-0" Then
                    indexn = "0-0"
                End If
                keystr = getindex.RndKey
                pageindex = indexn.Split("-")(0)
                indexw = indexn.Split("-")(1)

                ' kw is sent as both the keyword and its parent.
                Dim myUrl As String = "http://kwstats.example/setkwsnum.asp?kw=" & System.Web.HttpUtility.UrlEncode(kw, System.Text.Encoding.GetEncoding("gb2312")) & "&parents=" & System.Web.HttpUtility.UrlEncode(kw, System.Text.Encoding.GetEncoding("gb2312")) & "&nums=" & indexn
                Dim myHttpWebRequest As System.Net.HttpWebRequest = System.Net.HttpWebRequest.Create(myUrl)
                myHttpWebRequest.Timeout = 3000
                Dim myHttpWebResponse As System.Net.HttpWebResponse = myHttpWebRequest.GetResponse
                Dim myStream As Stream = myHttpWebResponse.GetResponseStream
                myReader = New StreamReader(myStream, System.Text.Encoding.GetEncoding("gb2312"))
                Dim mycontent As String = myReader.ReadToEnd()
                myReader.Close()
            End If
            If n >= 0 Then
                lstview.Items(n).SubItems.Add(indexw)
                lstview.Items(n).SubItems.Add(pageindex)
                lstview1.Items(n).SubItems.Add(indexw)
                lstview1.Items(n).SubItems.Add(pageindex)
            Else
                lstview.Items(pos).SubItems.Add(indexw)
                lstview.Items(pos).SubItems.Add(pageindex)
                lstview1.Items(pos).SubItems.Add(indexw)
                lstview1.Items(pos).SubItems.Add(pageindex)
            End If
        Else
            If n >= 0 Then
                lstview.Items(n).SubItems.Add("-")
                lstview.Items(n).SubItems.Add("-")
                lstview1.Items(n).SubItems.Add("-")
                lstview1.Items(n).SubItems.Add("-")
            Else
                lstview.Items(pos).SubItems.Add("-")
                lstview.Items(pos).SubItems.Add("-")
                lstview1.Items(pos).SubItems.Add("-")
                lstview1.Items(pos).SubItems.Add("-")
            End If
        End If
        ' Uses the same zero and "-" guard as AddIndex, so CLng(baidunum) is never zero.
        If indexw <> "0" And indexw <> "-" And baidunum <> "0" And baidunum <> "-" Then
            If MainForm.CheckBox13.Checked And MainForm.CheckBox14.Checked Then
                zs = CLng(indexw) / CLng(baidunum) * 10000
                baiduxt = GetSeoZs(zs)
                If n >= 0 Then
                    lstview.Items(n).SubItems.Add(baiduxt)
                    lstview1.Items(n).SubItems.Add(baiduxt)
                Else
                    lstview.Items(pos).SubItems.Add(baiduxt)
                    lstview1.Items(pos).SubItems.Add(baiduxt)
                End If
            Else
                If n >= 0 Then
                    lstview.Items(n).SubItems.Add("0")
                    lstview1.Items(n).SubItems.Add("0")
                Else
                    lstview.Items(pos).SubItems.Add("0")
                    lstview1.Items(pos).SubItems.Add("0")
                End If
            End If
        Else
            If n >= 0 Then
                lstview.Items(n).SubItems.Add("0")
                lstview1.Items(n).SubItems.Add("0")
            Else
                lstview.Items(pos).SubItems.Add("0")
                lstview1.Items(pos).SubItems.Add("0")
            End If
        End If
        Application.DoEvents()
        If Not sts5 Then
            If MainForm.CheckBox7.Checked Then
                ' checkdb always saves the last item of lstview, even when n or pos filled an
                ' earlier row.
                checkdb(lstview, 2)
            End If
        End If
        If setting_autoscroll = "1" Then
            ' Scrolls to the last item, whichever row n or pos selected.
            lstview.TopItem() = lstview.Items(lstview.Items.Count - 1)
        End If
        reader.Close()
        cmd.Dispose()
    End Sub
    ''' <summary>
    ''' Decides whether kw passes the include and exclude filters for tab n (0, 1 or 2). sts1 is the
    ''' include test and sts2 the exclude test, and the result is True only when both hold. For any
    ''' other n, only the empty-keyword test applies.
    ''' </summary>
    Public Function checkgo(ByVal kw As String, ByVal n As Integer) As Boolean
        On Error Resume Next
        Dim sts1, sts2 As Boolean
        sts1 = True
        sts2 = True
        ' An empty kw starts out rejected. An enabled include filter below reassigns sts1, though,
        ' so its result replaces this one.
        If kw = "" Then
            sts1 = False
        End If
        Select Case n
            Case 0
                If MainForm.CheckBox1.Checked Then
                    If MainForm.TextBox13.Text <> "" Then
                        ' Include test: kw must contain an entry of the #-separated list. When the
                        ' include box is empty, everything passes.
                        If checkinkws(MainForm.TextBox13.Text.Trim.ToLower, kw) Then
                            sts1 = True
                        Else
                            sts1 = False
                        End If
                    Else
                        sts1 = True
                    End If
                End If
                If MainForm.CheckBox2.Checked Then
                    If MainForm.TextBox2.Text <> "" Then
                        If checkinkws(MainForm.TextBox2.Text.Trim.ToLower, kw) Then
                            ' Exclude test: a match in the exclude list rejects kw. An empty list
                            ' rejects nothing.
                            sts2 = False
                        Else
                            sts2 = True
                        End If
                    Else
                        sts2 = True
                    End If
                End If
            Case 1
                If MainForm.CheckBox11.Checked Then
                    ' InStr returns the position of GetKws() inside kw, and any nonzero position
                    ' counts as True, so kw must contain the current parent keyword.
                    If InStr(kw, GetKws()) Then
                        sts1 = True
                    Else
                        sts1 = False
                    End If
                End If

                If MainForm.CheckBox10.Checked Then
                    If MainForm.TextBox10.Text <> "" Then
                        If checkinkws(MainForm.TextBox10.Text.Trim.ToLower, kw) Then
                            sts2 = False
                        Else
                            sts2 = True
                        End If
                    Else
                        sts2 = True
                    End If
                End If

            Case 2
                If MainForm.CheckBox16.Checked Then
                    If MainForm.TextBox12.Text <> "" Then
                        If checkinkws(MainForm.TextBox12.Text.Trim.ToLower, kw) Then
                            sts1 = True
                        Else
                            sts1 = False
                        End If
                    Else
                        sts1 = True
                    End If
                End If
                If MainForm.CheckBox15.Checked Then
                    If MainForm.TextBox11.Text <> "" Then
                        If checkinkws(MainForm.TextBox11.Text.Trim.ToLower, kw) Then
                            sts2 = False
                        Else
                            sts2 = True
                        End If
                    Else
                        sts2 = True
                    End If
                End If
        End Select

        ' For example, with both filters on, include "shoe" and exclude "cheap", "red shoe" passes
        ' and "cheap shoe" fails.
        If sts1 And sts2 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' True when kw contains any "#"-separated entry of words, e.g. "shoe#boot" matches "red
    ''' boots". An empty entry, as in "shoe#" or "a##b", is skipped.
    ''' </summary>
    Public Function checkinkws(ByVal words As String, ByVal kw As String) As Boolean
        Dim arr1 = Split(words, "#")
        For i = 0 To UBound(arr1)
            If arr1(i) <> "" And InStr(kw, arr1(i)) > 0 Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Saves the last item of lstview into the keywords table, keyed by its text. It inserts a new
    ''' row, or updates an existing row whose adddate is not today. A row already stamped today is
    ''' left unchanged. n selects the parentkeys value: 0 uses TextBox1 in lowercase, 1 uses
    ''' GetKws(), and 2 uses the keyword itself.
    ''' </summary>
    Public Sub checkdb(ByVal lstview As ListView, ByVal n As Integer)
        On Error Resume Next
        Dim rowindex As Integer
        Dim usekw, keys, dayranknum, monthranknum, baidunum, sql As String
        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader
        ' Does nothing for an empty list. Otherwise only the item at Count - 1 is read.
        rowindex = lstview.Items.Count
        If rowindex = 0 Then
            Exit Sub
        Else
            ' The subitem positions follow the order the AddIndex methods append: 1 is the count,
            ' 2 is indexw (stored as monthrank) and 3 is pageindex (stored as dayrank).
            keys = lstview.Items(rowindex - 1).Text
            monthranknum = lstview.Items(rowindex - 1).SubItems(2).Text
            dayranknum = lstview.Items(rowindex - 1).SubItems(3).Text
            baidunum = lstview.Items(rowindex - 1).SubItems(1).Text
            ' Only a numeric count is stored, trimmed; anything else, such as "-", is stored as
            ' "-".
            If IsNumeric(baidunum) Then
                baidunum = Trim(baidunum)
            Else
                baidunum = "-"
            End If
            usekw = ""
            Select Case n
                Case 0
                    usekw = MainForm.TextBox1.Text.Trim.ToLower
                Case 1
                    usekw = GetKws()
                Case 2
                    usekw = keys
            End Select
            If myConn.State = ConnectionState.Closed Then myConn.Open()
            ' Unlike the AddIndex queries, this lookup matches the keyword on any date, so each
            ' keyword keeps a single row.
            sql = "select id,keys,dayrank,monthrank,baidunum,adddate from keywords where keys = ?"
            cmd = New OleDbCommand(sql, myConn)
            cmd.Parameters.AddWithValue("@keys", Trim(keys))
            reader = cmd.ExecuteReader
            If Not reader.HasRows Then
                ' OleDb binds ? placeholders by position, so the values must be added in column
                ' order: keys, parentkeys, dayrank, monthrank, baidunum. The reader is closed
                ' first so the same command and connection can be reused.
                sql = "insert into keywords (keys,parentkeys,dayrank,monthrank,baidunum,adddate) values (?,?,?,?,?,'" & Replace(DateTime.Today, "/", "-") & "')"
                reader.Close()
                cmd.CommandText = sql
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@keys", Trim(keys))
                cmd.Parameters.AddWithValue("@parentkeys", usekw)
                cmd.Parameters.AddWithValue("@dayrank", dayranknum)
                cmd.Parameters.AddWithValue("@monthrank", monthranknum)
                cmd.Parameters.AddWithValue("@baidunum", baidunum)
                cmd.ExecuteNonQuery()
            Else
                reader.Read()
                ' A row already stamped today is left as it is. An older row is overwritten with
                ' the current values and today's date.
                If DateDiff("d", reader("adddate"), DateTime.Today) = 0 Then
                Else
                    sql = "update keywords set parentkeys = ?,dayrank = ?,monthrank = ?,baidunum = ?,adddate = '" & Replace(DateTime.Today, "/", "-") & "' where keys = ?"
                    reader.Close()
                    cmd.CommandText = sql
                    cmd.Parameters.Clear()
                    ' The parameter names differ from the column names, but binding is by position
                    ' only. The order parentkeys, dayrank, monthrank, baidunum, keys must match
                    ' the ? placeholders in the update.
                    cmd.Parameters.AddWithValue("@parentkeys", usekw)
                    cmd.Parameters.AddWithValue("@daynum", dayranknum)
                    cmd.Parameters.AddWithValue("@monthnum", monthranknum)
                    cmd.Parameters.AddWithValue("@baidunum", baidunum)
                    cmd.Parameters.AddWithValue("@keys", Trim(keys))
                    cmd.ExecuteNonQuery()
                End If
            End If
            reader.Close()
            cmd.Dispose()
        End If

    End Sub
End Module
