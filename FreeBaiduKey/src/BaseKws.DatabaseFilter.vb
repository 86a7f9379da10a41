' Narrows the rows of ListView22 in place with up to five filters run in a fixed order, each
' working on the rows the previous one left. First a keyword filter splits TextBox27 on '#' and,
' depending on ComboBox16, either keeps only rows containing some term or removes them. Then four
' numeric filters compare columns 2 to 5 with TextBox26, TextBox20, TextBox19 and TextBox18, with
' ComboBox15 down to ComboBox12 choosing greater (0), less (1) or equal (2). A row is removed when
' it fails the chosen test. Each filter collects row indexes in a comma-prefixed string and then
' removes those rows in one pass, so the string is cleared before each filter.
Partial Module BaseKws
    Sub Filter3()
        ' Any runtime error, such as text that will not convert to a number, moves on to the next
        ' statement, so a bad row or limit does not stop the filter. Rows are listed in the Else of
        ' each comparison, so a row whose cell won't convert stays.
        On Error Resume Next


        ' str collects row indexes as ",i" pieces, so it starts with a comma and Split leaves an
        ' empty element 0, which is why every loop over the split indexes starts at 1.
        Dim str As String = ""
        ' tmp is reused, first for the array of search terms and then for each split list of
        ' indexes.
        Dim tmp As Object

        '关键词
        If MainForm.TextBox27.Text <> "" Then
            ' SelectedIndex 0 keeps rows that contain at least one term and 1 removes them; any
            ' other index, including -1 when nothing is selected, leaves the list unchanged.
            Select Case MainForm.ComboBox16.SelectedIndex
                Case 0
                    For i As Integer = 0 To MainForm.ListView22.Items.Count - 1
                        ' The whole box is trimmed and lowercased before splitting, but each term
                        ' keeps its own spaces: "a # b" gives the terms "a " and " b".
                        tmp = MainForm.TextBox27.Text.Trim.ToLower.Split("#"c)
                        For j As Integer = 0 To UBound(tmp)
                            ' If "##" produces an empty term, InStr returns its start position, so
                            ' that term is skipped. Rows are lowercased like the terms.
                            If tmp(j) <> "" And InStr(MainForm.ListView22.Items(i).Text.ToLower, tmp(j)) <> 0 Then
                                str = str & "," & i
                            End If
                        Next
                    Next
                    ' Rows are marked through their Checked flags, so a row matched by several
                    ' terms is still marked only once. Rows the user checked are unmarked first.
                    For i As Integer = 0 To MainForm.ListView22.Items.Count - 1
                        MainForm.ListView22.Items(i).Checked = False
                    Next
                    tmp = Split(str, ",")
                    For i As Integer = 1 To UBound(tmp)
                        MainForm.ListView22.Items(CInt(tmp(i))).Checked = True
                    Next
' Each removal shifts the later rows down and lowers Count, but the For bound was fixed when the
' loop began, so the scan restarts from row 0 rather than skipping the row that moved into the gap
' or reading past the end.
Recheck:
                    For i As Integer = 0 To MainForm.ListView22.Items.Count - 1
                        If MainForm.ListView22.Items(i).Checked = False Then
                            MainForm.ListView22.Items.Remove(MainForm.ListView22.Items(i))
                            GoTo Recheck
                        End If
                    Next
                    ' Clears the marks again so the rows that remain end up unchecked.
                    For i As Integer = 0 To MainForm.ListView22.Items.Count - 1
                        MainForm.ListView22.Items(i).Checked = False
                    Next
                Case 1
                    For i As Integer = 0 To MainForm.ListView22.Items.Count - 1
                        tmp = MainForm.TextBox27.Text.Trim.ToLower.Split("#"c)
                        For j As Integer = 0 To UBound(tmp)
                            If tmp(j) <> "" And InStr(MainForm.ListView22.Items(i).Text.ToLower, tmp(j)) > 0 Then
                                str = str & "," & i
                                ' Stops at the first matching term so each row is listed once; a
                                ' repeated index would make the loop below remove an extra row.
                                Exit For
                            End If
                        Next
                    Next
                    tmp = Split(str, ",")
                    For i As Integer = 1 To UBound(tmp)
                        ' Indexes are ascending and each earlier removal shifts later rows down by
                        ' one, so i - 1 is subtracted. For ",2,5", i=1 removes row 2, then i=2
                        ' removes row 5 - 2 + 1 = 4, which is the original row 5.
                        MainForm.ListView22.Items.Remove(MainForm.ListView22.Items(CInt(tmp(i)) - i + 1))
                    Next
            End Select
        End If

        ' Reset so indexes from the keyword pass are not removed a second time here.
        str = ""
        ' A blank or non-numeric limit skips this filter. Cells showing "-" or nothing are never
        ' listed, so such rows survive every numeric filter.
        If MainForm.TextBox26.Text <> "" And IsNumeric(MainForm.TextBox26.Text) Then
            Select Case MainForm.ComboBox15.SelectedIndex
                Case 2
                    For i As Integer = 0 To MainForm.ListView22.Items.Count - 1
                        If MainForm.ListView22.Items(i).SubItems(2).Text <> "-" And MainForm.ListView22.Items(i).SubItems(2).Text <> "" Then
                            ' Thousands separators are stripped before conversion, so the cell
                            ' "12,345" compares as 12345. The Then branch is empty and the work is
                            ' in Else, so only rows not equal to the limit are listed for removal.
                            If CLng(Replace(MainForm.ListView22.Items(i).SubItems(2).Text, ",", "")) = CLng(MainForm.TextBox26.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
                Case 0
                    For i As Integer = 0 To MainForm.ListView22.Items.Count - 1
                        If MainForm.ListView22.Items(i).SubItems(2).Text <> "-" And MainForm.ListView22.Items(i).SubItems(2).Text <> "" Then
                            ' Index 0 keeps rows strictly greater than the limit; a row equal to
                            ' the limit is removed.
                            If CLng(Replace(MainForm.ListView22.Items(i).SubItems(2).Text, ",", "")) > CLng(MainForm.TextBox26.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
                Case 1
                    For i As Integer = 0 To MainForm.ListView22.Items.Count - 1
                        If MainForm.ListView22.Items(i).SubItems(2).Text <> "-" And MainForm.ListView22.Items(i).SubItems(2).Text <> "" Then
                            ' Index 1 keeps rows strictly less than the limit; a row equal to the
                            ' limit is removed.
                            If CLng(Replace(MainForm.ListView22.Items(i).SubItems(2).Text, ",", "")) < CLng(MainForm.TextBox26.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
            End Select
        End If
        ' When nothing was listed, Split of "" gives a single empty element, UBound is 0 and no
        ' row is removed. This pass also runs when the filter above was skipped.
        tmp = Split(str, ",")
        For i As Integer = 1 To UBound(tmp)
            MainForm.ListView22.Items.Remove(MainForm.ListView22.Items(CInt(tmp(i)) - i + 1))
        Next

        str = ""
        ' The same three-way filter as above, on column 3 with TextBox20 and ComboBox14.
        If MainForm.TextBox20.Text <> "" And IsNumeric(MainForm.TextBox20.Text) Then
            Select Case MainForm.ComboBox14.SelectedIndex
                Case 2
                    For i As Integer = 0 To MainForm.ListView22.Items.Count - 1
                        If MainForm.ListView22.Items(i).SubItems(3).Text <> "-" And MainForm.ListView22.Items(i).SubItems(3).Text <> "" Then
                            If CLng(Replace(MainForm.ListView22.Items(i).SubItems(3).Text, ",", "")) = CLng(MainForm.TextBox20.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
                Case 0
                    For i As Integer = 0 To MainForm.ListView22.Items.Count - 1
                        If MainForm.ListView22.Items(i).SubItems(3).Text <> "-" And MainForm.ListView22.Items(i).SubItems(3).Text <> "" Then
                            If CLng(Replace(MainForm.ListView22.Items(i).SubItems(3).Text, ",", "")) > CLng(MainForm.TextBox20.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
                Case 1
                    For i As Integer = 0 To MainForm.ListView22.Items.Count - 1
                        If MainForm.ListView22.Items(i).SubItems(3).Text <> "-" And MainForm.ListView22.Items(i).SubItems(3).Text <> "" Then
                            If CLng(Replace(MainForm.ListView22.Items(i).SubItems(3).Text, ",", "")) < CLng(MainForm.TextBox20.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
            End Select
        End If
        ' Removes the listed rows with the same shift by i - 1, so column 4 is tested only on the
        ' rows that remain.
        tmp = Split(str, ",")
        For i As Integer = 1 To UBound(tmp)
            MainForm.ListView22.Items.Remove(MainForm.ListView22.Items(CInt(tmp(i)) - i + 1))
        Next

        str = ""
        ' The same filter on column 4 with TextBox19 and ComboBox13.
        If MainForm.TextBox19.Text <> "" And IsNumeric(MainForm.TextBox19.Text) Then
            Select Case MainForm.ComboBox13.SelectedIndex
                Case 2
                    For i As Integer = 0 To MainForm.ListView22.Items.Count - 1
                        If MainForm.ListView22.Items(i).SubItems(4).Text <> "-" And MainForm.ListView22.Items(i).SubItems(4).Text <> "" Then
                            If CLng(Replace(MainForm.ListView22.Items(i).SubItems(4).Text, ",", "")) = CLng(MainForm.TextBox19.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
                Case 0
                    For i As Integer = 0 To MainForm.ListView22.Items.Count - 1
                        If MainForm.ListView22.Items(i).SubItems(4).Text <> "-" And MainForm.ListView22.Items(i).SubItems(4).Text <> "" Then
                            If CLng(Replace(MainForm.ListView22.Items(i).SubItems(4).Text, ",", "")) > CLng(MainForm.TextBox19.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
                Case 1
                    For i As Integer = 0 To MainForm.ListView22.Items.Count - 1
                        If MainForm.ListView22.Items(i).SubItems(4).Text <> "-" And MainForm.ListView22.Items(i).SubItems(4).Text <> "" Then
                            If CLng(Replace(MainForm.ListView22.Items(i).SubItems(4).Text, ",", "")) < CLng(MainForm.TextBox19.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
            End Select
        End If
        tmp = Split(str, ",")
        For i As Integer = 1 To UBound(tmp)
            MainForm.ListView22.Items.Remove(MainForm.ListView22.Items(CInt(tmp(i)) - i + 1))
        Next

        str = ""
        ' Column 5 with TextBox18 and ComboBox12 converts with CDbl instead of CLng, so fractional
        ' values such as 0.75 compare exactly, while the filters above round fractions to whole
        ' numbers through CLng.
        If MainForm.TextBox18.Text <> "" And IsNumeric(MainForm.TextBox18.Text) Then
            Select Case MainForm.ComboBox12.SelectedIndex
                Case 2
                    For i As Integer = 0 To MainForm.ListView22.Items.Count - 1
                        If MainForm.ListView22.Items(i).SubItems(5).Text <> "-" And MainForm.ListView22.Items(i).SubItems(5).Text <> "" Then
                            If CDbl(Replace(MainForm.ListView22.Items(i).SubItems(5).Text, ",", "")) = CDbl(MainForm.TextBox18.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
                Case 0
                    For i As Integer = 0 To MainForm.ListView22.Items.Count - 1
                        If MainForm.ListView22.Items(i).SubItems(5).Text <> "-" And MainForm.ListView22.Items(i).SubItems(5).Text <> "" Then
                            If CDbl(Replace(MainForm.ListView22.Items(i).SubItems(5).Text, ",", "")) > CDbl(MainForm.TextBox18.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
                Case 1
                    For i As Integer = 0 To MainForm.ListView22.Items.Count - 1
                        If MainForm.ListView22.Items(i).SubItems(5).Text <> "-" And MainForm.ListView22.Items(i).SubItems(5).Text <> "" Then
                            If CDbl(Replace(MainForm.ListView22.Items(i).SubItems(5).Text, ",", "")) < CDbl(MainForm.TextBox18.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
            End Select
        End If
        ' Removes the rows that failed the column 5 test, leaving only rows that passed all five
        ' filters.
        tmp = Split(str, ",")
        For i As Integer = 1 To UBound(tmp)
            MainForm.ListView22.Items.Remove(MainForm.ListView22.Items(CInt(tmp(i)) - i + 1))
        Next

    End Sub

End Module
