'-----------------------------------------------------------------------------
'  [Name]        ListViewItemComparer
'  [Contents]    ListViewの指定列のテキストで昇順に並べる
'-----------------------------------------------------------------------------
Public Class ListViewItemComparer
    Implements IComparer

    Dim _Column As Integer

    Public Sub New(ByVal _Col As Integer)
        _Column = _Col
    End Sub

    Public Function Compare(ByVal x As Object, _
                            ByVal y As Object) As Integer _
                            Implements IComparer.Compare
        ' Compares the texts under the current culture, not as numbers, so a size column sorts
        ' "2,000" before "3".
        Return String.Compare(CType(x, ListViewItem).SubItems(_Column).Text, _
                              CType(y, ListViewItem).SubItems(_Column).Text)
    End Function
End Class
