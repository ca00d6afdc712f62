''' <summary>
''' Sorts a ListView by the clicked column; a second click on the same column reverses the order.
''' "Size(Byte)" sorts as numbers, "Last Access Time" as dates and the other columns as text.
''' </summary>
Public Class clsListViewItemSorter
    Implements IComparer

    Private intColumn As Integer
    Private strHeader As String
    Private objOrder As SortOrder = SortOrder.Ascending

    Public Shared Sub sortListView(ByVal lv As ListView, ByVal e As ColumnClickEventArgs)
        Dim objSorter As clsListViewItemSorter = TryCast(lv.ListViewItemSorter, clsListViewItemSorter)
        If objSorter IsNot Nothing AndAlso objSorter.intColumn = e.Column Then
            objSorter.objOrder = If(objSorter.objOrder = SortOrder.Ascending, SortOrder.Descending, SortOrder.Ascending)
        Else
            objSorter = New clsListViewItemSorter
            objSorter.intColumn = e.Column
            objSorter.strHeader = lv.Columns(e.Column).Text
            lv.ListViewItemSorter = objSorter
        End If
        lv.Sort()
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim strX As String = CType(x, ListViewItem).SubItems(intColumn).Text
        Dim strY As String = CType(y, ListViewItem).SubItems(intColumn).Text
        Dim intResult As Integer
        Select Case strHeader
            Case "Size(Byte)"
                ' CDbl reads the thousands separators that GetFileSize writes.
                intResult = CDbl(strX).CompareTo(CDbl(strY))
            Case "Last Access Time"
                intResult = CDate(strX).CompareTo(CDate(strY))
            Case Else
                intResult = String.Compare(strX, strY, True)
        End Select
        If objOrder = SortOrder.Descending Then Return -intResult
        Return intResult
    End Function
End Class
