''' <summary>
''' Orders ListView items by the SubItems text of one column: by value where both texts are whole
''' numbers (size, compressed size, offset), as text otherwise, reversed for SortOrder.Descending.
''' </summary>
Public Class ListViewComparer
    Implements IComparer

    Private m_ColumnNumber As Integer
    Private m_SortOrder As SortOrder

    Public Sub New(ByVal column_number As Integer, ByVal sort_order As SortOrder)
        m_ColumnNumber = column_number
        m_SortOrder = sort_order
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
        Implements IComparer.Compare

        Dim x_text As String = DirectCast(x, ListViewItem).SubItems(m_ColumnNumber).Text
        Dim y_text As String = DirectCast(y, ListViewItem).SubItems(m_ColumnNumber).Text
        Dim x_value, y_value As Long
        Dim result As Integer
        If Long.TryParse(x_text, x_value) AndAlso Long.TryParse(y_text, y_value) Then
            result = x_value.CompareTo(y_value)
        Else
            result = String.Compare(x_text, y_text)
        End If

        If m_SortOrder = SortOrder.Descending Then Return -result
        Return result
    End Function
End Class
