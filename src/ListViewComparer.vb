' Orders ListView rows by the text of one column. Cells are compared numerically when both parse
' as numbers and as strings otherwise, and descending order swaps the operands.
Imports System.Collections
Imports System.Windows.Forms
Public Class ListViewComparer : Implements IComparer
    Private m_ColumnNumber As Integer
    Private m_SortOrder As SortOrder

    Public Sub New(ByVal column_number As Integer, ByVal sort_order As SortOrder)
        m_ColumnNumber = column_number
        m_SortOrder = sort_order
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim item_x As ListViewItem = x
        Dim item_y As ListViewItem = y

        ' Get the sub - item values.
        Dim string_x As String
        ' Rows with too few sub-items compare as an empty string instead of failing.
        If item_x.SubItems.Count <= m_ColumnNumber Then
            string_x = ""
        Else : string_x = item_x.SubItems(m_ColumnNumber).Text
        End If

        Dim string_y As String
        If item_y.SubItems.Count <= m_ColumnNumber Then
            string_y = ""
        Else : string_y = item_y.SubItems(m_ColumnNumber).Text
        End If

        ' Compare them.
        If m_SortOrder = SortOrder.Ascending Then
            ' The numeric path needs both cells to parse. For example, "9" and "10" then order as
            ' 9 before 10, whereas as strings "10" would come first. A number paired with text
            ' falls back to string order.
            If IsNumeric(string_x) And IsNumeric(string_y) = True Then
                Return CDbl(string_x).CompareTo(CDbl(string_y))
            Else
                Return String.Compare(string_x, string_y)
            End If
        Else
            If IsNumeric(string_x) And IsNumeric(string_y) = True Then
                Return CDbl(string_y).CompareTo(CDbl(string_x))
            Else
                Return String.Compare(string_y, string_x)
            End If
        End If
    End Function
End Class
