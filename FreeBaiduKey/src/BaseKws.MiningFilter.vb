' Rebuilds ListView22 as a copy of ListView23, and narrows the rows of ListView1 in place using a
' keyword test and up to four numeric thresholds read from MainForm's text boxes and combo boxes.
' Filter1 runs its stages in a fixed order: keywords, then subitems 1, 2, 3 and 4. Each stage
' works on whatever rows the previous stage left. Each stage gathers row indices into a
' comma-joined string with a leading comma, splits it, and removes rows from the lowest index up,
' shifting each index by the number already removed. Both procedures use On Error Resume Next, so
' a failing statement is skipped rather than stopping the run.
Imports seoindex
Imports baiduindex

Partial Module BaseKws

    ''' <summary>
    ''' Empties ListView22 and refills it row by row from ListView23, copying each row's text and
    ''' subitems 1 through 6.
    ''' </summary>
    Public Sub ResetListview22()
        On Error Resume Next

        ' With a sorter set, each Add would re-sort the list, and Items.Item(i) in the inner loop
        ' could then point at a different row than the one just added.
        MainForm.ListView22.ListViewItemSorter = Nothing
        MainForm.ListView22.Items.Clear()
        Dim i As Integer, j As Integer
        For i = 0 To MainForm.ListView23.Items.Count - 1
            MainForm.ListView22.Items.Add(MainForm.ListView23.Items.Item(i).Text)
            For j = 1 To 6
                ' If a source row has fewer than seven subitems, the failing Add is skipped under
                ' On Error Resume Next and that row simply gets fewer columns.
                MainForm.ListView22.Items.Item(i).SubItems.Add(MainForm.ListView23.Items.Item(i).SubItems.Item(j).Text)
            Next
            ' Lets the form repaint and handle input between rows during a long copy.
            My.Application.DoEvents()
        Next
    End Sub

    ''' <summary>
    ''' A stage is skipped when its text box is empty, and the numeric stages are also skipped when
    ''' the text is not numeric.
    ''' </summary>
    Public Sub Filter1()
        On Error Resume Next


        Dim i As Integer, j As Integer
        Dim arrTemp As Object


        Dim arrTempRes As Object

        Dim strTemp As String = ""
        ' The text holds words separated by "#". Trim and ToLower act on the whole string, so only
        ' the outer spaces go; the rows are lowercased for the test and empty words are skipped.
        If MainForm.TextBox3.Text <> "" Then

            ' Index 0 keeps only rows whose text contains at least one word, and index 1 removes
            ' those rows; any other index leaves the list as it is.
            Select Case MainForm.ComboBox3.SelectedIndex

                Case 0


                    ' The split is redone for every row but gives the same array each time.
                    For i = 0 To MainForm.ListView1.Items.Count - 1

                        arrTemp = MainForm.TextBox3.Text.Trim.ToLower.Split("#")
                        For j = 0 To UBound(arrTemp)
                            ' InStr returns a position, and any nonzero value counts as True.
                            ' There is no Exit For, so a row matching two words is listed twice,
                            ' which only sets Checked twice.
                            If arrTemp(j) <> "" And InStr(MainForm.ListView1.Items.Item(i).Text.ToLower, arrTemp(j)) Then
                                strTemp = strTemp & "," & i
                            End If
                        Next


                    Next

                    ' The leading comma makes element 0 empty, so the loop starts at 1; for
                    ' example ",0,3,3" splits into "", "0", "3", "3".
                    arrTempRes = Split(strTemp, ",")
                    For i = 1 To UBound(arrTempRes)
                        MainForm.ListView1.Items(CInt(arrTempRes(i))).Checked = True
                    Next

' Each pass removes the first unchecked row and restarts from index 0, because a removal shifts
' later rows down while the For bound stays fixed. If no word matched, every row is unchecked and
' the list ends empty. Rows already checked before the call are kept as well.
Recheck:

                    i = 0
                    For i = 0 To MainForm.ListView1.Items.Count - 1
                        If MainForm.ListView1.Items(i).Checked = False Then
                            MainForm.ListView1.Items.Remove(MainForm.ListView1.Items(i))
                            GoTo Recheck
                        End If
                    Next i

                    ' Clears the check marks used as keep markers so they do not carry over into
                    ' later calls.
                    For i = 0 To MainForm.ListView1.Items.Count - 1
                        MainForm.ListView1.Items(i).Checked = False
                    Next

                Case 1


                    For i = 0 To MainForm.ListView1.Items.Count - 1

                        arrTemp = MainForm.TextBox3.Text.Trim.ToLower.Split("#")
                        For j = 0 To UBound(arrTemp)
                            ' Exit For stops at the first matching word, so each row index appears
                            ' only once; the removal below needs unique, ascending indices.
                            If arrTemp(j) <> "" And InStr(MainForm.ListView1.Items.Item(i).Text.ToLower, arrTemp(j)) > 0 Then
                                strTemp = strTemp & "," & i
                                Exit For
                            End If
                        Next



                    Next

                    arrTempRes = Split(strTemp, ",")
                    For i = 1 To UBound(arrTempRes)
                        ' Subtracting i - 1 accounts for rows already removed; for indices 2, 5
                        ' and 7 the removals hit positions 2, 4 and 5.
                        MainForm.ListView1.Items.Remove(MainForm.ListView1.Items(CInt(arrTempRes(i)) - i + 1))
                    Next

            End Select
        End If

        ' Needed because Case 0 leaves its keep list in strTemp; without this reset, the removal
        ' after the next stage would delete the kept rows at those indices.
        strTemp = ""

        ' ComboBox index 0 keeps values greater than the box, 1 keeps values less than it, and 2
        ' keeps equal values; every other row is recorded for removal. The next three stages
        ' repeat this for subitems 2, 3 and 4.
        If MainForm.TextBox4.Text <> "" And IsNumeric(MainForm.TextBox4.Text) Then
            Select Case MainForm.ComboBox4.SelectedIndex

                Case 2
                    For i = 0 To MainForm.ListView1.Items.Count - 1
                        ' Cells holding "-" or nothing are never recorded, so they survive every
                        ' numeric stage.
                        If MainForm.ListView1.Items.Item(i).SubItems(1).Text <> "-" And MainForm.ListView1.Items.Item(i).SubItems(1).Text <> "" Then

                            ' Stripping commas lets "12,345" read as 12345. CLng rounds fractional
                            ' text to the nearest even integer, so a threshold of "2.5" compares
                            ' as 2.
                            If CLng(Replace(MainForm.ListView1.Items.Item(i).SubItems(1).Text, ",", "")) = CLng(MainForm.TextBox4.Text) Then
                            Else
                                strTemp = strTemp & "," & i
                            End If
                        End If

                    Next

                Case 0

                    For i = 0 To MainForm.ListView1.Items.Count - 1
                        If MainForm.ListView1.Items.Item(i).SubItems(1).Text <> "-" And MainForm.ListView1.Items.Item(i).SubItems(1).Text <> "" Then

                            If CLng(Replace(MainForm.ListView1.Items.Item(i).SubItems(1).Text, ",", "")) > CLng(MainForm.TextBox4.Text) Then
                            Else
                                strTemp = strTemp & "," & i
                            End If
                        End If


                    Next

                Case 1
                    For i = 0 To MainForm.ListView1.Items.Count - 1
                        If MainForm.ListView1.Items.Item(i).SubItems(1).Text <> "-" And MainForm.ListView1.Items.Item(i).SubItems(1).Text <> "" Then

                            If CLng(Replace(MainForm.ListView1.Items.Item(i).SubItems(1).Text, ",", "")) < CLng(MainForm.TextBox4.Text) Then
                            Else
                                strTemp = strTemp & "," & i
                            End If
                        End If

                    Next

            End Select
        End If

        ' When nothing was recorded, splitting "" gives one empty element with UBound 0, so the
        ' removal loop does nothing.
        arrTemp = Split(strTemp, ",")

        For i = 1 To UBound(arrTemp)
            ' Rows are scanned once in order, so the recorded indices are ascending and unique, as
            ' the index shift requires.
            MainForm.ListView1.Items.Remove(MainForm.ListView1.Items(CInt(arrTemp(i)) - i + 1))
        Next

        strTemp = ""


        ' Same scheme as the previous stage, applied to subitem 2 with TextBox5 and ComboBox5.
        If MainForm.TextBox5.Text <> "" And IsNumeric(MainForm.TextBox5.Text) Then
            Select Case MainForm.ComboBox5.SelectedIndex

                Case 2
                    For i = 0 To MainForm.ListView1.Items.Count - 1
                        If MainForm.ListView1.Items.Item(i).SubItems(2).Text <> "-" And MainForm.ListView1.Items.Item(i).SubItems(2).Text <> "" Then

                            If CLng(Replace(MainForm.ListView1.Items.Item(i).SubItems(2).Text, ",", "")) = CLng(MainForm.TextBox5.Text) Then
                            Else
                                strTemp = strTemp & "," & i
                            End If
                        End If

                    Next

                Case 0
                    For i = 0 To MainForm.ListView1.Items.Count - 1
                        If MainForm.ListView1.Items.Item(i).SubItems(2).Text <> "-" And MainForm.ListView1.Items.Item(i).SubItems(2).Text <> "" Then

                            If CLng(Replace(MainForm.ListView1.Items.Item(i).SubItems(2).Text, ",", "")) > CLng(MainForm.TextBox5.Text) Then
                            Else
                                strTemp = strTemp & "," & i
                            End If
                        End If

                    Next

                Case 1
                    For i = 0 To MainForm.ListView1.Items.Count - 1
                        If MainForm.ListView1.Items.Item(i).SubItems(2).Text <> "-" And MainForm.ListView1.Items.Item(i).SubItems(2).Text <> "" Then

                            If CLng(Replace(MainForm.ListView1.Items.Item(i).SubItems(2).Text, ",", "")) < CLng(MainForm.TextBox5.Text) Then
                            Else
                                strTemp = strTemp & "," & i
                            End If
                        End If

                    Next


            End Select
        End If



        arrTemp = Split(strTemp, ",")

        For i = 1 To UBound(arrTemp)
            MainForm.ListView1.Items.Remove(MainForm.ListView1.Items(CInt(arrTemp(i)) - i + 1))
        Next
        strTemp = ""

        ' Same scheme again, applied to subitem 3 with TextBox6 and ComboBox6.
        If MainForm.TextBox6.Text <> "" And IsNumeric(MainForm.TextBox6.Text) Then
            Select Case MainForm.ComboBox6.SelectedIndex

                Case 2
                    For i = 0 To MainForm.ListView1.Items.Count - 1
                        If MainForm.ListView1.Items.Item(i).SubItems(3).Text <> "-" And MainForm.ListView1.Items.Item(i).SubItems(3).Text <> "" Then

                            If CLng(Replace(MainForm.ListView1.Items.Item(i).SubItems(3).Text, ",", "")) = CLng(MainForm.TextBox6.Text) Then
                            Else
                                strTemp = strTemp & "," & i
                            End If
                        End If

                    Next

                Case 0
                    For i = 0 To MainForm.ListView1.Items.Count - 1
                        If MainForm.ListView1.Items.Item(i).SubItems(3).Text <> "-" And MainForm.ListView1.Items.Item(i).SubItems(3).Text <> "" Then

                            If CLng(Replace(MainForm.ListView1.Items.Item(i).SubItems(3).Text, ",", "")) > CLng(MainForm.TextBox6.Text) Then
                            Else
                                strTemp = strTemp & "," & i
                            End If
                        End If

                    Next

                Case 1
                    For i = 0 To MainForm.ListView1.Items.Count - 1
                        If MainForm.ListView1.Items.Item(i).SubItems(3).Text <> "-" And MainForm.ListView1.Items.Item(i).SubItems(3).Text <> "" Then

                            If CLng(Replace(MainForm.ListView1.Items.Item(i).SubItems(3).Text, ",", "")) < CLng(MainForm.TextBox6.Text) Then
                            Else
                                strTemp = strTemp & "," & i
                            End If
                        End If

                    Next


            End Select
        End If

        arrTemp = Split(strTemp, ",")

        For i = 1 To UBound(arrTemp)
            MainForm.ListView1.Items.Remove(MainForm.ListView1.Items(CInt(arrTemp(i)) - i + 1))
        Next
        strTemp = ""

        ' Subitem 4 is compared with CDbl, so a threshold such as "1.25" is used without rounding.
        If MainForm.TextBox7.Text <> "" And IsNumeric(MainForm.TextBox7.Text) Then
            Select Case MainForm.ComboBox7.SelectedIndex

                Case 2
                    For i = 0 To MainForm.ListView1.Items.Count - 1
                        If MainForm.ListView1.Items.Item(i).SubItems(4).Text <> "-" And MainForm.ListView1.Items.Item(i).SubItems(4).Text <> "" Then

                            If CDbl(Replace(MainForm.ListView1.Items.Item(i).SubItems(4).Text, ",", "")) = CDbl(MainForm.TextBox7.Text) Then
                            Else
                                strTemp = strTemp & "," & i
                            End If
                        End If

                    Next

                ' This test records rows at or below the threshold directly, rather than using an
                ' empty Then branch, so it keeps the same meaning as index 0 in the earlier
                ' stages.
                Case 0
                    For i = 0 To MainForm.ListView1.Items.Count - 1
                        If MainForm.ListView1.Items.Item(i).SubItems(4).Text <> "-" And MainForm.ListView1.Items.Item(i).SubItems(4).Text <> "" Then

                            If CDbl(Replace(MainForm.ListView1.Items.Item(i).SubItems(4).Text, ",", "")) <= CDbl(MainForm.TextBox7.Text) Then
                                strTemp = strTemp & "," & i
                            End If
                        End If

                    Next

                ' Rows at or above the threshold are recorded, matching index 1 of the earlier
                ' stages.
                Case 1
                    For i = 0 To MainForm.ListView1.Items.Count - 1
                        If MainForm.ListView1.Items.Item(i).SubItems(4).Text <> "-" And MainForm.ListView1.Items.Item(i).SubItems(4).Text <> "" Then

                            If CDbl(Replace(MainForm.ListView1.Items.Item(i).SubItems(4).Text, ",", "")) >= CDbl(MainForm.TextBox7.Text) Then
                                strTemp = strTemp & "," & i
                            End If
                        End If

                    Next


            End Select
        End If

        arrTemp = Split(strTemp, ",")

        ' After this last removal, ListView1 holds only the rows that passed every active stage.
        For i = 1 To UBound(arrTemp)
            MainForm.ListView1.Items.Remove(MainForm.ListView1.Items(CInt(arrTemp(i)) - i + 1))
        Next

    End Sub


End Module
