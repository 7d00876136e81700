''' <summary>
''' Orders the rows of lvFiles by the text of one column. Two cells that both read as numbers, as in
''' "Size KB", compare as numbers, so 9 comes before 10. Other cells compare as text, and
''' "Last Updated" is written as yyyy-MM-dd HH:mm, so text order is date order.
''' </summary>
Public Class ListViewComparer
    Implements IComparer

    Private m_ColumnNumber As Integer
    Private m_SortOrder As SortOrder

    Public Sub New(column_number As Integer, sort_order As SortOrder)
        m_ColumnNumber = column_number
        m_SortOrder = sort_order
    End Sub

    Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
        Dim string_x As String = CType(x, ListViewItem).SubItems(m_ColumnNumber).Text
        Dim string_y As String = CType(y, ListViewItem).SubItems(m_ColumnNumber).Text

        Dim result As Integer
        If IsNumeric(string_x) And IsNumeric(string_y) Then
            result = CDbl(string_x).CompareTo(CDbl(string_y))
        Else
            result = String.Compare(string_x, string_y)
        End If

        ' Descending is the ascending order reversed.
        If m_SortOrder = SortOrder.Descending Then
            result = -result
        End If
        Return result
    End Function
End Class
