Imports System.Data.OleDb
Imports System.IO
Imports System.Text
Imports System.Web

Module BaseCommon
    ''' <summary>
    ''' The shared connection to the keyword database. It is Nothing until GetConnected runs.
    ''' </summary>
    Public myConn As OleDbConnection
    ''' <summary>Seconds kept between two Baidu requests (appSettings "setse").</summary>
    Public setting_setse As Integer
    ''' <summary>"1" exports the list every setting_autosavenum rows (appSettings "autosave").</summary>
    Public setting_autosave As String
    ''' <summary>Rows between two automatic exports (appSettings "autosavenum").</summary>
    Public setting_autosavenum As Integer
    ''' <summary>"0" exports text, "1" a web page (appSettings "autosavetype").</summary>
    Public setting_autosavetype As String
    ''' <summary>Folder of the automatic exports (appSettings "autosavepath").</summary>
    Public setting_autosavepath As String
    ''' <summary>"1" scrolls the list to each new row (appSettings "autoscroll").</summary>
    Public setting_autoscroll As String

    Private Declare Function ExitWindowsEx Lib "user32" (ByVal uFlags As Integer, ByVal dwReserved As Integer) As Integer

    ''' <summary>
    ''' Makes myConn for FreeBaiduKey.mdb beside the program. It does nothing when myConn already
    ''' exists, so users of an open connection are not disturbed; the connection is not opened.
    ''' </summary>
    Public Sub GetConnected()
        If myConn Is Nothing Then
            myConn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path.Combine(Application.StartupPath, "FreeBaiduKey.mdb"))
        End If
    End Sub

    ''' <summary>
    ''' True when the text of some row of lstview equals txt exactly; subitems are not looked at.
    ''' </summary>
    Public Function CheckInListview(ByVal txt As String, ByVal lstview As ListView) As Boolean
        For Each item As ListViewItem In lstview.Items
            If item.Text = txt Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' True when the text comes back unchanged after encoding to gb2312 and decoding again.
    ''' </summary>
    Public Function IsGB2312(ByVal txt As String) As Boolean
        Dim gb = Encoding.GetEncoding("gb2312")
        Return gb.GetString(gb.GetBytes(txt)) = txt
    End Function

    ''' <summary>
    ''' Asks Windows to end the session with ExitWindowsEx flags n (1 is shut down). Where user32
    ''' is missing, as under Mono, the call throws and the caller's On Error Resume Next goes on.
    ''' </summary>
    Public Sub TurboShutdown(ByVal n As Integer)
        ExitWindowsEx(n, 0)
    End Sub

    ''' <summary>
    ''' The texts of the first n cells of a row: the item text, then its subitems. A missing
    ''' subitem gives "".
    ''' </summary>
    Private Function RowCells(ByVal item As ListViewItem, ByVal n As Integer) As String()
        Dim cells(n - 1) As String
        For i = 0 To n - 1
            If i < item.SubItems.Count Then cells(i) = item.SubItems(i).Text Else cells(i) = ""
        Next
        Return cells
    End Function

    ''' <summary>
    ''' Writes the first num columns of every row to filename in UTF-8: tab-separated lines when
    ''' asText is True, otherwise an HTML table headed by the column headers.
    ''' </summary>
    Public Sub ListviewToHtml(ByVal lstview As ListView, ByVal filename As String, ByVal asText As Boolean, ByVal num As Integer)
        Dim sb As New StringBuilder
        If asText Then
            For Each item As ListViewItem In lstview.Items
                sb.Append(String.Join(vbTab, RowCells(item, num)) & vbCrLf)
            Next
        Else
            sb.Append("<meta charset=""utf-8"">" & vbCrLf & "<table>" & vbCrLf & "<tr>")
            For i = 0 To num - 1
                If i < lstview.Columns.Count Then
                    sb.Append("<th>" & HttpUtility.HtmlEncode(lstview.Columns(i).Text) & "</th>")
                Else
                    sb.Append("<th></th>")
                End If
            Next
            sb.Append("</tr>" & vbCrLf)
            For Each item As ListViewItem In lstview.Items
                sb.Append("<tr>")
                For Each cell In RowCells(item, num)
                    sb.Append("<td>" & HttpUtility.HtmlEncode(cell) & "</td>")
                Next
                sb.Append("</tr>" & vbCrLf)
            Next
            sb.Append("</table>" & vbCrLf)
        End If
        File.WriteAllText(filename, sb.ToString, New UTF8Encoding(False))
    End Sub

    ''' <summary>
    ''' Writes all columns, a header row and then every row, as a tab-separated sheet in UTF-8
    ''' with a byte order mark, so Excel opens it with the Chinese text intact.
    ''' </summary>
    Public Sub ListviewToExcel(ByVal lstview As ListView, ByVal filename As String)
        Dim sb As New StringBuilder
        Dim n = lstview.Columns.Count
        For i = 0 To n - 1
            If i > 0 Then sb.Append(vbTab)
            sb.Append(lstview.Columns(i).Text)
        Next
        sb.Append(vbCrLf)
        For Each item As ListViewItem In lstview.Items
            sb.Append(String.Join(vbTab, RowCells(item, n)) & vbCrLf)
        Next
        File.WriteAllText(filename, sb.ToString, New UTF8Encoding(True))
    End Sub

    ''' <summary>
    ''' Writes path.ext through ListviewToHtml, as text when ext is "txt" and as a web page
    ''' otherwise.
    ''' </summary>
    Public Sub AutoExport(ByVal lstview As ListView, ByVal ext As String, ByVal path As String, ByVal num As Integer)
        ListviewToHtml(lstview, path & "." & ext, ext = "txt", num)
    End Sub
End Module
