Imports System.Windows.Forms, System.Collections
Imports System.Windows.Forms.ListView, System.Windows.Forms.ColumnHeader

''' <summary>
''' Sorts ListView rows by the text of one column, in the order given at construction.
''' </summary>
Class ListViewComparer
    Implements IComparer

    Private m_ColumnNumber As Integer
    Private m_SortOrder As SortOrder

    ''' <summary>
    ''' column_number is zero-based, with 0 being the item's own text.
    ''' </summary>
    Public Sub New(ByVal column_number As Integer, ByVal sort_order As SortOrder)
        m_ColumnNumber = column_number
        m_SortOrder = sort_order
    End Sub

    ' Compare the items in the appropriate column
    ' for objects x and y.
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim item_x As ListViewItem = CType(x, ListViewItem)
        Dim item_y As ListViewItem = CType(y, ListViewItem)

        Dim string_x, string_y As String

        ' A row without that column compares as an empty string, so it sorts first in ascending
        ' order.
        If item_x.SubItems.Count <= m_ColumnNumber Then
            string_x = ""
        Else
            string_x = item_x.SubItems(m_ColumnNumber).Text
        End If

        If item_y.SubItems.Count <= m_ColumnNumber Then
            string_y = ""
        Else
            string_y = item_y.SubItems(m_ColumnNumber).Text
        End If

        ' String.Compare is culture-aware text comparison, so "10" sorts before "9"; descending
        ' simply swaps the arguments.
        If m_SortOrder = System.Windows.Forms.SortOrder.Ascending Then
            Return String.Compare(string_x, string_y)
        Else
            Return String.Compare(string_y, string_x)
        End If
    End Function
End Class
