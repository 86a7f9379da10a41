' Narrows the rows of MainForm.ListView7 in place, using settings read from MainForm: a
' "#"-separated word list with a mode, then four numeric thresholds, each checked against one
' subitem column. The stages run in a fixed order, and each removes its rows before the next one
' scans, so later stages see only the rows that survived. Most stages gather row indices into a
' comma-led string, split it, and remove rows by index with an offset that makes up for earlier
' removals. Keyword mode 0 instead marks the rows to keep with their checkboxes and then sweeps
' away every unchecked row. Nothing is returned; the trimmed list is the result.
Partial Module BaseKws
    Public Sub Filter2()
        ' A failing conversion or index does not stop the filter; execution goes on with the next
        ' statement. Rows are listed in the Else of each comparison, so a row whose cell is missing
        ' or won't convert stays, as in Filter1.
        On Error Resume Next
        Dim i, k As Integer
        ' Indices collect here as ",i,j". The leading comma makes element 0 of the split empty,
        ' which is why every loop over arr starts at 1.
        Dim str As String = ""
        Dim arr, keysarr
        ' Text made only of spaces passes this test but trims to a single empty word, which is
        ' skipped. In that case mode 0 keeps only rows that were already checked, and mode 1
        ' removes nothing.
        If MainForm.TextBox21.Text <> "" Then
            Select Case MainForm.ComboBox21.SelectedIndex
                Case 0 '不包含
                    For i = 0 To MainForm.ListView7.Items.Count - 1
                        ' Words are separated by "#", so "a#b" gives two words. An empty word, as
                        ' in "a##b", would be found at position 1 of any text, so it is skipped.
                        ' Rows are lowercased like the words.
                        keysarr = MainForm.TextBox21.Text.Trim.ToLower.Split("#")
                        For k = 0 To UBound(keysarr)
                            ' This And does not short-circuit. The Boolean becomes -1 or 0 and is
                            ' combined bitwise with the InStr position, so the test is nonzero
                            ' only when the word is non-empty and found. With no Exit For, a row
                            ' matching two words is listed twice; that does no harm, since
                            ' checking a row twice changes nothing.
                            If keysarr(k) <> "" And InStr(MainForm.ListView7.Items(i).Text.ToLower, keysarr(k)) Then
                                str = str & "," & i
                            End If
                        Next
                    Next
                    arr = Split(str, ",")
                    ' Rows containing any word get checked. The check mark is the only record of
                    ' which rows the sweep below keeps.
                    For i = 1 To UBound(arr)
                        MainForm.ListView7.Items(CInt(arr(i))).Checked = True
                    Next
' A removal shifts later rows down while the For bound stays fixed, so the scan restarts from 0
' after each removal. It ends when a full pass finds every row checked. A row that was already
' checked before Filter2 ran survives too.
Recheck:
                    i = 0
                    For i = 0 To MainForm.ListView7.Items.Count - 1
                        If Not MainForm.ListView7.Items(i).Checked Then
                            MainForm.ListView7.Items.Remove(MainForm.ListView7.Items(i))
                            GoTo Recheck
                        End If
                    Next
                    ' Clearing the marks stops them from showing in the list or carrying into a
                    ' later run.
                    For i = 0 To MainForm.ListView7.Items.Count - 1
                        MainForm.ListView7.Items(i).Checked = False
                    Next
                Case 1 '包含
                    For i = 0 To MainForm.ListView7.Items.Count - 1
                        keysarr = MainForm.TextBox21.Text.Trim.ToLower.Split("#")
                        For k = 0 To UBound(keysarr)
                            ' Exit For lists each row at most once. The removal below needs the
                            ' indices to be distinct and ascending, which the outer loop's order
                            ' guarantees.
                            If keysarr(k) <> "" And InStr(MainForm.ListView7.Items(i).Text.ToLower, keysarr(k)) > 0 Then
                                str = str & "," & i
                                Exit For
                            End If
                        Next
                    Next
                    arr = Split(str, ",")
                    For i = 1 To UBound(arr)
                        ' Each earlier removal shifts later rows down by one, so the i-th listed
                        ' index is reduced by i-1. Example: str ",2,5" removes row 2 first, then
                        ' row 5-2+1 = 4, which is the original row 5.
                        MainForm.ListView7.Items.Remove(MainForm.ListView7.Items(CInt(arr(i)) - i + 1))
                    Next
            End Select
        End If
        str = ""
        ' A non-numeric threshold skips this stage. The keyword stage has already made its
        ' removals either way.
        If MainForm.TextBox22.Text <> "" And IsNumeric(MainForm.TextBox22.Text) Then
            ' SelectedIndex 0 keeps rows greater than the threshold, 1 keeps rows less than it,
            ' and 2 keeps equal rows. Any other index lists nothing, so this stage removes
            ' nothing.
            Select Case MainForm.ComboBox22.SelectedIndex
                Case 2 '等于
                    For i = 0 To MainForm.ListView7.Items.Count - 1
                        ' Cells holding "-" or nothing are never listed, so those rows stay
                        ' whatever the threshold is.
                        If MainForm.ListView7.Items(i).SubItems(1).Text <> "-" And MainForm.ListView7.Items(i).SubItems(1).Text <> "" Then
                            ' Thousands commas are stripped first, so "12,345" reads as 12345.
                            ' CLng rounds fractional text to a whole number, with halves going to
                            ' even, so a threshold of "2.5" compares as 2 and "3.5" as 4.
                            If CLng(Replace(MainForm.ListView7.Items(i).SubItems(1).Text, ",", "")) = CLng(MainForm.TextBox22.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
                Case 0 '大于
                    For i = 0 To MainForm.ListView7.Items.Count - 1
                        If MainForm.ListView7.Items(i).SubItems(1).Text <> "-" And MainForm.ListView7.Items(i).SubItems(1).Text <> "" Then
                            If CLng(Replace(MainForm.ListView7.Items(i).SubItems(1).Text, ",", "")) > CLng(MainForm.TextBox22.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
                Case 1 '小于
                    For i = 0 To MainForm.ListView7.Items.Count - 1
                        If MainForm.ListView7.Items(i).SubItems(1).Text <> "-" And MainForm.ListView7.Items(i).SubItems(1).Text <> "" Then
                            If CLng(Replace(MainForm.ListView7.Items(i).SubItems(1).Text, ",", "")) < CLng(MainForm.TextBox22.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
            End Select
        End If
        ' This sits after End If, so it also runs when the stage was skipped. Split of an empty
        ' string gives one empty element, UBound is 0, and the loop does nothing.
        arr = Split(str, ",")
        For i = 1 To UBound(arr)
            ' Same offset arithmetic as the keyword removal: the indices were listed in ascending
            ' order by one scan.
            MainForm.ListView7.Items.Remove(MainForm.ListView7.Items(CInt(arr(i)) - i + 1))
        Next
        str = ""
        ' Same pattern for the second subitem column, applied only to rows that survived the
        ' first-column stage.
        If MainForm.TextBox23.Text <> "" And IsNumeric(MainForm.TextBox23.Text) Then
            Select Case MainForm.ComboBox23.SelectedIndex
                Case 2 '等于
                    For i = 0 To MainForm.ListView7.Items.Count - 1
                        If MainForm.ListView7.Items(i).SubItems(2).Text <> "-" And MainForm.ListView7.Items(i).SubItems(2).Text <> "" Then
                            If CLng(Replace(MainForm.ListView7.Items(i).SubItems(2).Text, ",", "")) = CLng(MainForm.TextBox23.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
                Case 0 '大于
                    For i = 0 To MainForm.ListView7.Items.Count - 1
                        If MainForm.ListView7.Items(i).SubItems(2).Text <> "-" And MainForm.ListView7.Items(i).SubItems(2).Text <> "" Then
                            If CLng(Replace(MainForm.ListView7.Items(i).SubItems(2).Text, ",", "")) > CLng(MainForm.TextBox23.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
                Case 1 '小于
                    For i = 0 To MainForm.ListView7.Items.Count - 1
                        If MainForm.ListView7.Items(i).SubItems(2).Text <> "-" And MainForm.ListView7.Items(i).SubItems(2).Text <> "" Then
                            If CLng(Replace(MainForm.ListView7.Items(i).SubItems(2).Text, ",", "")) < CLng(MainForm.TextBox23.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
            End Select
        End If
        arr = Split(str, ",")
        For i = 1 To UBound(arr)
            MainForm.ListView7.Items.Remove(MainForm.ListView7.Items(CInt(arr(i)) - i + 1))
        Next
        str = ""
        ' Same pattern again for the third subitem column.
        If MainForm.TextBox24.Text <> "" And IsNumeric(MainForm.TextBox24.Text) Then
            Select Case MainForm.ComboBox24.SelectedIndex
                Case 2 '等于
                    For i = 0 To MainForm.ListView7.Items.Count - 1
                        If MainForm.ListView7.Items(i).SubItems(3).Text <> "-" And MainForm.ListView7.Items(i).SubItems(3).Text <> "" Then
                            If CLng(Replace(MainForm.ListView7.Items(i).SubItems(3).Text, ",", "")) = CLng(MainForm.TextBox24.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
                Case 0 '大于
                    For i = 0 To MainForm.ListView7.Items.Count - 1
                        If MainForm.ListView7.Items(i).SubItems(3).Text <> "-" And MainForm.ListView7.Items(i).SubItems(3).Text <> "" Then
                            If CLng(Replace(MainForm.ListView7.Items(i).SubItems(3).Text, ",", "")) > CLng(MainForm.TextBox24.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
                Case 1 '小于
                    For i = 0 To MainForm.ListView7.Items.Count - 1
                        If MainForm.ListView7.Items(i).SubItems(3).Text <> "-" And MainForm.ListView7.Items(i).SubItems(3).Text <> "" Then
                            If CLng(Replace(MainForm.ListView7.Items(i).SubItems(3).Text, ",", "")) < CLng(MainForm.TextBox24.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
            End Select
        End If
        arr = Split(str, ",")
        For i = 1 To UBound(arr)
            MainForm.ListView7.Items.Remove(MainForm.ListView7.Items(CInt(arr(i)) - i + 1))
        Next
        str = ""
        If MainForm.TextBox25.Text <> "" And IsNumeric(MainForm.TextBox25.Text) Then
            Select Case MainForm.ComboBox25.SelectedIndex
                Case 2 '等于
                    For i = 0 To MainForm.ListView7.Items.Count - 1
                        If MainForm.ListView7.Items(i).SubItems(4).Text <> "-" And MainForm.ListView7.Items(i).SubItems(4).Text <> "" Then
                            ' This column uses CDbl instead of CLng, so fractional values are
                            ' compared without rounding: 0.25 stays less than 0.5.
                            If CDbl(Replace(MainForm.ListView7.Items(i).SubItems(4).Text, ",", "")) = CDbl(MainForm.TextBox25.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
                Case 0 '大于
                    For i = 0 To MainForm.ListView7.Items.Count - 1
                        If MainForm.ListView7.Items(i).SubItems(4).Text <> "-" And MainForm.ListView7.Items(i).SubItems(4).Text <> "" Then
                            If CDbl(Replace(MainForm.ListView7.Items(i).SubItems(4).Text, ",", "")) > CDbl(MainForm.TextBox25.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
                Case 1 '小于
                    For i = 0 To MainForm.ListView7.Items.Count - 1
                        If MainForm.ListView7.Items(i).SubItems(4).Text <> "-" And MainForm.ListView7.Items(i).SubItems(4).Text <> "" Then
                            If CDbl(Replace(MainForm.ListView7.Items(i).SubItems(4).Text, ",", "")) < CDbl(MainForm.TextBox25.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
            End Select
        End If
        ' After this last removal, ListView7 holds only the rows that passed every active stage.
        arr = Split(str, ",")
        For i = 1 To UBound(arr)
            MainForm.ListView7.Items.Remove(MainForm.ListView7.Items(CInt(arr(i)) - i + 1))
        Next
    End Sub
End Module
