' Loads the keywords table into two parallel list views and refreshes the Baidu figures stored for
' listed keywords. RefreshDb reads every stored row and appends the ones not already in ListView22
' to both ListView22 and ListView23 in the same order. That keeps row i of each list about the
' same keyword, which UpdateDb relies on when it rewrites both lists by one index. UpdateDb
' queries fresh figures, rewrites the columns and writes them back through the shared connection
' myConn. Both routines poll isdoing so a run can stop early.
Imports System.Net
Imports System.Data.OleDb
Partial Module BaseKws
    ''' <summary>
    ''' Appends stored keywords to both list views, then computes a score column. Columns are
    ''' keyword, parent, count, month rank, day rank, score and date.
    ''' </summary>
    Public Sub RefreshDb()
        ' With On Error Resume Next, any failing statement is skipped and the next one runs, so
        ' one bad row does not stop the load.
        On Error Resume Next
        ' The sorter is removed before rows are appended. If listviewsort(3) says the list was
        ' sorted, ResetListview22 runs first and the flag is cleared.
        MainForm.ListView22.ListViewItemSorter = Nothing
        If listviewsort(3) = True Then
            '=true表示经过了排序
            ResetListview22()
            listviewsort(3) = False '改为false表示未经过排序
        End If
        Dim myAdoc As OleDbCommand            '建立ADO命令
        Dim myAdor As OleDbDataReader         '建立ADO记录集
        Dim myi As Integer
        Dim myJ As Long   'AdoTable内的记录数
        Dim SqlStr As String = "select keys,parentkeys,baidunum ,monthrank,dayrank,adddate from keywords order by id desc "
        Dim SqlStrnum As String = "select count(id) from keywords "
        ' myConn is shared and may already be open from an earlier call, so it is opened only when
        ' closed.
        If myConn.State = ConnectionState.Closed Then myConn.Open()
        myAdoc = New OleDbCommand
        myAdoc.Connection = myConn
        myAdoc.CommandText = SqlStrnum
        ' A count query runs before the data query so the progress bar knows its maximum. For
        ' example, 250 rows give a bar from 0 to 250 and status text from 1/250 up to 250/250.
        myAdor = myAdoc.ExecuteReader
        MainForm.statuspg.Minimum = 0
        MainForm.statuspg.Value = 0
        myAdor.Read()
        myJ = myAdor(0)
        MainForm.statuspg.Maximum = myJ
        myAdor.Close()

        myAdoc.CommandText = SqlStr
        myAdor = myAdoc.ExecuteReader
        ' Rows come newest first because the query orders by id descending.
        While myAdor.Read
            ' isdoing is cleared elsewhere to pause. The buttons are re-enabled here and the
            ' reader is closed before leaving, because myConn stays open.
            If isdoing = False Then
                MainForm.Button64.Enabled = True
                MainForm.Button64.Text = "刷新数据库"
                MainForm.GroupBox19.Enabled = True
                MainForm.Button63.Enabled = True
                MainForm.status1.Text = "已暂停"
                myAdor.Close()
                Exit Sub
            End If
            Dim PMdouble As Decimal
            Dim SeoZs As Decimal
            ' Progress counts every row read, including duplicates that are skipped below.
            MainForm.statuspg.Value = MainForm.statuspg.Value + 1
            MainForm.status4.Text = MainForm.statuspg.Value & "/" & myJ
            MainForm.status2.Text = "当前关键词：" & myAdor(0)
            ' A keyword already shown in ListView22 is not added again, so calling this twice does
            ' not duplicate rows.
            If CheckInListview(myAdor(0), MainForm.ListView22) = False Then

                MainForm.ListView22.Items.Add(myAdor(0))
                MainForm.ListView22.Items(MainForm.ListView22.Items.Count - 1).SubItems.Add(myAdor(1))
                MainForm.ListView22.Items(MainForm.ListView22.Items.Count - 1).SubItems.Add(myAdor(2))
                MainForm.ListView22.Items(MainForm.ListView22.Items.Count - 1).SubItems.Add(myAdor(3))
                MainForm.ListView22.Items(MainForm.ListView22.Items.Count - 1).SubItems.Add(myAdor(4))
                MainForm.ListView23.Items.Add(myAdor(0))
                MainForm.ListView23.Items(MainForm.ListView23.Items.Count - 1).SubItems.Add(myAdor(1))
                MainForm.ListView23.Items(MainForm.ListView23.Items.Count - 1).SubItems.Add(myAdor(2))
                MainForm.ListView23.Items(MainForm.ListView23.Items.Count - 1).SubItems.Add(myAdor(3))
                MainForm.ListView23.Items(MainForm.ListView23.Items.Count - 1).SubItems.Add(myAdor(4))
                ' The score needs real numbers for both the month rank and the count. For example,
                ' month rank 50 and count 200000 give 50 / 200000 * 10000 = 2.5, which is passed
                ' to GetSeoZs. A "0" or "-" in either column gives a score of "0".
                If myAdor(3) <> "0" And myAdor(3) <> "-" And myAdor(2) <> "0" And myAdor(2) <> "-" Then
                    PMdouble = CLng(myAdor(3)) / CLng(myAdor(2)) * 10000
                    SeoZs = GetSeoZs(PMdouble)
                    MainForm.ListView22.Items(MainForm.ListView22.Items.Count - 1).SubItems.Add(SeoZs)
                    MainForm.ListView23.Items(MainForm.ListView23.Items.Count - 1).SubItems.Add(SeoZs)
                Else
                    MainForm.ListView22.Items(MainForm.ListView22.Items.Count - 1).SubItems.Add("0")
                    MainForm.ListView23.Items(MainForm.ListView23.Items.Count - 1).SubItems.Add("0")
                End If

                MainForm.ListView22.Items(MainForm.ListView22.Items.Count - 1).SubItems.Add(myAdor(5))
                MainForm.ListView23.Items(MainForm.ListView23.Items.Count - 1).SubItems.Add(myAdor(5))
                myi = myi + 1
                ' DoEvents runs only after every tenth added row, to keep the window responsive
                ' without slowing a large load.
                If myi Mod 10 = 0 Then
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If


        End While
        myAdor.Close()
        myAdoc.Dispose()


        ' Reached only when every row has been read. The pause path above sets the same controls
        ' itself.
        MainForm.Button64.Enabled = True
        MainForm.Button64.Text = "刷新数据库"
        MainForm.GroupBox19.Enabled = True
        MainForm.Button63.Enabled = True
        MainForm.status1.Text = "已完成"
    End Sub
    ''' <summary>
    ''' Re-queries the figures for each listed keyword whose checkbox options allow it. It rebuilds
    ''' the columns from index 2 onward in both lists and stores the new values in the keywords
    ''' table.
    ''' </summary>
    Public Sub UpdateDb()
        On Error Resume Next
        MainForm.ListView22.ListViewItemSorter = Nothing
        If listviewsort(3) = True Then
            '=true表示经过了排序
            ResetListview22()
            listviewsort(3) = False '改为false表示未经过排序
        End If
        Dim GetIndex As New baiduindex.GetIndex
        Dim seo As New seoindex.CSeo
        Dim baidunum, indexn, dayranknum, monthranknum As Object
        Dim myAdoc As OleDbCommand            '建立ADO命令
        Dim SqlStr As String
        Dim ii, myi As Integer
        Dim SeoZs As Double, PMdouble As Double

        myAdoc = New OleDbCommand

        If myConn.State = ConnectionState.Closed Then myConn.Open()
        myAdoc.Connection = myConn

        MainForm.statuspg.Minimum = 0
        MainForm.statuspg.Value = 0
        ' Progress covers every row, including unchecked or finished rows that are skipped.
        MainForm.statuspg.Maximum = MainForm.ListView22.Items.Count

        For myi = 0 To MainForm.ListView22.Items.Count - 1
            MainForm.statuspg.Value = MainForm.statuspg.Value + 1
            MainForm.status4.Text = MainForm.statuspg.Value & "/" & MainForm.ListView22.Items.Count
            Dim mykey As String = MainForm.ListView22.Items(myi).Text.ToLower.Trim
            ' When CheckBox22 is ticked, only rows ticked in ListView22 are processed.
            If MainForm.CheckBox22.Checked Then
                If MainForm.ListView22.Items(myi).Checked = False Then Continue For
            End If
            ' This pause test comes after the checked-row filter, so unchecked rows are passed
            ' over even while paused.
            If isdoing = False Then
                MainForm.Button63.Enabled = True
                MainForm.Button63.Text = "更新数据库"
                MainForm.status1.Text = "已暂停"
                MainForm.GroupBox19.Enabled = True
                MainForm.Button64.Enabled = True
                Exit Sub
            End If
          
            If MainForm.ListView22.Items(myi).ImageKey = "" Then '当任务已结束，则不再继续查询
                ' Removes subitems 2 to 6 (count, month, day, score, date) and keeps the keyword
                ' and parent. They are re-added below in the same column order, the old figures
                ' where their box is not ticked.
                baidunum = MainForm.ListView22.Items(myi).SubItems(2).Text
                monthranknum = MainForm.ListView22.Items(myi).SubItems(3).Text
                dayranknum = MainForm.ListView22.Items(myi).SubItems(4).Text
                For ii = 0 To 4
                    MainForm.ListView22.Items(myi).SubItems.RemoveAt(2)
                    ' ListView23 is changed by the same index as ListView22, which needs both
                    ' lists to hold the same rows in the same order.
                    MainForm.ListView23.Items(myi).SubItems.RemoveAt(2)
                Next
                If MainForm.CheckBox20.Checked = True Then
                    System.Windows.Forms.Application.DoEvents()
                    baidunum = seo.GetBaiduS(mykey)
                    MainForm.ListView22.Items(myi).SubItems.Add(baidunum)
                    MainForm.ListView23.Items(myi).SubItems.Add(baidunum)
                    ' The date is the current culture's short date text with slashes turned into
                    ' dashes. The same text is written to the date column below.
                    SqlStr = "update keywords set baidunum = ?,adddate = '" & Replace(Date.Today, "/", "-") & "' where keys = ?"
                    myAdoc.CommandText = SqlStr
                    myAdoc.Parameters.Clear()
                    myAdoc.Parameters.AddWithValue("@baidunum", baidunum)
                    myAdoc.Parameters.AddWithValue("@keys", mykey)
                    myAdoc.ExecuteNonQuery()
                    myAdoc.Parameters.Clear()
                Else
                    MainForm.ListView22.Items(myi).SubItems.Add(baidunum)
                    MainForm.ListView23.Items(myi).SubItems.Add(baidunum)
                End If
                If MainForm.CheckBox21.Checked = True Then
                    System.Windows.Forms.Application.DoEvents()
                    ' keystr is passed in and then replaced by GetIndex.RndKey, so each query uses
                    ' the key left by the one before.
                    indexn = GetIndex.GetData(mykey, keystr, cook)
                    keystr = GetIndex.RndKey
                    ' The result is split as "day-month". For example, "120-3400" gives day rank
                    ' 120 and month rank 3400. A bare "-0" is turned into "0-0" first, so both
                    ' parts come out as "0".
                    If indexn = "-0" Then indexn = "0-0"
                    dayranknum = indexn.split("-")(0)
                    monthranknum = indexn.split("-")(1)
                    ' The month is added before the day so they land in columns 3 and 4, matching
                    ' RefreshDb.
                    If monthranknum <> "" Then
                        MainForm.ListView22.Items(myi).SubItems.Add(monthranknum)
                        MainForm.ListView23.Items(myi).SubItems.Add(monthranknum)
                    Else
                        MainForm.ListView22.Items(myi).SubItems.Add("-")
                        MainForm.ListView23.Items(myi).SubItems.Add("-")
                    End If
                    If dayranknum <> "" Then
                        MainForm.ListView22.Items(myi).SubItems.Add(dayranknum)
                        MainForm.ListView23.Items(myi).SubItems.Add(dayranknum)

                    Else
                        MainForm.ListView22.Items(myi).SubItems.Add("-")
                        MainForm.ListView23.Items(myi).SubItems.Add("-")
                    End If
                    ' The table is updated only when both ranks came back. A missing part shows
                    ' "-" in the lists but leaves the stored values unchanged.
                    If monthranknum <> "" And dayranknum <> "" Then
                        SqlStr = "update keywords set monthrank = ?,dayrank = ?,adddate = '" & Replace(Date.Today, "/", "-") & "' where keys = ?"
                        myAdoc.CommandText = SqlStr
                        myAdoc.Parameters.Clear()
                        myAdoc.Parameters.AddWithValue("@monthrank", monthranknum)
                        myAdoc.Parameters.AddWithValue("@dayrank", dayranknum)
                        myAdoc.Parameters.AddWithValue("@keys", mykey)
                        myAdoc.ExecuteNonQuery()
                        myAdoc.Parameters.Clear()
                    End If
                Else
                    MainForm.ListView22.Items(myi).SubItems.Add(monthranknum)
                    MainForm.ListView22.Items(myi).SubItems.Add(dayranknum)
                    MainForm.ListView23.Items(myi).SubItems.Add(monthranknum)
                    MainForm.ListView23.Items(myi).SubItems.Add(dayranknum)
                End If


                ' The score is worked out from the values now in columns 2 and 3, whether they are
                ' fresh or kept, with the same formula and "0"/"-" rule as RefreshDb.
                If MainForm.ListView22.Items(myi).SubItems(2).Text <> "-" And MainForm.ListView22.Items(myi).SubItems(2).Text <> "0" And MainForm.ListView22.Items(myi).SubItems(3).Text <> "-" And MainForm.ListView22.Items(myi).SubItems(3).Text <> "0" Then
                    PMdouble = CInt(MainForm.ListView22.Items(myi).SubItems(3).Text) / CInt(MainForm.ListView22.Items(myi).SubItems(2).Text) * 10000
                    SeoZs = GetSeoZs(PMdouble)
                    MainForm.ListView22.Items(myi).SubItems.Add(SeoZs)
                    MainForm.ListView23.Items(myi).SubItems.Add(SeoZs)
                Else
                    MainForm.ListView22.Items(myi).SubItems.Add("0")
                    MainForm.ListView23.Items(myi).SubItems.Add("0")
                End If
                MainForm.ListView22.Items(myi).SubItems.Add(Replace(Date.Today, "/", "-"))
                MainForm.ListView23.Items(myi).SubItems.Add(Replace(Date.Today, "/", "-"))


                ' The "ok" image marks the row as done, so a later run skips it. DelayBaidu spaces
                ' out the queries between keywords.
                MainForm.ListView22.Items(myi).ImageKey = "ok"
                DelayBaidu()
            End If
            System.Windows.Forms.Application.DoEvents()
        Next

        MainForm.GroupBox19.Enabled = True
        MainForm.Button63.Enabled = True
        MainForm.Button63.Text = "更新数据库"
        MainForm.status1.Text = "已完成"
        MainForm.Button64.Enabled = True
        ' The shared connection is closed only when the loop finishes. A paused run leaves it
        ' open, and the next call reopens it only if it is closed.
        myConn.Close()

        myAdoc.Dispose()
        myAdoc = Nothing

    End Sub
    ''' <summary>
    ''' Rebuilds ListView4 as a copy of ListView5, row by row, with the text and subitems 1 to 4.
    ''' The sorter is removed first, so rows keep ListView5's order.
    ''' </summary>
    Public Sub ResetListview4()
        On Error Resume Next
        MainForm.ListView4.ListViewItemSorter = Nothing
        MainForm.ListView4.Items.Clear()
        Dim mya, myb As Integer
        For mya = 0 To MainForm.ListView5.Items.Count - 1
            MainForm.ListView4.Items.Add(MainForm.ListView5.Items(mya).Text)
            For myb = 1 To 4
                MainForm.ListView4.Items(mya).SubItems.Add(MainForm.ListView5.Items(mya).SubItems(myb).Text)
            Next
            ' DoEvents runs after each copied row, so a long copy still lets the window repaint.
            System.Windows.Forms.Application.DoEvents()
        Next

    End Sub

End Module
