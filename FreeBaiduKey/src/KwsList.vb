' Adds keywords typed one per line into TextBox1 to the main form and the database, using the mode
' code in TextBox2. Mode "1" fills ListView3 and the kwlist table, mode "2" fills ListView7 and
' ListView6 only in memory, and mode "3" inserts keywords not yet in the keywords table into
' ListView22, ListView23 and that table. All SQL runs through one reused command on the shared
' myConn, and the form hides itself when done.
Imports System.Data.OleDb

Public Class KwsList

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Any runtime error skips only the failing statement, so a failed open or query does not
        ' stop the loop.
        On Error Resume Next
        If TextBox1.Text = "" Then
            MsgBox("必须要输入关键词！", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        GetConnected()
        ' The connection is opened only when it is closed, and it is closed after the loop.
        If myConn.State = ConnectionState.Closed Then myConn.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = myConn
        Dim myreader As OleDbDataReader
        Dim strSQL As String
        Dim inputText As String = TextBox1.Text
        Dim i As Integer
        Dim keyword As String
        Dim btemp() As String
        Dim TempNumber As String
        ' Pieces may be empty or carry stray line-break characters, so each piece is trimmed and
        ' lowercased, and blank pieces are skipped.
        btemp = inputText.Split(vbLf)

        For i = 0 To UBound(btemp)
            ' Keeps the UI responsive while a long list is processed.
            Application.DoEvents()
            keyword = btemp(i).Trim.ToLower
            If keyword.Trim <> "" Then
                ' Any mode code other than "1", "2" or "3" adds nothing, but the form still hides.
                Select Case TextBox2.Text.Trim
                    Case "1"
                        '加入关键词列表 加入listview3
                        If Not CheckInListview(keyword.Trim.ToLower, MainForm.ListView3) Then
                            ' The limit counts items already in ListView3 from earlier runs, and
                            ' Exit Sub drops the rest of the batch without reaching the hide at
                            ' the end.
                            If MainForm.ListView3.Items.Count >= 10 Then
                                MsgBox("免费版最多批量查询10个关键词的长尾词，请升级正式版！", MsgBoxStyle.Information, "提示")
                                Exit Sub
                            Else
                                MainForm.ListView3.Items.Add(keyword.Trim.ToLower)
                                ' The list item and its kwlist row are added together, so the list
                                ' stays in step with the table.
                                strSQL = "insert into kwlist (kws,setting) values (?,1)"
                                cmd.CommandText = strSQL
                                cmd.Parameters.Clear()
                                cmd.Parameters.AddWithValue("@kws", keyword.Trim.ToLower)
                                cmd.ExecuteNonQuery()
                            End If
                        End If
                    Case "2"
                        '加入优化计划
                        If Not CheckInListview(keyword.Trim.ToLower, MainForm.ListView7) Then
                            MainForm.ListView7.Items.Add(keyword.Trim.ToLower)
                            MainForm.ListView6.Items.Add(keyword.Trim.ToLower)
                        End If
                    Case "3"
                        '查排名
                        strSQL = "select id from keywords where keys = ?"
                        cmd.CommandText = strSQL
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@keys", keyword.ToLower.Trim())
                        ' The reader is closed on both branches before the same command is reused
                        ' for the insert.
                        myreader = cmd.ExecuteReader()
                        ' TempNumber is a String that is reset for each keyword, so "0" + 1
                        ' becomes 1 and the message below reports either 0 or 1.
                        TempNumber = 0
                        If Not myreader.HasRows Then
                            myreader.Close()
                            ' The keyword fills the first two columns, followed by four "-"
                            ' placeholders and today's date with "/" changed to "-".
                            MainForm.ListView22.Items.Add(keyword)
                            MainForm.ListView22.Items(MainForm.ListView22.Items.Count - 1).SubItems.Add(keyword)
                            MainForm.ListView22.Items(MainForm.ListView22.Items.Count - 1).SubItems.Add("-")
                            MainForm.ListView22.Items(MainForm.ListView22.Items.Count - 1).SubItems.Add("-")
                            MainForm.ListView22.Items(MainForm.ListView22.Items.Count - 1).SubItems.Add("-")
                            MainForm.ListView22.Items(MainForm.ListView22.Items.Count - 1).SubItems.Add("-")
                            MainForm.ListView22.Items(MainForm.ListView22.Items.Count - 1).SubItems.Add(Replace(Date.Today, "/", "-"))

                            MainForm.ListView23.Items.Add(keyword)
                            MainForm.ListView23.Items(MainForm.ListView23.Items.Count - 1).SubItems.Add(keyword)
                            MainForm.ListView23.Items(MainForm.ListView23.Items.Count - 1).SubItems.Add("-")
                            MainForm.ListView23.Items(MainForm.ListView23.Items.Count - 1).SubItems.Add("-")
                            MainForm.ListView23.Items(MainForm.ListView23.Items.Count - 1).SubItems.Add("-")
                            MainForm.ListView23.Items(MainForm.ListView23.Items.Count - 1).SubItems.Add("-")
                            MainForm.ListView23.Items(MainForm.ListView23.Items.Count - 1).SubItems.Add(Replace(Date.Today, "/", "-"))
                            ' OleDb parameters are positional, so the three AddWithValue calls
                            ' must stay in the order keys, parentkeys, adddate.
                            strSQL = "insert into keywords (keys,parentkeys,monthrank,dayrank,baidunum,adddate) values (?,?,'-','-','-',?)"
                            cmd.CommandText = strSQL
                            cmd.Parameters.Clear()
                            cmd.Parameters.AddWithValue("@keys", keyword.ToLower.Trim())
                            cmd.Parameters.AddWithValue("@parentkeys", keyword.ToLower.Trim())
                            cmd.Parameters.AddWithValue("@adddate", Replace(Date.Today, "/", "-"))
                            cmd.ExecuteNonQuery()
                            TempNumber = TempNumber + 1
                        Else
                            myreader.Close()
                        End If
                        ' The message is shown once per keyword, inside the loop.
                        MsgBox("成功加入" & TempNumber & "个关键词！", MsgBoxStyle.Information, "提示")
                        Application.DoEvents()
                End Select
            End If
        Next
        cmd.Dispose()
        myConn.Close()
        cmd = Nothing
        ' The form is hidden rather than closed, so the same instance can be shown again.
        Me.Hide()
    End Sub
End Class
