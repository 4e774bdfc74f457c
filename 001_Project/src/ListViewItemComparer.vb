''' <summary>
''' Sorts the data list on the text of one column. Order 0 is ascending and 1 descending.
''' </summary>
Public Class ListViewItemComparer
    Implements IComparer

    Private m_nColumn As Integer
    Private m_nOrder As Integer

    Public Sub New(ByVal nColumn As Integer, ByVal nOrder As Integer)
        m_nColumn = nColumn
        m_nOrder = nOrder
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
     Implements IComparer.Compare

        Dim nResult As Integer
        nResult = String.Compare(CType(x, ListViewItem).SubItems(m_nColumn).Text, _
         CType(y, ListViewItem).SubItems(m_nColumn).Text)
        If m_nOrder = 1 Then nResult = -nResult

        Return nResult

    End Function

End Class
