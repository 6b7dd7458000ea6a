Option Explicit On

''' <summary>
''' ListViewMain の並べ替え。SortCol 列のテキストを比べ、両方が数値(№列)なら数値として比べる。
''' 新しいソーターは №列の昇順、つまり読み込み順のままにする。
''' </summary>
Public Class ListViewSorter
    Implements IComparer

    ''' <summary>
    ''' Must be a valid subitem index for every item, or SubItems(SortCol) throws when the list is
    ''' sorted.
    ''' </summary>
    Public SortCol As Integer
    Public Order As SortOrder

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim strX As String = CType(x, ListViewItem).SubItems(SortCol).Text
        Dim strY As String = CType(y, ListViewItem).SubItems(SortCol).Text
        Dim intResult As Integer

        ' Both sides must be numeric to compare as numbers, so "9" sorts before "10"; a mixed pair
        ' falls back to text comparison.
        If IsNumeric(strX) And IsNumeric(strY) Then
            intResult = Decimal.Compare(CDec(strX), CDec(strY))
        Else
            intResult = String.Compare(strX, strY)
        End If

        '降順は逆にする
        If Order = SortOrder.Descending Then
            Return -intResult
        End If
        ' Ascending and None both return the plain result.
        Return intResult
    End Function

End Class
