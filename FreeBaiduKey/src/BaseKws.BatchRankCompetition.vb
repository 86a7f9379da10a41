' Runs a keyword tool's background work from a shared module: starting or pausing a
' related-keyword mining run, spacing out search requests, updating MainForm's status labels and
' progress bar, exporting a list view to a file, and filling keyword and site lists from the OleDb
' table kws. The routines share module-level state (isdoing, oldkw, listviewsort, lastbaidus,
' lastgoogles, myConn) instead of passing it around. Long loops check isdoing before each item and
' call Application.DoEvents, so a button click can set isdoing to False and stop the next
' iteration. Duibi scores each keyword in ListView19 from fetched counts and features of its
' result page.
Imports System.Web
Imports System.Data.OleDb
Imports System.Net

Partial Module BaseKws


    ''' <summary>
    ''' Uses Button13's caption as the run state: "开始挖掘" starts a run, and any other caption asks
    ''' the run to stop by clearing isdoing and disabling the button until the run notices.
    ''' </summary>
    Sub GetMultiKws()
        ' With On Error Resume Next, a failing step is skipped and the following lines still run.
        On Error Resume Next
        MainForm.statuspg.Minimum = 0
        MainForm.status3.Visible = True
        MainForm.ListView4.ListViewItemSorter = Nothing

        Dim kws As String
        kws = GetKws()
        ' The results are cleared only when the selected keyword differs from the one cached in
        ' oldkw(1), so restarting with the same keyword keeps earlier rows.
        If kws <> oldkw(1) Then
            oldkw(1) = kws
            MainForm.ListView4.Items.Clear()
        End If

        If MainForm.Button13.Text = "开始挖掘" Then
            MainForm.status1.Text = "进行中..."
            MainForm.Button13.Text = "暂停挖掘"
            isdoing = True
            MainForm.status2.Text = "当前挖掘关键词：" & kws
            MainForm.status3.Text = "最新获取关键词：" & kws
            ' Progress starts at 1/1 because only the seed keyword is known; GetStatus1 later
            ' widens the maximum to the list size.
            MainForm.statuspg.Maximum = 1
            MainForm.statuspg.Value = 1
            MainForm.status4.Text = "1/1"
            MainForm.GroupBox6.Enabled = False
            ' If the results had been sorted, the flag is cleared and ResetListview4 runs before
            ' new rows arrive.
            If listviewsort(1) = True Then
                listviewsort(1) = False
                ResetListview4()
            End If
            GetRelatedKws(kws, MainForm.ListView4, MainForm.ListView5, 1)
            GetRelatedMore1(MainForm.ListView4, MainForm.ListView5)

        Else
            isdoing = False
            MainForm.Button13.Text = "正在停止"
            MainForm.Button13.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Makes consecutive calls at least setting_setse seconds apart; lastbaidus holds the previous
    ''' call's time, and the first call only records the time and does not wait.
    ''' </summary>
    Sub DelayBaidu()
        On Error Resume Next
        Dim s As Integer
        Dim p As Integer
        p = setting_setse

        If lastbaidus = "" Then
            lastbaidus = Now
        Else
            ' Example: p = 5 with 2 seconds elapsed gives s = 3, and the loop spins until DateDiff
            ' reports more than 3 second boundaries since startTime; DoEvents keeps the form
            ' responsive meanwhile.
            If DateDiff("s", lastbaidus, Now) < p Then
                s = p - DateDiff("s", lastbaidus, Now)
                Dim normalret As Boolean = False
                Dim startTime As String = Now
                While normalret = False
                    If DateDiff("s", startTime, Now) > s Then
                        normalret = True
                        Exit While
                    End If
                    Application.DoEvents()
                End While
            End If
            ' Recorded after any wait, so the next interval counts from the end of this delay.
            lastbaidus = Now
        End If
    End Sub
    ''' <summary>
    ''' Same throttle as DelayBaidu with a fixed 2-second spacing and its own timestamp, so the two
    ''' never delay each other.
    ''' </summary>
    Sub DelayGoogle()
        On Error Resume Next
        Dim s As Integer
        Dim p As Integer = 2

        If lastgoogles = "" Then
            lastgoogles = Now
        Else
            If DateDiff("s", lastgoogles, Now) < p Then
                s = p - DateDiff("s", lastgoogles, Now)
                Dim normalret As Boolean = False
                Dim startTime As String = Now
                While normalret = False
                    If DateDiff("s", startTime, Now) > s Then
                        normalret = True
                        Exit While
                    End If
                    Application.DoEvents()
                End While
            End If
            lastgoogles = Now
        End If
    End Sub
    ''' <summary>
    ''' With n below 2 the counter resets to "1/count" and the first row turns red; otherwise the
    ''' position left of the slash is kept and only the total changes, e.g. "3/40" becomes "3/55"
    ''' once the list reaches 55 rows.
    ''' </summary>
    Sub GetStatus1(ByVal kws As String, ByVal lstview As ListView, ByVal n As Integer)
        On Error Resume Next
        MainForm.status3.Text = "最新获取关键词：" & kws
        MainForm.statuspg.Maximum = lstview.Items.Count
        If n < 2 Then '如果为挖掘为每次改变关键词时处理方式 n=第几个关键词，==1时表示第一个
            MainForm.statuspg.Value = 1
            MainForm.status4.Text = "1/" & lstview.Items.Count
            ' The row index is parsed back from the status text just written, so "1/..." selects
            ' row 0.
            lstview.Items(CInt(MainForm.status4.Text.Split("/")(0)) - 1).ForeColor = Color.Red
        Else
            MainForm.status4.Text = MainForm.status4.Text.Split("/")(0) & "/" & lstview.Items.Count
        End If
    End Sub

    ''' <summary>
    ''' Marks row l (1-based) as current: every row is reset to black, then row l-1 is painted red,
    ''' its index read back from the "l/count" text written to status4. An empty kw leaves status3
    ''' unchanged.
    ''' </summary>
    Sub GetStatus2(ByVal kw As String, ByVal kws As String, ByVal l As Integer, ByVal lstview As ListView)
        On Error Resume Next
        MainForm.status2.Text = "当前挖掘关键词:" & kws
        If kw <> "" Then MainForm.status3.Text = "最新获取关键词：" & kw
        MainForm.statuspg.Maximum = lstview.Items.Count
        MainForm.status4.Text = l & "/" & lstview.Items.Count
        MainForm.statuspg.Value = l
        For i = 0 To lstview.Items.Count - 1
            lstview.Items(i).ForeColor = Color.Black
        Next
        lstview.Items(CInt(MainForm.status4.Text.Split("/")(0)) - 1).ForeColor = Color.Red
    End Sub
    ''' <summary>
    ''' Returns the n-th checked item of ListView3, with n taken from txtkw. Example: A checked, B
    ''' unchecked, C checked and txtkw = 2 gives "C"; fewer checked items than n gives "".
    ''' </summary>
    Function GetKws() As String
        On Error Resume Next
        Dim kws As String = ""
        Dim i, n As Integer
        For i = 0 To MainForm.ListView3.Items.Count - 1
            If MainForm.ListView3.Items(i).Checked = True Then
                n = n + 1
                If n = CInt(MainForm.txtkw.Text) Then '便于从任意点开始挖掘
                    kws = MainForm.ListView3.Items(i).Text.Trim
                    Exit For
                End If
            End If
        Next
        Return kws
    End Function
    ''' <summary>
    ''' Names the file from the TextBox9 folder, the current seed keyword and the current date and
    ''' time, with spaces, colons and slashes turned into hyphens so the name is valid in a Windows
    ''' path.
    ''' </summary>
    Function ExportData(ByVal lstview As ListView, ByVal fileext As String, Optional ByVal num As Integer = 0) As Boolean
        Dim filename As String
        filename = MainForm.TextBox9.Text & "\" & GetKws() & "-" & Replace(Replace(Replace(Now, " ", "-"), ":", "-"), "/", "-") & "." & fileext
        ' Collapses the doubled backslash that appears when the folder text already ends with one.
        filename = Replace(filename, "\\", "\")
        ' "xls" goes to ListviewToExcel; "htm" and any other extension go to ListviewToHtml,
        ' differing only in the third argument. There is no error handler, so failures surface as
        ' exceptions and True is the only value returned.
        Select Case fileext
            Case "xls"
                ListviewToExcel(lstview, filename)
            Case "htm"
                ListviewToHtml(lstview, filename, False, num)
            Case Else
                ListviewToHtml(lstview, filename, True, num)
        End Select
        Return True
    End Function
    ''' <summary>
    ''' Copies the three status labels into aa, bb or cc, chosen by n; any other n stores nothing.
    ''' </summary>
    Sub savestate(ByVal n As Integer)
        Select Case n
            Case 0 '挖掘
                aa(0) = MainForm.status2.Text
                aa(1) = MainForm.status3.Text
                aa(2) = MainForm.status4.Text
            Case 1 '排名
                bb(0) = MainForm.status2.Text
                bb(1) = MainForm.status3.Text
                bb(2) = MainForm.status4.Text
            Case 2
                cc(0) = MainForm.status2.Text
                cc(1) = MainForm.status3.Text
                cc(2) = MainForm.status4.Text
        End Select
    End Sub
    ''' <summary>
    ''' Returns True when strs contains any non-blank ListView13 entry as a substring; the dd
    ''' argument is not read.
    ''' </summary>
    Function checkld(ByVal strs As String, ByVal dd As ListView) As Boolean
        Dim ins As String
        For i As Integer = 0 To MainForm.ListView13.Items.Count - 1
            ins = Trim(MainForm.ListView13.Items(i).Text)
            ' A blank entry in ListView13 is skipped, because InStr with an empty search string
            ' returns 1 and would match any non-empty text.
            If ins <> "" And InStr(strs, ins) <> 0 Then
                Return True
            End If
        Next
        Return False
    End Function
    Public Function chksite(ByVal site As String) As Boolean
        On Error Resume Next
        If site = "" Then Return True
        If myConn.State = ConnectionState.Closed Then myConn.Open()
        Dim chkcmd As New OleDbCommand
        Dim chkrd As OleDbDataReader
        Dim sqlstr As String
        sqlstr = "select id from kws where txt = ? and stat = 0"
        chkcmd.CommandText = sqlstr
        chkcmd.Parameters.AddWithValue("@txt", Trim(site))
        chkcmd.Connection = myConn
        chkrd = chkcmd.ExecuteReader()
        If chkrd.HasRows = True Then
            chksite = True
        Else
            chksite = False
        End If
        chkrd.Close()
        chkcmd.Dispose()
    End Function
    ''' <summary>
    ''' Same lookup as chksite, but matching rows with stat = 1.
    ''' </summary>
    Public Function chkkws(ByVal kws As String) As Boolean
        On Error Resume Next
        If kws = "" Then Return True
        If myConn.State = ConnectionState.Closed Then myConn.Open()
        Dim chkcmd As New OleDbCommand
        Dim chkrd As OleDbDataReader
        Dim sqlstr As String
        sqlstr = "select id from kws where txt = ? and stat = 1"
        chkcmd.CommandText = sqlstr
        chkcmd.Parameters.AddWithValue("@txt", Trim(kws))
        chkcmd.Connection = myConn
        chkrd = chkcmd.ExecuteReader()
        If chkrd.HasRows = True Then
            chkkws = True
        Else
            chkkws = False
        End If
        chkrd.Close()
        chkcmd.Dispose()
    End Function
    ''' <summary>
    ''' Reloads ListView16 from subtxt of row id l. Both | and # act as separators: | becomes #
    ''' before the split, so "a|b#c" yields a, b and c. Empty pieces are skipped, each added item is
    ''' checked, and a missing row leaves the list empty.
    ''' </summary>
    Public Sub chgkws(ByVal l As Long)
        On Error Resume Next
        MainForm.ListView16.Items.Clear()


        Dim sqlstr As String
        sqlstr = "select subtxt from kws where id = " & l
        If myConn.State = ConnectionState.Closed Then myConn.Open()
        Dim ordCmdNd As New OleDbCommand
        ordCmdNd.Connection = myConn
        ordCmdNd.CommandText = sqlstr
        Dim ordRdrNd As OleDbDataReader = ordCmdNd.ExecuteReader()
        Dim subtxt As String
        If ordRdrNd.HasRows = False Then
            subtxt = ""
        Else
            ordRdrNd.Read()
            subtxt = Replace(ordRdrNd(0).ToString, "|", "#")
        End If
        Dim aa() As String
        aa = Split(subtxt, "#")
        For i = 0 To UBound(aa)
            If aa(i) <> "" Then
                MainForm.ListView16.Items.Add(aa(i))
                MainForm.ListView16.Items(MainForm.ListView16.Items.Count - 1).Checked = True
            End If
        Next

        ordRdrNd.Close()
        ordCmdNd.Dispose()
    End Sub
    ''' <summary>
    ''' Same as chgkws, but fills ListView15 and reads the column by name.
    ''' </summary>
    Public Sub chgwzs(ByVal l As Long)
        On Error Resume Next
        MainForm.ListView15.Items.Clear()


        Dim sqlstr As String
        sqlstr = "select subtxt from kws where id = " & l
        If myConn.State = ConnectionState.Closed Then myConn.Open()
        Dim ordCmdNd As New OleDbCommand
        ordCmdNd.Connection = myConn
        ordCmdNd.CommandText = sqlstr
        Dim ordRdrNd As OleDbDataReader = ordCmdNd.ExecuteReader()
        Dim subtxt As String
        If ordRdrNd.HasRows = False Then
            subtxt = ""
        Else
            ordRdrNd.Read()
            subtxt = Replace(ordRdrNd("subtxt").ToString, "|", "#")
        End If
        Dim aa() As String
        aa = Split(subtxt, "#")
        For i = 0 To UBound(aa)
            If aa(i) <> "" Then
                MainForm.ListView15.Items.Add(aa(i))
                MainForm.ListView15.Items(MainForm.ListView15.Items.Count - 1).Checked = True
            End If
        Next

        ordRdrNd.Close()
        ordCmdNd.Dispose()
    End Sub
    ''' <summary>
    ''' Returns 0 only when ListView15, ListView16 and ListView17 each have a checked item; the
    ''' first list without one shows its message and returns -1, so later lists are not examined.
    ''' </summary>
    Public Function CheckSave() As Integer
        Dim s As Integer = 0
        For i As Integer = 0 To MainForm.ListView15.Items.Count - 1
            If MainForm.ListView15.Items(i).Checked = True Then s += 1 : Exit For
        Next
        If s = 0 Then MsgBox("请添加或选择至少一个要查询的网站！", vbInformation, "提示") : Return -1

        s = 0
        For i As Integer = 0 To MainForm.ListView16.Items.Count - 1
            If MainForm.ListView16.Items(i).Checked = True Then s += 1 : Exit For
        Next
        If s = 0 Then MsgBox("请添加或选择至少一个要查询的关键词！", vbInformation, "提示") : Return -1


        s = 0
        For i As Integer = 0 To MainForm.ListView17.Items.Count - 1
            If MainForm.ListView17.Items(i).Checked = True Then s += 1 : Exit For
        Next
        If s = 0 Then MsgBox("请至少选择一个要查询搜索引擎！", vbInformation, "提示") : Return -1


        Return 0
    End Function
    ''' <summary>
    ''' Each checked engine is preceded by a comma, so the result starts with one, e.g. ",A,B"; it
    ''' is empty when nothing is checked.
    ''' </summary>
    Public Function keyrank_GetSes() As String
        Dim i As Integer
        Dim str As String = ""
        For i = 0 To MainForm.ListView17.Items.Count - 1
            If MainForm.ListView17.Items(i).Checked = True Then str += "," & MainForm.ListView17.Items(i).Text
        Next
        Return str
    End Function
    ''' <summary>
    ''' For each ListView19 row not yet marked "ok", appends six columns: the fetched count, the
    ''' part of the index data after the hyphen, promoted, home-page and recent result counts, and a
    ''' score. Marked rows are skipped, so a paused run resumes at the first unfinished row.
    ''' </summary>
    Sub Duibi(ByVal kws As String)
        On Error Resume Next
        Dim seocomm As New seoindex.CSeo
        Dim getindex As New baiduindex.GetIndex
        Dim ckw As New KwsBase.CKws
        Dim baidunum, kw, indexw, indexn As String
        Dim recentnum, tgnum, homenum As Integer
        Dim i As Integer
        Dim pgs '页数
        Dim seo1 As Double
        Dim m1, m2, m3, m5 As Double
        Dim aiz As Boolean
        For i = 0 To MainForm.ListView19.Items.Count - 1
            If isdoing = False Then
                MainForm.Button46.Text = "开始分析"
                MainForm.Button46.Enabled = True
                MainForm.status1.Text = "已暂停"
                Return
            End If

            MainForm.status2.Text = "当前分析关键词：" & MainForm.ListView19.Items(i).Text.Trim
            If MainForm.ListView19.Items(i).ImageKey = "ok" Then

            Else

                MainForm.statuspg.Value = i + 1 '进度条
                MainForm.status4.Text = i + 1 & "/" & MainForm.ListView19.Items.Count

                kw = MainForm.ListView19.Items(i).Text
                baidunum = seocomm.GetBaiduS(kw)
                ' A blank count is stored as 0, so the later comparison and division see a number.
                If baidunum = "" Then baidunum = 0
                DelayBaidu()
                indexn = getindex.GetData(kw, keystr, cook)
                ' "-0" becomes "0-0" so that element 1 of the split exists and reads "0".
                If indexn = "-0" Then indexn = "0-0"
                indexw = Split(indexn, "-")(1)

                MainForm.ListView19.Items(i).SubItems.Add(baidunum)
                MainForm.ListView19.Items(i).SubItems.Add(indexw)

                tgnum = 0
                recentnum = 0
                homenum = 0
                aiz = False

                pgs = ckw.GetBaiduUrlSrc(kw, "0")
                ' Element 0 of pgs is skipped; elements mentioning news.baidu.com or whose URL is
                ' 5 characters or shorter are not counted.
                For l = 1 To UBound(pgs)
                    Dim url As String = ckw.GetBaiduUrls(pgs(l))
                    If InStr(pgs(l), "news.baidu.com") = 0 And Len(url) > 5 Then
                        ' A checktg result above 0 counts as promoted; a result of 2 also sets
                        ' aiz, which later passes the count through ckw.fileterad.
                        Dim t As Integer = ckw.checktg(pgs(l))
                        If t > 0 Then
                            '"推广"
                            tgnum += 1
                            If t = 2 Then aiz = True

                        Else
                            Dim d As String
                            d = ckw.GetBaiduUrlsDate(pgs(l))
                            If d = "" Then
                                '未包含
                            Else
                                ' Counts as recent when the date is at most 3 calendar days before
                                ' today; results with no date are not counted.
                                If DateDiff("d", d, DateTime.Today) <= 3 Then
                                    recentnum += 1
                                End If
                            End If
                            '判断主页
                            If InStr(Replace(url, "http://", ""), "/") = 0 Then '主页
                                homenum += 1
                            End If
                        End If
                        Application.DoEvents()
                    End If
                Next
                If aiz Then
                    tgnum = ckw.fileterad(tgnum)
                End If
                MainForm.ListView19.Items(i).SubItems.Add(tgnum)
                MainForm.ListView19.Items(i).SubItems.Add(homenum)
                MainForm.ListView19.Items(i).SubItems.Add(recentnum)

                ' Each count is scaled by a tenth, e.g. 4 promoted results give 0.4.
                m1 = tgnum / 10
                m2 = homenum / 10
                m3 = recentnum / 10
                '自然流量 
                If indexw = "0" Then indexw = 10 '竞价数 
                ' m5 is indexw times 10000 divided by the count, e.g. 50 and 1,000,000 give 0.5; a
                ' zero count sets m5 to 0 and avoids dividing by zero.
                If baidunum = "0" Or indexw = "0" Then
                    m5 = 0
                Else
                    m5 = CLng(indexw) * 10000 / CLng(baidunum)
                End If

                ' Bands m5 into a bonus: below 1 gives 0.8, below 10 gives 0.5, below 100 gives
                ' 0.3, below 1000 gives 0.1, and 0 or 1000 and above give 0.
                If m5 = 0 Then
                    seo1 = 0
                Else
                    If m5 < 1 Then
                        seo1 = 0.8
                    ElseIf m5 < 10 Then
                        seo1 = 0.5
                    ElseIf m5 < 100 Then
                        seo1 = 0.3
                    ElseIf m5 < 1000 Then
                        seo1 = 0.1
                    Else
                        seo1 = 0
                    End If
                End If
                ' Example: 4 promoted, 2 home and 1 recent result with m5 = 0.5 score 0.4 + 0.2 +
                ' 0.1 + 0.8 = 1.5.
                MainForm.ListView19.Items(i).SubItems.Add(m1 + m2 + m3 + seo1)
                MainForm.ListView19.Items(i).ImageKey = "ok"
            End If
            ' When autoscroll is set to "1", the view scrolls to the last row after each row.
            If setting_autoscroll = "1" Then MainForm.ListView19.TopItem = MainForm.ListView19.Items(MainForm.ListView19.Items.Count - 1)
        Next
        ' Reached only when the loop finishes without a pause, so the finished state and the
        ' cleared txtdbkw mark a complete pass.
        MainForm.status1.Text = "已完成"
        MainForm.txtdbkw.Text = ""
        MainForm.Button46.Text = "开始分析"
        MainForm.Button46.Enabled = True
    End Sub
End Module
