Namespace GUI.Common
''' <summary>ListViewItem用Comparer(降順)クラス</summary>
Friend Class ListViewItemComparerDescending
    Implements IComparer

    '比較する列番号
    Private col As Int32 = 0

    '''<summary>コンストラクタ</summary>
    Public Sub New()
    End Sub

    '''<summary>コンストラクタ</summary>
    '''<param name="column">比較する列番号。</param>
    Public Sub New(ByVal column As Int32)
        col = column
    End Sub
    '''<summary>Compareメソッド</summary>
    '''<param name="x">一つ目のListViewItem</param>
    '''<param name="y">二つ目のListViewItem</param>
    '''<returns>xとyを比較した結果
    '''xがyより前にある時は負の数、
    '''同じである時は0を、
    '''後にある時は正の数を返す</returns>
    Public Function [Compare](ByVal x As [Object], ByVal y As [Object]) _
        As Int32 Implements System.Collections.IComparer.Compare

        ' Comparing y against x reverses the order, giving descending
        ' order; equal text returns 0.
        Return [String].Compare(CType(y, ListViewItem).SubItems(col).Text, _
                                CType(x, ListViewItem).SubItems(col).Text)
    End Function

End Class
End Namespace
