' Maintains an ordered, strongly typed list of Parameter.CPanelTopMenu objects by delegating to
' the List view of CollectionBase, which checks indexes and rejects Nothing on every write.
' Elements keep the order in which they were added or inserted. Copy walks that order to build a
' fresh list from each element's Copy. Equals walks it again, first matching counts and then
' comparing elements pairwise at the same index through each element's own Equals, so two lists
' with the same items in another order are unequal.
Option Explicit On 
Option Strict On

Namespace AdminSetting.Permanent

    Public Class CPanelTopMenuList : Inherits CollectionBase

        '==========================================================================
        '
        '   メソッド名  ：Item
        '
        '   機能        ：コレクション情報を取得・設定する
        '
        '   備考        ：
        '
        '==========================================================================
        Default Public Property Item(ByVal index As Integer) As Parameter.CPanelTopMenu
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List(index), Parameter.CPanelTopMenu)
            End Get
            Set(ByVal Value As Parameter.CPanelTopMenu)
                ' The write is validated by CollectionBase: Nothing throws ArgumentNullException,
                ' and the index must already be in range.
                List(index) = Value
            End Set
        End Property

        '==========================================================================
        '
        '   メソッド名  ：Add
        '
        '   機能        ：コレクション情報を追加する
        '
        '   備考        ：
        '
        '==========================================================================
        Public Function Add(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CPanelTopMenu) As Integer
            ' The result is the new item's index, the old Count. Adding Nothing throws
            ' ArgumentNullException, so every stored element is set.
            Return List.Add(value)
        End Function

        '==========================================================================
        '
        '   メソッド名  ：IndexOf
        '
        '   機能        ：コレクション情報のインデックスを取得する
        '
        '   備考        ：
        '
        '==========================================================================
        Public Function IndexOf(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CPanelTopMenu) As Integer
            ' Searching calls Equals(Object) on the stored elements and gives -1 for no match.
            Return List.IndexOf(value)
        End Function

        '==========================================================================
        '
        '   メソッド名  ：Insert
        '
        '   機能        ：コレクションにアイテムを挿入する
        '
        '   備考        ：
        '
        '==========================================================================
        Public Sub Insert(ByVal index As Integer, ByVal value As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CPanelTopMenu)
            ' Shifts the element at index and every later one up a place. Passing Count appends,
            ' and any other out-of-range index throws ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub

        '==========================================================================
        '
        '   メソッド名  ：Remove
        '
        '   機能        ：コレクションからアイテムを削除する
        '
        '   備考        ：
        '
        '==========================================================================
        Public Sub Remove(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CPanelTopMenu)
            ' Only the first match goes. An element that is not present throws ArgumentException,
            ' and Nothing throws ArgumentNullException.
            List.Remove(value)
        End Sub

        '==========================================================================
        '
        '   メソッド名  ：Contains
        '
        '   機能        ：コレクションに指定されたアイテムが含まれているかを判断する
        '
        '   備考        ：
        '
        '==========================================================================
        Public Function Contains(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CPanelTopMenu) As Boolean
            ' Matches by Equals(Object) of the stored elements, as IndexOf does.
            Return List.Contains(value)
        End Function

        '==========================================================================
        '
        '   メソッド名  ：Copy
        '
        '   機能        ：オブジェクトのコピー
        '
        '   戻り値      : コピーされたオブジェクト
        '
        '   備考        ：
        '
        '==========================================================================
        Public Function Copy() As CPanelTopMenuList

            Dim objInfo As New CPanelTopMenuList
            Dim i As Integer

            ' No iterations for an empty list, which returns an empty copy.
            For i = 0 To Me.Count - 1
                ' Each appended Copy keeps the same position, and the new list shares no element
                ' objects with this one.
                objInfo.Add(Me.Item(i).Copy())
            Next

            Copy = objInfo
        End Function

        '==========================================================================
        '
        '   メソッド名  ：Equals
        '
        '   機能        ：等しいかチェックする
        '
        '   戻り値      : True = 等しい、False = 異なる
        '
        '   備考        ：
        '
        '==========================================================================
        Public Function Equals(ByVal objInfo As CPanelTopMenuList) As Boolean

            ' Nothing always compares unequal, even with an empty list.
            If objInfo Is Nothing Then Return False

            ' A count mismatch returns early, before any element is compared.
            If objInfo.Count <> Me.Count Then Return False

            Dim i As Integer

            For i = 0 To Me.Count - 1
                ' Positions are paired, so [a, b] and [b, a] differ unless a equals b. Equals is
                ' called on the argument's element.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next

            ' All positions matched. Two empty lists are equal.
            Return True

        End Function

    End Class

End Namespace
