' Expands keyword lists using the KwsBase.CKws source methods: for each keyword it takes the
' returned terms, keeps the ones that pass checkgo and are not yet listed, and appends them to
' WinForms ListViews; a helper also cuts a number string to two decimals. GetRelatedKws expands a
' single seed across every source. GetRelatedMore and GetRelatedMore1 walk the list from the
' position recorded before the "/" in MainForm.status4, and jump back to rescan until that count
' reaches the item count, so newly added terms are expanded too. All three share the global
' isdoing flag, which is tested before each candidate; when it is false the routine restores
' MainForm's controls, calls savestate and returns. GetRelatedMore1 also works in batches: when a
' size limit is hit or a pass ends, it exports the list, clears it and takes the next seed from
' GetKws.
Imports System.Web

Partial Module BaseKws

    ''' <summary>
    ''' Cuts a numeric string to at most two decimal places without rounding and returns it as
    ''' Decimal; for example "12.3456" splits into "12" and "3456" and gives "12.34", while "7" goes
    ''' through CDec and gives 7.
    ''' </summary>
    Public Function GetSeoZs(ByVal s As String) As Decimal
        ' A failed conversion is skipped rather than raised, so input such as "abc" or "1.2.3"
        ' leaves zz at "0" and the function returns 0.
        On Error Resume Next
        ' zz is a String because of the $ suffix, so both branches build text and the conversion
        ' to Decimal happens only in the final assignment.
        Dim u = Split(s, "."), zz$ = 0
        ' Exactly one dot; a one-digit fraction such as "4.5" is kept whole because Left returns
        ' the entire string when it is shorter than two characters.
        If UBound(u) = 1 Then
            zz = u(0) & "." & Left(u(1), 2)
        Else
            zz = CDec(s)
        End If
        GetSeoZs = zz
    End Function
    ''' <summary>
    ''' Adds the seed and the terms from each source to both ListViews; n selects the indexing
    ''' routine (0 AddIndex, 1 AddIndex1, any other value AddIndex2) and is also passed to checkgo,
    ''' GetStatus1 and savestate.
    ''' </summary>
    Public Sub GetRelatedKws(ByVal kws As String, ByVal lstview As Windows.Forms.ListView, ByVal lstview1 As Windows.Forms.ListView, ByVal n As Integer)
        Dim ckw As New KwsBase.CKws

        On Error Resume Next
        ' The seed is checked and added exactly as passed in, while every later lookup uses its
        ' trimmed lower-case form.
        If CheckInListview(kws, lstview) = False Then
            lstview.Items.Add(kws)
            lstview1.Items.Add(kws)
            If n = 0 Then
                AddIndex(kws, lstview, lstview1, -1)
            ElseIf n = 1 Then
                AddIndex1(kws, lstview, lstview1)
            Else
                AddIndex2(kws, lstview, lstview1, -1, -1)
            End If
        End If

        ' Each source follows one pattern: fetch an array, read a keyword from each element,
        ' filter it with checkgo, skip it if already listed, otherwise add it to both lists, index
        ' it and report it through GetStatus1. Every loop here starts at 1, so element 0 of an
        ' array is never read.
        Dim src = ckw.GetBaiduSrc(kws.Trim.ToLower)
        Dim i, j, ii, jj As Integer, kwname As String
        For i = 1 To UBound(src)
            ' Only elements 1 to 10 of this array are used, however many are returned.
            If i = 11 Then Exit For
            ' Once isdoing is false, the button and group box are re-enabled, the paused status is
            ' shown, savestate(n) records progress and the routine returns before the seed
            ' receives its "ok" tag.
            If isdoing = False Then
                MainForm.Button1.Text = "开始挖掘"
                MainForm.status1.Text = "已暂停"
                MainForm.Button1.Enabled = True
                MainForm.GroupBox4.Enabled = True
                savestate(n)
                Exit Sub
            End If
            kwname = ckw.GetBaiduKw(src(i)).Trim.ToLower

            If checkgo(kwname, n) = True Then
                If CheckInListview(kwname, lstview) = False Then
                    lstview.Items.Add(kwname)
                    lstview1.Items.Add(kwname)
                    If n = 0 Then
                        AddIndex(kwname, lstview, lstview1, -1)
                    ElseIf n = 1 Then
                        AddIndex1(kwname, lstview, lstview1)
                    Else
                        AddIndex2(kwname, lstview, lstview1, -1, -1)
                    End If
                    GetStatus1(kwname, lstview, n)
                End If
            End If
            ' DoEvents lets pending form events run between candidates, so any change they make to
            ' isdoing is seen by the next check.
            Application.DoEvents()
        Next

        src = ckw.GetYoudaoSrc(kws.Trim.ToLower)
        For j = 1 To UBound(src)
            If isdoing = False Then
                MainForm.Button1.Text = "开始挖掘"
                MainForm.status1.Text = "已暂停"
                MainForm.Button1.Enabled = True
                MainForm.GroupBox4.Enabled = True
                savestate(n)
                Exit Sub
            End If
            kwname = ckw.GetYoudaoKw(src(j)).Trim.ToLower
            If checkgo(kwname, n) = True Then
                If CheckInListview(kwname, lstview) = False Then
                    lstview.Items.Add(kwname)
                    lstview1.Items.Add(kwname)
                    If n = 0 Then
                        AddIndex(kwname, lstview, lstview1, -1)
                    ElseIf n = 1 Then
                        AddIndex1(kwname, lstview, lstview1)
                    Else
                        AddIndex2(kwname, lstview, lstview1, -1, -1)
                    End If
                    GetStatus1(kwname, lstview, n)
                End If
            End If
            Application.DoEvents()
        Next

        src = ckw.GetSogouSrc(kws.Trim.ToLower)
        For ii = 1 To UBound(src)
            If isdoing = False Then
                MainForm.Button1.Text = "开始挖掘"
                MainForm.status1.Text = "已暂停"
                MainForm.Button1.Enabled = True
                MainForm.GroupBox4.Enabled = True
                savestate(n)
                Exit Sub
            End If
            kwname = ckw.GetSogouKw(src(ii)).Trim.ToLower
            If checkgo(kwname, n) = True Then
                If CheckInListview(kwname, lstview) = False Then
                    lstview.Items.Add(kwname)
                    lstview1.Items.Add(kwname)
                    If n = 0 Then
                        AddIndex(kwname, lstview, lstview1, -1)
                    ElseIf n = 1 Then
                        AddIndex1(kwname, lstview, lstview1)
                    Else
                        AddIndex2(kwname, lstview, lstview1, -1, -1)
                    End If
                    GetStatus1(kwname, lstview, n)
                End If
            End If
            Application.DoEvents()
        Next

        src = ckw.GetGoogleSrc(kws.Trim.ToLower)
        For jj = 1 To UBound(src)
            If isdoing = False Then
                MainForm.Button1.Text = "开始挖掘"
                MainForm.status1.Text = "已暂停"
                MainForm.Button1.Enabled = True
                MainForm.GroupBox4.Enabled = True
                savestate(n)
                Exit Sub
            End If
            kwname = ckw.GetGoogleKw(src(jj)).Trim.ToLower
            If checkgo(kwname, n) = True Then
                If CheckInListview(kwname, lstview) = False Then
                    lstview.Items.Add(kwname)
                    lstview1.Items.Add(kwname)
                    If n = 0 Then
                        AddIndex(kwname, lstview, lstview1, -1)
                    ElseIf n = 1 Then
                        AddIndex1(kwname, lstview, lstview1)
                    Else
                        AddIndex2(kwname, lstview, lstview1, -1, -1)
                    End If
                    GetStatus1(kwname, lstview, n)
                End If
            End If
            Application.DoEvents()
        Next

        src = ckw.GetAlibabaSrc(kws.Trim.ToLower)
        For jj = 1 To UBound(src)
            If isdoing = False Then
                MainForm.Button1.Text = "开始挖掘"
                MainForm.status1.Text = "已暂停"
                MainForm.Button1.Enabled = True
                MainForm.GroupBox4.Enabled = True
                savestate(n)
                Exit Sub
            End If
            kwname = ckw.GetAlibabaKw(src(jj)).Trim.ToLower
            If checkgo(kwname, n) = True Then
                If CheckInListview(kwname, lstview) = False Then
                    lstview.Items.Add(kwname)
                    lstview1.Items.Add(kwname)
                    If n = 0 Then
                        AddIndex(kwname, lstview, lstview1, -1)
                    ElseIf n = 1 Then
                        AddIndex1(kwname, lstview, lstview1)
                    Else
                        AddIndex2(kwname, lstview, lstview1, -1, -1)
                    End If
                    GetStatus1(kwname, lstview, n)
                End If
            End If
            Application.DoEvents()
        Next

        src = ckw.GetAliSugSrc(kws.Trim.ToLower)
        For jj = 1 To UBound(src)
            If isdoing = False Then
                MainForm.Button1.Text = "开始挖掘"
                MainForm.status1.Text = "已暂停"
                MainForm.Button1.Enabled = True
                MainForm.GroupBox4.Enabled = True
                savestate(n)
                Exit Sub
            End If
            kwname = ckw.GetAliSugKw(src(jj)).Trim.ToLower
            If checkgo(kwname, n) = True Then
                If CheckInListview(kwname, lstview) = False Then
                    lstview.Items.Add(kwname)
                    lstview1.Items.Add(kwname)
                    If n = 0 Then
                        AddIndex(kwname, lstview, lstview1, -1)
                    ElseIf n = 1 Then
                        AddIndex1(kwname, lstview, lstview1)
                    Else
                        AddIndex2(kwname, lstview, lstview1, -1, -1)
                    End If
                    GetStatus1(kwname, lstview, n)
                End If
            End If
            Application.DoEvents()
        Next


        ' Only modes 0 and 1 query GetGoogleToolSrc, and only when IsGB2312 accepts the seed.
        If n < 2 Then
            If IsGB2312(kws) Then
                src = ckw.GetGoogleToolSrc(kws.Trim.ToLower)
                For jj = 1 To UBound(src)
                    If isdoing = False Then
                        MainForm.Button1.Text = "开始挖掘"
                        MainForm.status1.Text = "已暂停"
                        MainForm.Button1.Enabled = True
                        MainForm.GroupBox4.Enabled = True
                        savestate(n)
                        Exit Sub
                    End If
                    kwname = ckw.GetGoogleToolKw(src(jj)).Trim.ToLower
                    If checkgo(kwname, n) = True Then
                        If CheckInListview(kwname, lstview) = False Then
                            lstview.Items.Add(kwname)
                            lstview1.Items.Add(kwname)
                            If n = 0 Then
                                AddIndex(kwname, lstview, lstview1, -1)
                            ElseIf n = 1 Then
                                AddIndex1(kwname, lstview, lstview1)
                            Else
                                AddIndex2(kwname, lstview, lstview1, -1, -1)
                            End If
                            GetStatus1(kwname, lstview, n)
                        End If
                    End If
                    Application.DoEvents()
                Next
            End If
            ' The "ok" tag goes on the first list item, whatever its text.
            lstview.Items(0).Tag = "ok"
        Else
            ' In other modes the first item whose text equals the seed gets the "ok" tag, then the
            ' current texts of status2 to status4 are copied into cc.
            For i = 0 To lstview.Items.Count - 1
                If lstview.Items(i).Text = kws Then
                    lstview.Items(i).Tag = "ok"
                    Exit For
                End If
            Next
            cc(0) = MainForm.status2.Text
            cc(1) = MainForm.status3.Text
            cc(2) = MainForm.status4.Text
        End If
    End Sub

    ''' <summary>
    ''' In mode 0, expands every list item not yet processed through four sources. Terms appended
    ''' during a pass are expanded on a later pass. The routine ends when the status4 count reaches
    ''' the item count or when isdoing is cleared.
    ''' </summary>
    Public Sub GetRelatedMore(ByVal lstview As Windows.Forms.ListView, ByVal lstview1 As Windows.Forms.ListView)
        On Error Resume Next
        Dim ckw As New KwsBase.CKws, kws, kwname As String
        Dim src
        Dim i, j As Integer

Rescan:
        For i = 0 To lstview.Items.Count - 1
            ' The number before "/" in status4 counts items already processed. With "3/10" the
            ' test is i > 2, so indexes 0 to 2 are skipped and work resumes at the fourth item;
            ' late binding turns the text into a number here.
            If i > (Split(MainForm.status4.Text, "/")(0) - 1) Then
                kws = lstview.Items(i).Text.Trim.ToLower
                src = ckw.GetBaiduSrc(kws.Trim.ToLower)
                ' At most ten candidates come from this source, the same cap as in GetRelatedKws.
                For j = 1 To UBound(src)
                    If j = 11 Then Exit For
                    If isdoing = False Then
                        MainForm.Button1.Text = "开始挖掘"
                        MainForm.status1.Text = "已暂停"
                        MainForm.Button1.Enabled = True
                        MainForm.GroupBox4.Enabled = True
                        savestate(0)
                        Exit Sub
                    End If
                    kwname = ckw.GetBaiduKw(src(j)).Trim.ToLower
                    ' Called for every candidate with an empty first argument, so position i + 1
                    ' is shown even when nothing is added; the second call reports the keyword
                    ' that was added.
                    GetStatus2("", kws, i + 1, lstview)
                    If checkgo(kwname, 0) = True Then
                        If CheckInListview(kwname, lstview) = False Then
                            lstview.Items.Add(kwname)
                            lstview1.Items.Add(kwname)
                            AddIndex(kwname, lstview, lstview1, -1)
                            GetStatus2(kwname, kws, i + 1, lstview)
                        End If
                    End If
                    ' DoEvents runs only when j reaches 5, at most once per source per keyword,
                    ' and a source with fewer than five candidates never yields.
                    If j = 5 Then
                        Application.DoEvents()
                    End If
                Next

                src = ckw.GetSogouSrc(kws.Trim.ToLower)
                For j = 1 To UBound(src)
                    If isdoing = False Then
                        MainForm.Button1.Text = "开始挖掘"
                        MainForm.status1.Text = "已暂停"
                        MainForm.Button1.Enabled = True
                        MainForm.GroupBox4.Enabled = True
                        savestate(0)
                        Exit Sub
                    End If
                    kwname = ckw.GetSogouKw(src(j)).Trim.ToLower
                    GetStatus2("", kws, i + 1, lstview)
                    If checkgo(kwname, 0) = True Then
                        If CheckInListview(kwname, lstview) = False Then
                            lstview.Items.Add(kwname)
                            lstview1.Items.Add(kwname)
                            AddIndex(kwname, lstview, lstview1, -1)
                            GetStatus2(kwname, kws, i + 1, lstview)
                        End If
                    End If
                    If j = 5 Then
                        Application.DoEvents()
                    End If
                Next

                src = ckw.GetYoudaoSrc(kws.Trim.ToLower)
                For j = 1 To UBound(src)
                    If isdoing = False Then
                        MainForm.Button1.Text = "开始挖掘"
                        MainForm.status1.Text = "已暂停"
                        MainForm.Button1.Enabled = True
                        MainForm.GroupBox4.Enabled = True
                        savestate(0)
                        Exit Sub
                    End If
                    kwname = ckw.GetYoudaoKw(src(j)).Trim.ToLower
                    GetStatus2("", kws, i + 1, lstview)
                    If checkgo(kwname, 0) = True Then
                        If CheckInListview(kwname, lstview) = False Then
                            lstview.Items.Add(kwname)
                            lstview1.Items.Add(kwname)
                            AddIndex(kwname, lstview, lstview1, -1)
                            GetStatus2(kwname, kws, i + 1, lstview)
                        End If
                    End If
                    If j = 5 Then
                        Application.DoEvents()
                    End If
                Next

                ' Unlike the three loops above, this one calls GetStatus2 only after a keyword is
                ' added.
                src = ckw.GetAliSugSrc(kws.Trim.ToLower)
                For j = 1 To UBound(src)
                    If isdoing = False Then
                        MainForm.Button1.Text = "开始挖掘"
                        MainForm.status1.Text = "已暂停"
                        MainForm.Button1.Enabled = True
                        MainForm.GroupBox4.Enabled = True
                        savestate(0)
                        Exit Sub
                    End If
                    kwname = ckw.GetAliSugKw(src(j)).Trim.ToLower
                    If checkgo(kwname, 0) = True Then
                        If CheckInListview(kwname, lstview) = False Then
                            lstview.Items.Add(kwname)
                            lstview1.Items.Add(kwname)
                            AddIndex(kwname, lstview, lstview1, -1)
                            GetStatus2(kwname, kws, i + 1, lstview)
                        End If
                    End If
                    If j = 5 Then
                        Application.DoEvents()
                    End If
                Next
            End If
        Next
        ' A For loop fixes its upper bound when it starts, so keywords added during the pass are
        ' not visited. Jumping back to Rescan repeats the scan while the number before "/" in
        ' status4 is below the item count.
        If Split(MainForm.status4.Text, "/")(0) < lstview.Items.Count Then
            GoTo Rescan
        End If
        ' Every paused branch returns before this point, so the completed status is set only after
        ' the list has fully caught up.
        MainForm.Button1.Enabled = True
        MainForm.Button1.Text = "开始挖掘"
        MainForm.status1.Text = "已完成"
        MainForm.GroupBox4.Enabled = True
    End Sub

    ''' <summary>
    ''' Batch version for mode 1 that expands the list through GetBaiduSrc alone. Whenever the list
    ''' reaches the limit or a pass catches up, it exports the result, advances the txtkw counter,
    ''' and then either finishes or continues with the next seed from GetKws.
    ''' </summary>
    Public Sub GetRelatedMore1(ByVal lstview As Windows.Forms.ListView, ByVal lstview1 As Windows.Forms.ListView)
        On Error Resume Next
        Dim saved As Boolean
        ' kws_up starts as "" and is assigned again only in branches that exit right after, so
        ' every test of it below sees "".
        Dim ckw As New KwsBase.CKws, kws, kwname, kws_up As String, i As Integer
        Dim src As Object, j As Integer, nextkws$
        Dim limit As Long

        kws_up = ""
        ' limit comes from TextBox8: non-numeric text or 0 becomes 500000, while a negative number
        ' turns the cap off because the check below requires limit > 0.
        If IsNumeric(MainForm.TextBox8.Text) Then
            limit = MainForm.TextBox8.Text
            If limit = 0 Then limit = 500000
        Else
            limit = 500000
        End If

Rescan:
        For i = 0 To lstview.Items.Count - 1
            If limit > 0 Then
                ' This is checked before every item, so a batch ends as soon as the list holds
                ' limit keywords, even in the middle of a pass.
                If lstview.Items.Count >= limit Then
                    ' The ComboBox1 index picks the export: 0 text, 1 HTML, 2 spreadsheet, 3 none.
                    ' saved only decides which completion message is shown.
                    Select Case MainForm.ComboBox1.SelectedIndex
                        Case 3
                            saved = False
                        Case 0
                            saved = ExportData(lstview, "txt", 5)
                        Case 1
                            saved = ExportData(lstview, "htm", 5)
                        Case 2
                            saved = ExportData(lstview, "xls", 0)
                    End Select

                    ' Under late binding, string plus number is numeric addition, so "3" becomes
                    ' 4. The counter rises by one per exported batch and is reset to "1" once no
                    ' seed is left.
                    MainForm.txtkw.Text = MainForm.txtkw.Text + 1

                    ' An empty result means no seed is left and the whole run finishes here;
                    ' otherwise the list is emptied and GetMultiKws is called for the next seed.
                    nextkws = GetKws()
                    If nextkws = "" Then
                        ' A checked CheckBox6 suppresses the completion message; in the continuing
                        ' branches it makes the routine call TurboShutdown(1) instead.
                        If Not MainForm.CheckBox6.Checked Then
                            If saved Then
                                MsgBox("查询完毕，并已自动保存！", MsgBoxStyle.Information, "提示")
                            Else
                                MsgBox("查询完毕，未自动保存！", MsgBoxStyle.Information, "提示")
                            End If
                        End If
                        kws_up = GetKws()
                        MainForm.Button13.Text = "开始挖掘"
                        MainForm.Button13.Enabled = True
                        MainForm.status1.Text = "已完成"
                        oldkw(1) = ""
                        MainForm.txtkw.Text = "1"
                        MainForm.GroupBox6.Enabled = True
                        Exit Sub
                    Else
                        If nextkws <> "" Then lstview.Items.Clear()
                        MainForm.Button13.Text = "开始挖掘"
                        GetMultiKws()
                        ' kws_up is still "" here, so this branch always returns after GetMultiKws
                        ' and the For loop never continues over the cleared list.
                        If kws_up = "" Then
                            If MainForm.CheckBox6.Checked Then TurboShutdown(1)
                            Exit Sub
                        End If
                    End If
                End If
            End If
            ' Same resume rule as in GetRelatedMore: positions up to the status4 count are
            ' skipped.
            If i > (Split(MainForm.status4.Text, "/")(0) - 1) Then
                kws = lstview.Items(i).Text.Trim.ToLower
                src = ckw.GetBaiduSrc(kws.Trim.ToLower)
                For j = 1 To UBound(src)
                    If j = 11 Then Exit For
                    If isdoing = False Then
                        MainForm.Button13.Text = "开始挖掘"
                        MainForm.status1.Text = "已暂停"
                        MainForm.Button13.Enabled = True
                        MainForm.GroupBox6.Enabled = True
                        savestate(1)
                        Exit Sub
                    End If
                    kwname = ckw.GetBaiduKw(src(j)).Trim.ToLower
                    GetStatus2("", kws, i + 1, lstview)
                    If checkgo(kwname, 1) = True Then
                        If CheckInListview(kwname, lstview) = False Then
                            lstview.Items.Add(kwname)
                            ' New terms are added only to lstview here; lstview1 is passed to
                            ' AddIndex1 but receives no item directly.
                            AddIndex1(kwname, lstview, lstview1)
                            GetStatus2(kwname, kws, i + 1, lstview)
                        End If
                    End If
                    ' Unlike GetRelatedMore, DoEvents runs after every candidate.
                    Application.DoEvents()
                Next
            End If
        Next
        ' A For loop fixes its upper bound when it starts, so keywords added during the pass are
        ' not visited. Jumping back to Rescan rescans while the number before "/" in status4 is
        ' still below the item count.
        If Split(MainForm.status4.Text, "/")(0) < lstview.Items.Count Then
            GoTo Rescan
        End If
        ' Same export choice as in the limit branch above, listed in a different order; each index
        ' maps to the same format.
        Select Case MainForm.ComboBox1.SelectedIndex
            Case 3
                saved = False
            Case 2
                saved = ExportData(lstview, "xls", 0)
            Case 1
                saved = ExportData(lstview, "htm", 5)
            Case 0
                saved = ExportData(lstview, "txt", 5)
        End Select

        MainForm.txtkw.Text = MainForm.txtkw.Text + 1

        ' Reached when a pass catches up without hitting the limit, so the last, smaller batch is
        ' exported and the seed queue is advanced the same way.
        nextkws = GetKws()
        If nextkws = "" Then
            If Not MainForm.CheckBox6.Checked Then
                If saved Then
                    MsgBox("查询完毕，并已自动保存！", MsgBoxStyle.Information, "提示")
                Else
                    MsgBox("查询完毕，未自动保存！", MsgBoxStyle.Information, "提示")
                End If
            End If
            kws_up = GetKws()
            MainForm.status1.Text = "已完成"
            MainForm.Button13.Text = "开始挖掘"
            MainForm.Button13.Enabled = True
            oldkw(1) = ""
            MainForm.txtkw.Text = "1"
            MainForm.GroupBox6.Enabled = True
            Exit Sub
        Else
            If nextkws <> "" Then lstview.Items.Clear()
            MainForm.Button13.Text = "开始挖掘"
            GetMultiKws()
            ' When CheckBox6 is checked, TurboShutdown(1) is called after GetMultiKws, and then
            ' the routine returns.
            If MainForm.CheckBox6.Checked Then TurboShutdown(1)
        End If
    End Sub

End Module
