''' <summary>
''' Orders the rows of a list view by one column: as numbers when both cells are numbers ("1,000"
''' counts as 1000), otherwise as text.
''' </summary>
Public Class ListViewSorter
    Implements IComparer

    Private column As Integer

    Public Sub New(ByVal column As Integer)
        Me.column = column
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim a As String = x.SubItems(column).Text, b As String = y.SubItems(column).Text
        If IsNumeric(a) And IsNumeric(b) Then Return CDbl(a).CompareTo(CDbl(b))
        Return String.Compare(a, b)
    End Function
End Class
