Imports System.Configuration
Imports System.Data.OleDb

Public Class MainForm

    ''' <summary>
    ''' kws.id of each item of ComboBox8 (site groups, stat = 0) and ComboBox9 (keyword groups,
    ''' stat = 1), at the same index, for chgwzs / chgkws.
    ''' </summary>
    Public wzsids As New List(Of Long)
    Public kwsids As New List(Of Long)

    ''' <summary>
    ''' Connects, reads the settings, fills the seed list and the two group lists, and puts every
    ''' combo box on its first item.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetConnected()

        ' A missing key reads as Nothing: 0 for the numbers, and the "= ""1""" tests are False.
        setting_setse = CInt(ConfigurationManager.AppSettings("setse"))
        setting_autosave = ConfigurationManager.AppSettings("autosave")
        setting_autosavenum = CInt(ConfigurationManager.AppSettings("autosavenum"))
        setting_autosavetype = ConfigurationManager.AppSettings("autosavetype")
        setting_autosavepath = ConfigurationManager.AppSettings("autosavepath")
        setting_autoscroll = ConfigurationManager.AppSettings("autoscroll")

        If myConn.State = ConnectionState.Closed Then myConn.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = myConn
        Dim myreader As OleDbDataReader

        cmd.CommandText = "select kws from kwlist order by id"
        myreader = cmd.ExecuteReader()
        While myreader.Read()
            ListView3.Items.Add(myreader("kws").ToString)
            ListView3.Items(ListView3.Items.Count - 1).Checked = True
        End While
        myreader.Close()
        cmd.Dispose()
        LoadGroups(0)
        LoadGroups(1)

        For Each cbo As ComboBox In New ComboBox() {ComboBox1, ComboBox3, ComboBox4, ComboBox5, ComboBox6, ComboBox7, _
                ComboBox8, ComboBox9, ComboBox12, ComboBox13, ComboBox14, ComboBox15, ComboBox16, _
                ComboBox21, ComboBox22, ComboBox23, ComboBox24, ComboBox25, _
                ComboBox31, ComboBox32, ComboBox33, ComboBox34, ComboBox35}
            If cbo.Items.Count > 0 Then cbo.SelectedIndex = 0
        Next

        txtkw.Text = "1"
    End Sub

    ''' <summary>
    ''' 刷新数据库 toggle, like GetMultiKws: starts RefreshDb, or asks it to stop; RefreshDb gives
    ''' back the caption and re-enables GroupBox19 and Button63.
    ''' </summary>
    Private Sub Button64_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button64.Click
        If Button64.Text = "刷新数据库" Then
            isdoing = True
            status1.Text = "进行中..."
            Button64.Text = "暂停刷新"
            GroupBox19.Enabled = False
            Button63.Enabled = False
            RefreshDb()
        Else
            isdoing = False
            Button64.Text = "正在停止"
            Button64.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' 更新数据库 toggle, like GetMultiKws: starts UpdateDb, or asks it to stop; UpdateDb gives back
    ''' the caption and re-enables GroupBox19 and Button64.
    ''' </summary>
    Private Sub Button63_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button63.Click
        If Button63.Text = "更新数据库" Then
            isdoing = True
            status1.Text = "进行中..."
            Button63.Text = "暂停更新"
            GroupBox19.Enabled = False
            Button64.Enabled = False
            UpdateDb()
        Else
            isdoing = False
            Button63.Text = "正在停止"
            Button63.Enabled = False
        End If
    End Sub

    ''' <summary>添加关键词 of the database tab: KwsList in mode "3".</summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        KwsList.TextBox2.Text = "3"
        KwsList.Show()
    End Sub

    ''' <summary>筛选 of the database tab.</summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Filter3()
    End Sub

    ''' <summary>
    ''' 查询: ListView33 gets the keywords rows whose parentkeys is TextBox40's text, in ListView22's
    ''' columns, the score computed as RefreshDb computes it.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ListView33.Items.Clear()
        If myConn.State = ConnectionState.Closed Then myConn.Open()
        Dim cmd As New OleDbCommand("select keys,parentkeys,baidunum,monthrank,dayrank,adddate from keywords where parentkeys = ?", myConn)
        cmd.Parameters.AddWithValue("@parentkeys", TextBox40.Text)
        Dim myreader As OleDbDataReader = cmd.ExecuteReader()
        While myreader.Read()
            Dim zs As String = "0"
            If myreader(3) <> "0" And myreader(3) <> "-" And myreader(2) <> "0" And myreader(2) <> "-" Then zs = GetSeoZs(CLng(myreader(3)) / CLng(myreader(2)) * 10000)
            ListView33.Items.Add(New ListViewItem(New String() {myreader(0), myreader(1), myreader(2), myreader(3), myreader(4), zs, myreader(5)}))
        End While
        myreader.Close()
        cmd.Dispose()
    End Sub

    ''' <summary>筛选 of the query tab.</summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Filter4()
    End Sub

    ''' <summary>
    ''' 开始挖掘 / 暂停挖掘 of the mining tab, like GetMultiKws: mines from the seed of TextBox1
    ''' (the lists are cleared when the seed changed), or asks the running loop to stop.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim kws As String = TextBox1.Text.Trim.ToLower
        If Button1.Text = "开始挖掘" Then
            status1.Text = "进行中..."
            Button1.Text = "暂停挖掘"
            isdoing = True
            status2.Text = "当前挖掘关键词：" & kws
            status3.Text = "最新获取关键词：" & kws
            statuspg.Maximum = 1
            statuspg.Value = 1
            status4.Text = "1/1"
            GroupBox4.Enabled = False
            If kws <> oldkw(0) Then
                oldkw(0) = kws
                ListView1.Items.Clear()
                ListView2.Items.Clear()
            End If
            GetRelatedKws(kws, ListView1, ListView2, 0)
            GetRelatedMore(ListView1, ListView2)
        Else
            isdoing = False
            Button1.Text = "正在停止"
            Button1.Enabled = False
        End If
    End Sub

    ''' <summary>筛选 of the mining tab.</summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Filter1()
    End Sub

    ''' <summary>添加关键词 of the batch tab: KwsList in mode "1".</summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        KwsList.TextBox2.Text = "1"
        KwsList.Show()
    End Sub

    ''' <summary>开始挖掘 toggle of the batch tab.</summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        GetMultiKws()
    End Sub

    ''' <summary>
    ''' Sorts ListView4 by the clicked column; the next start restores the order (ResetListview4).
    ''' </summary>
    Private Sub ListView4_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView4.ColumnClick
        ListView4.ListViewItemSorter = New ListViewSorter(e.Column)
        listviewsort(1) = True
    End Sub

    ''' <summary>添加关键词 of the plan tab: KwsList in mode "2".</summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        KwsList.TextBox2.Text = "2"
        KwsList.Show()
    End Sub

    ''' <summary>
    ''' 开始挖掘 / 暂停挖掘 of the plan tab: each ListView7 row not tagged "ok" gets its cells when it
    ''' has none and is expanded; a second click asks the loop to stop.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If Button5.Text = "开始挖掘" Then
            status1.Text = "进行中..."
            Button5.Text = "暂停挖掘"
            isdoing = True
            For i As Integer = 0 To ListView7.Items.Count - 1
                If Not isdoing Then Exit For
                If ListView7.Items(i).Tag <> "ok" Then
                    If ListView7.Items(i).SubItems.Count = 1 Then AddIndex2(ListView7.Items(i).Text, ListView7, ListView6, i)
                    GetRelatedKws(ListView7.Items(i).Text, ListView7, ListView6, 2)
                End If
            Next
            status1.Text = If(isdoing, "已完成", "已暂停")
            Button5.Text = "开始挖掘"
            Button5.Enabled = True
        Else
            isdoing = False
            Button5.Text = "正在停止"
            Button5.Enabled = False
        End If
    End Sub

    ''' <summary>筛选 of the plan tab.</summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Filter2()
    End Sub

    ''' <summary>
    ''' Sorts ListView22 by the clicked column; the next refresh or update restores the order
    ''' (ResetListview22).
    ''' </summary>
    Private Sub ListView22_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView22.ColumnClick
        ListView22.ListViewItemSorter = New ListViewSorter(e.Column)
        listviewsort(3) = True
    End Sub

    ''' <summary>
    ''' Fills the group combo box of stat from table kws: 0 the site groups (ComboBox8, wzsids), 1
    ''' the keyword groups (ComboBox9, kwsids).
    ''' </summary>
    Private Sub LoadGroups(ByVal stat As Integer)
        Dim cbo As ComboBox = If(stat = 0, ComboBox8, ComboBox9)
        Dim ids As List(Of Long) = If(stat = 0, wzsids, kwsids)
        ids.Clear()
        cbo.Items.Clear()
        Dim cmd As New OleDbCommand("select id, txt from kws where stat = ?", myConn)
        cmd.Parameters.AddWithValue("@stat", stat)
        Dim myreader As OleDbDataReader = cmd.ExecuteReader()
        While myreader.Read()
            ids.Add(CLng(myreader("id")))
            cbo.Items.Add(myreader("txt").ToString)
        End While
        myreader.Close()
        cmd.Dispose()
    End Sub

    ''' <summary>
    ''' 开始分析 / 暂停分析 toggle, shaped like GetMultiKws: start lists each new line of txtdbkw in
    ''' ListView19 and lets Duibi score the rows not yet done; a second click only clears isdoing,
    ''' and Duibi re-enables the button when it stops.
    ''' </summary>
    Private Sub Button46_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button46.Click
        If Button46.Text = "开始分析" Then
            For Each kw As String In txtdbkw.Lines
                If kw.Trim <> "" And Not CheckInListview(kw.Trim, ListView19) Then ListView19.Items.Add(kw.Trim)
            Next
            isdoing = True
            status1.Text = "进行中..."
            Button46.Text = "暂停分析"
            statuspg.Minimum = 0
            statuspg.Maximum = ListView19.Items.Count
            Duibi(txtdbkw.Text)
        Else
            isdoing = False
            Button46.Text = "正在停止"
            Button46.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' 添加网址 (Button11) / 添加关键词 (Button12): the text of TextBox41 / TextBox42 goes into
    ''' ListView15 / ListView16, checked, unless it is blank or listed already.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click, Button12.Click
        Dim txt As String = If(sender Is Button11, TextBox41, TextBox42).Text.Trim
        Dim lstview As ListView = If(sender Is Button11, ListView15, ListView16)
        If txt <> "" And Not CheckInListview(txt, lstview) Then lstview.Items.Add(txt).Checked = True
    End Sub

    ''' <summary>
    ''' 保存网址组 (Button14, stat 0) / 保存关键词组 (Button15, stat 1): asks a name; one that chksite /
    ''' chkkws finds empty or taken is refused, else the list is saved into kws, its texts joined
    ''' with "#", and the combo box is filled again.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click, Button15.Click
        Dim stat As Integer = If(sender Is Button14, 0, 1)
        Dim name As String = InputBox("请输入组名：", "提示")
        If If(stat = 0, chksite(name), chkkws(name)) Then MsgBox("组名为空或已存在！", vbInformation, "提示") : Exit Sub
        Dim cmd As New OleDbCommand("insert into kws (txt, subtxt, stat) values (?, ?, ?)", myConn)
        cmd.Parameters.AddWithValue("@txt", Trim(name))
        cmd.Parameters.AddWithValue("@subtxt", String.Join("#", If(stat = 0, ListView15, ListView16).Items.Cast(Of ListViewItem).Select(Function(r) r.Text)))
        cmd.Parameters.AddWithValue("@stat", stat)
        cmd.ExecuteNonQuery()
        cmd.Dispose()
        LoadGroups(stat)
    End Sub

    Private Sub ComboBox8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox8.SelectedIndexChanged
        If ComboBox8.SelectedIndex >= 0 Then chgwzs(wzsids(ComboBox8.SelectedIndex))
    End Sub

    Private Sub ComboBox9_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox9.SelectedIndexChanged
        If ComboBox9.SelectedIndex >= 0 Then chgkws(kwsids(ComboBox9.SelectedIndex))
    End Sub

    ''' <summary>
    ''' 查询排名: when CheckSave passes, the rank of every checked site for every checked keyword on
    ''' each engine of keyrank_GetSes (first 5 pages), a row each in ListView8.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        If CheckSave() <> 0 Then Exit Sub
        For Each site As ListViewItem In ListView15.CheckedItems
            For Each kw As ListViewItem In ListView16.CheckedItems
                For Each se As String In keyrank_GetSes().Split(",").Skip(1)
                    Dim r As New KeyRank.KwsRnak With {.Url = site.Text, .Keyword = kw.Text, .Maxnum = 5}
                    Dim rank As Integer, url As String = ""
                    Select Case se
                        Case "百度" : rank = r.GetBaiduRank(0, 0) : url = r.BaiduUrlStr
                        Case "谷歌" : rank = r.GetGoogleRank(0, 0) : url = r.GoogleUrlStr
                        Case "雅虎" : rank = r.GetYahooRank(0, 0) : url = r.YahooUrlStr
                        Case "搜狗" : rank = r.GetSogouRank(0, 0) : url = r.SogouUrlStr
                        Case "搜搜" : rank = r.GetSoSoRank(0, 0) : url = r.SoSoUrlStr
                        Case "有道" : rank = r.GetYoudaoRank(0, 0) : url = r.YoudaoUrlStr
                        Case "必应" : rank = r.GetBingRank(0, 0) : url = r.BingUrlStr
                    End Select
                    ListView8.Items.Add(New ListViewItem(New String() {kw.Text, site.Text, se, rank, url}))
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' The help links: 什么是优化指数 (helpid 0), 什么是竞争指数 (1), 什么是搜索量 (2).
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked, LinkLabel3.LinkClicked, LinkLabel2.LinkClicked
        Help.helpid = Array.IndexOf({LinkLabel1, LinkLabel3, LinkLabel2}, sender)
        Help.ShowDialog()
    End Sub
End Class
