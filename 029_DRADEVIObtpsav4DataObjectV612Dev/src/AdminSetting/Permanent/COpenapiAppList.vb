' Holds Parameter.COpenapiApp objects in insertion order on CollectionBase, which stores them and
' checks indexes and Nothing for each add, set, insert and remove. Copy and Equals both go through
' the list by index, so the order of elements is part of both the copy and the comparison. Copy
' fills a new list with each element's own Copy, and Equals compares counts first and then asks
' each pair of elements at the same index for its own Equals.
Option Explicit On 
Option Strict On

Namespace AdminSetting.Permanent

    Public Class COpenapiAppList : Inherits CollectionBase

        '==========================================================================
        '
        '   メソッド名  ：Item
        '
        '   機能        ：コレクション情報を取得・設定する
        '
        '   備考        ：
        '
        '==========================================================================
        Default Public Property Item(ByVal index As Integer) As Parameter.COpenapiApp
            Get
                ' Throws ArgumentOutOfRangeException unless 0 <= index < Count.
                Return CType(List(index), Parameter.COpenapiApp)
            End Get
            Set(ByVal Value As Parameter.COpenapiApp)
                ' CollectionBase validates the new value here, so Nothing raises
                ' ArgumentNullException and the slot at index must exist.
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
        Public Function Add(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COpenapiApp) As Integer
            ' The returned index equals the Count before adding, for example 3 when the list held
            ' three items. Nothing is refused with ArgumentNullException.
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
        Public Function IndexOf(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COpenapiApp) As Integer
            ' Lookup uses Equals(Object) of the stored items, and returns -1 when none matches.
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
        Public Sub Insert(ByVal index As Integer, ByVal value As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COpenapiApp)
            ' Later items move up one place. index = Count appends, and a value outside 0 to Count
            ' throws ArgumentOutOfRangeException.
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
        Public Sub Remove(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COpenapiApp)
            ' Takes out the first matching item only. A value that is absent throws
            ' ArgumentException, and Nothing throws ArgumentNullException.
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
        Public Function Contains(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COpenapiApp) As Boolean
            ' Like IndexOf, this relies on Equals(Object) of the stored items.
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
        Public Function Copy() As COpenapiAppList

            Dim objInfo As New COpenapiAppList
            Dim i As Integer

            ' An empty list skips the loop and yields an empty copy.
            For i = 0 To Me.Count - 1
                ' Appending each element's Copy keeps positions and gives the new list its own
                ' element objects.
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
        Public Function Equals(ByVal objInfo As COpenapiAppList) As Boolean

            ' A missing list counts as unequal, even to an empty one.
            If objInfo Is Nothing Then Return False

            ' Lists of different length are unequal without looking at any element.
            If objInfo.Count <> Me.Count Then Return False

            Dim i As Integer

            For i = 0 To Me.Count - 1
                ' Compares index by index, so reordering makes the lists unequal. The argument's
                ' element is the receiver of Equals.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next

            ' Every position matched. Two empty lists also end here and are equal.
            Return True

        End Function

    End Class

End Namespace
