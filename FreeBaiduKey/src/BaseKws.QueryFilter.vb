' Narrows the rows of ListView33 on MainForm in place, in up to five passes, and each pass sees
' only the rows left by the passes before it. The first pass looks for the "#"-separated words of
' TextBox35 in each row's text, and ComboBox35 decides whether matching rows are kept or dropped.
' The next four passes compare one numeric column (subitems 2 to 5) with the number in TextBox34,
' TextBox33, TextBox32 and TextBox31 in turn, and each keeps rows that are greater than, less than
' or equal to it, as chosen in the paired combo box. Each pass first gathers row indices into the
' comma-joined string str and then removes those rows, so the indices are used up before the next
' pass gathers its own.
Partial Module BaseKws

    ''' <summary>
    ''' A pass leaves the list unchanged when its text box is empty or its combo box index matches
    ''' no case, including an index of -1 for no selection.
    ''' </summary>
    Public Sub Filter4()
        ' Any failing statement, such as a conversion of a cell that is not a number, is skipped,
        ' and execution carries on with the next statement. Rows are listed in the Else of each
        ' comparison, so such a row stays.
        On Error Resume Next
        
        Dim i As Integer
        Dim str As String = ""

        If MainForm.TextBox35.Text <> "" Then
            ' Case 0 keeps only rows that contain at least one word, and case 1 drops every row
            ' that contains one.
            Select Case MainForm.ComboBox35.SelectedIndex
                Case 0
                    For i = 0 To MainForm.ListView33.Items.Count - 1
                        ' Words are separated by "#", trimmed and lowercased, and empty words are
                        ' skipped. The row text is lowercased too.
                        Dim keysarr() As String = MainForm.TextBox35.Text.Trim.ToLower.Split("#")
                        For j = 0 To UBound(keysarr)
                            ' InStr gives a 1-based position or 0, and And with the Boolean test
                            ' leaves a non-zero value only when the word is non-empty and found.
                            If keysarr(j) <> "" And InStr(MainForm.ListView33.Items(i).Text.ToLower, keysarr(j)) Then
                                str = str & "," & i
                            End If
                        Next
                    Next

                    ' str has the form ",3,7", so element 0 is always empty and the loops start at
                    ' 1. With no match, str is "" and the loop does not run.
                    Dim kwarr = Split(str, ",")

                    For i = 0 To MainForm.ListView33.Items.Count - 1
                        MainForm.ListView33.Items(i).Checked = False
                    Next
                    For i = 1 To UBound(kwarr)
                        ' The Checked flag is used as a temporary keep mark. Any earlier check
                        ' state was cleared just above. A row matching several words is simply
                        ' marked again.
                        MainForm.ListView33.Items(CInt(kwarr(i))).Checked = True
                    Next

' Removing a row moves the later rows down one place, while the For bound was fixed when the loop
' started. So after each removal the scan restarts from row 0, and the loop ends when a full scan
' finds no unchecked row.
Recheck:
                    i = 0
                    For i = 0 To MainForm.ListView33.Items.Count - 1
                        If MainForm.ListView33.Items(i).Checked = False Then
                            MainForm.ListView33.Items.Remove(MainForm.ListView33.Items(i))
                            GoTo Recheck
                        End If
                    Next

                    ' The keep marks are cleared again, so rows leave this pass unchecked.
                    For i = 0 To MainForm.ListView33.Items.Count - 1
                        MainForm.ListView33.Items(i).Checked = False
                    Next
                Case 1
                    For i = 0 To MainForm.ListView33.Items.Count - 1
                        Dim keysarr() As String = MainForm.TextBox35.Text.Trim.ToLower.Split("#")
                        For j = 0 To UBound(keysarr)
                            If keysarr(j) <> "" And InStr(MainForm.ListView33.Items(i).Text.ToLower, keysarr(j)) > 0 Then
                                str = str & "," & i
                                ' Exit For stops at the first matching word, so each row index
                                ' enters str once and in ascending order, which the removal loop
                                ' below relies on.
                                Exit For
                            End If
                        Next
                    Next

                    Dim kwarr = Split(str, ",")

                    For i = 1 To UBound(kwarr)
                        ' The indices in str ascend, and each earlier removal moves the later rows
                        ' down by one, so the i-th index is shifted by i - 1. For ",3,7" the first
                        ' step removes row 3, and the second removes 7 - 2 + 1 = 6, where the old
                        ' row 7 now sits.
                        MainForm.ListView33.Items.Remove(MainForm.ListView33.Items(CInt(kwarr(i)) - i + 1))
                    Next
            End Select

        End If

        ' The reset keeps the word pass's indices, which refer to rows before its removals, from
        ' being removed a second time by the next removal loop.
        str = ""
        ' If the threshold is not numeric, str stays empty and this pass removes nothing.
        If MainForm.TextBox34.Text <> "" And IsNumeric(MainForm.TextBox34.Text) = True Then
            ' Index 0 keeps rows above the threshold, 1 keeps rows below it and 2 keeps rows equal
            ' to it. Each case collects every other row for removal.
            Select Case MainForm.ComboBox34.SelectedIndex
                Case 2
                    For i = 0 To MainForm.ListView33.Items.Count - 1
                        ' Cells that read "-" or are empty are never collected, so such rows
                        ' survive every numeric pass.
                        If MainForm.ListView33.Items(i).SubItems(2).Text <> "-" And MainForm.ListView33.Items(i).SubItems(2).Text <> "" Then
                            ' Thousands separators are stripped before conversion, so "12,345" is
                            ' compared as 12345. CLng rounds fractional values, so a threshold of
                            ' "10.6" is compared as 11.
                            If CLng(Replace(MainForm.ListView33.Items(i).SubItems(2).Text, ",", "")) = CLng(MainForm.TextBox34.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
                Case 0
                    For i = 0 To MainForm.ListView33.Items.Count - 1
                        If MainForm.ListView33.Items(i).SubItems(2).Text <> "-" And MainForm.ListView33.Items(i).SubItems(2).Text <> "" Then
                            ' With a threshold of 100, a cell of 100 is not greater, so its row is
                            ' collected and removed. Equality alone keeps a row only in case 2.
                            If CLng(Replace(MainForm.ListView33.Items(i).SubItems(2).Text, ",", "")) > CLng(MainForm.TextBox34.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
                Case 1
                    For i = 0 To MainForm.ListView33.Items.Count - 1
                        If MainForm.ListView33.Items(i).SubItems(2).Text <> "-" And MainForm.ListView33.Items(i).SubItems(2).Text <> "" Then
                            If CLng(Replace(MainForm.ListView33.Items(i).SubItems(2).Text, ",", "")) < CLng(MainForm.TextBox34.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
            End Select
        End If

        Dim arr = Split(str, ",")

        For i = 1 To UBound(arr)
            ' This is the same shift as in the word pass: each earlier removal has moved the
            ' target row down one place.
            MainForm.ListView33.Items.Remove(MainForm.ListView33.Items(CInt(arr(i)) - i + 1))
        Next

        str = ""
        ' The second numeric pass applies the same rules to subitem 3, against TextBox33 and
        ' ComboBox33.
        If MainForm.TextBox33.Text <> "" And IsNumeric(MainForm.TextBox33.Text) = True Then
            Select Case MainForm.ComboBox33.SelectedIndex
                Case 2
                    For i = 0 To MainForm.ListView33.Items.Count - 1
                        If MainForm.ListView33.Items(i).SubItems(3).Text <> "-" And MainForm.ListView33.Items(i).SubItems(3).Text <> "" Then
                            If CLng(Replace(MainForm.ListView33.Items(i).SubItems(3).Text, ",", "")) = CLng(MainForm.TextBox33.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
                Case 0
                    For i = 0 To MainForm.ListView33.Items.Count - 1
                        If MainForm.ListView33.Items(i).SubItems(3).Text <> "-" And MainForm.ListView33.Items(i).SubItems(3).Text <> "" Then
                            If CLng(Replace(MainForm.ListView33.Items(i).SubItems(3).Text, ",", "")) > CLng(MainForm.TextBox33.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
                Case 1
                    For i = 0 To MainForm.ListView33.Items.Count - 1
                        If MainForm.ListView33.Items(i).SubItems(3).Text <> "-" And MainForm.ListView33.Items(i).SubItems(3).Text <> "" Then
                            If CLng(Replace(MainForm.ListView33.Items(i).SubItems(3).Text, ",", "")) < CLng(MainForm.TextBox33.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
            End Select
        End If

        arr = Split(str, ",")

        For i = 1 To UBound(arr)
            MainForm.ListView33.Items.Remove(MainForm.ListView33.Items(CInt(arr(i)) - i + 1))
        Next

        str = ""
        ' The third numeric pass applies the same rules to subitem 4, against TextBox32 and
        ' ComboBox32.
        If MainForm.TextBox32.Text <> "" And IsNumeric(MainForm.TextBox32.Text) = True Then
            Select Case MainForm.ComboBox32.SelectedIndex
                Case 2
                    For i = 0 To MainForm.ListView33.Items.Count - 1
                        If MainForm.ListView33.Items(i).SubItems(4).Text <> "-" And MainForm.ListView33.Items(i).SubItems(4).Text <> "" Then
                            If CLng(Replace(MainForm.ListView33.Items(i).SubItems(4).Text, ",", "")) = CLng(MainForm.TextBox32.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
                Case 0
                    For i = 0 To MainForm.ListView33.Items.Count - 1
                        If MainForm.ListView33.Items(i).SubItems(4).Text <> "-" And MainForm.ListView33.Items(i).SubItems(4).Text <> "" Then
                            If CLng(Replace(MainForm.ListView33.Items(i).SubItems(4).Text, ",", "")) > CLng(MainForm.TextBox32.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
                Case 1
                    For i = 0 To MainForm.ListView33.Items.Count - 1
                        If MainForm.ListView33.Items(i).SubItems(4).Text <> "-" And MainForm.ListView33.Items(i).SubItems(4).Text <> "" Then
                            If CLng(Replace(MainForm.ListView33.Items(i).SubItems(4).Text, ",", "")) < CLng(MainForm.TextBox32.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
            End Select
        End If

        arr = Split(str, ",")

        For i = 1 To UBound(arr)
            MainForm.ListView33.Items.Remove(MainForm.ListView33.Items(CInt(arr(i)) - i + 1))
        Next

        str = ""
        ' The fourth pass checks subitem 5, and unlike the other passes it converts with CDbl, so
        ' values such as "3.25" are compared without being rounded to whole numbers.
        If MainForm.TextBox31.Text <> "" And IsNumeric(MainForm.TextBox31.Text) = True Then
            Select Case MainForm.ComboBox31.SelectedIndex
                Case 2
                    For i = 0 To MainForm.ListView33.Items.Count - 1
                        If MainForm.ListView33.Items(i).SubItems(5).Text <> "-" And MainForm.ListView33.Items(i).SubItems(5).Text <> "" Then
                            If CDbl(Replace(MainForm.ListView33.Items(i).SubItems(5).Text, ",", "")) = CDbl(MainForm.TextBox31.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
                Case 0
                    For i = 0 To MainForm.ListView33.Items.Count - 1
                        If MainForm.ListView33.Items(i).SubItems(5).Text <> "-" And MainForm.ListView33.Items(i).SubItems(5).Text <> "" Then
                            If CDbl(Replace(MainForm.ListView33.Items(i).SubItems(5).Text, ",", "")) > CDbl(MainForm.TextBox31.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
                Case 1
                    For i = 0 To MainForm.ListView33.Items.Count - 1
                        If MainForm.ListView33.Items(i).SubItems(5).Text <> "-" And MainForm.ListView33.Items(i).SubItems(5).Text <> "" Then
                            If CDbl(Replace(MainForm.ListView33.Items(i).SubItems(5).Text, ",", "")) < CDbl(MainForm.TextBox31.Text) Then
                            Else
                                str = str & "," & i
                            End If
                        End If
                    Next
            End Select
        End If

        arr = Split(str, ",")

        ' After this last removal, the list holds only the rows that passed every filter whose
        ' text box was filled in.
        For i = 1 To UBound(arr)
            MainForm.ListView33.Items.Remove(MainForm.ListView33.Items(CInt(arr(i)) - i + 1))
        Next
    End Sub

End Module
