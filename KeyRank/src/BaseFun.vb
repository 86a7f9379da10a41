Imports System.IO
Imports System.Net
Imports System.Text

''' <summary>
''' Page fetching and text cutting shared by KwsRnak and the suggestion classes.
''' </summary>
Public Module BaseFun

    ''' <summary>
    ''' Fetches url and decodes the body with charset. Returns "" when the request fails.
    ''' </summary>
    Public Function GetHttpPage(ByVal url As String, ByVal charset As String) As String
        Try
            Dim request As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
            request.Timeout = 10000
            Using response As WebResponse = request.GetResponse()
                Using reader As New StreamReader(response.GetResponseStream(), Encoding.GetEncoding(charset))
                    Return reader.ReadToEnd()
                End Using
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns the text between the first startMarker and the next endMarker after it, or "" when
    ''' either is missing.
    ''' </summary>
    Public Function GetMemo(ByVal text As String, ByVal startMarker As String, ByVal endMarker As String) As String
        If String.IsNullOrEmpty(text) Then Return ""
        Dim p1 As Integer = text.IndexOf(startMarker, StringComparison.Ordinal)
        If p1 < 0 Then Return ""
        p1 += startMarker.Length
        Dim p2 As Integer = text.IndexOf(endMarker, p1, StringComparison.Ordinal)
        If p2 < 0 Then Return ""
        Return text.Substring(p1, p2 - p1)
    End Function
End Module
