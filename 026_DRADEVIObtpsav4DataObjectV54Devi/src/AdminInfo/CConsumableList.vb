' A typed collection of consumable records built on CollectionBase: the items live in its inner
' List, and every member casts to and from that one element type. Copy builds a new list of
' element-by-element clones in the same order. Equals compares two lists first by count and then
' position by position. XML serialization uses the namespace DataObjectV54.Device.AdminInfo.
Imports System.Xml.Serialization

Namespace AdminInfo

    ''' <summary>
    ''' 消耗品情報リスト クラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.AdminInfo")> _
    Public Class CConsumableList
        Inherits CollectionBase

        ''' <summary>
        ''' インデックスアクセス（要素参照）
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <value>消耗品情報リスト[インデックス]</value>
        ''' <returns>CConsumable</returns>
        ''' <remarks>
        ''' インデックス有効範囲は 0 から CollectionBase.Count までです
        ''' </remarks>
        Public Default Property Item(ByVal index As Integer) As Comsumable.CConsumable
            Get
                ' DirectCast assumes every stored item is a consumable record, which the typed Add
                ' and Insert ensure. An index outside 0 to Count - 1 makes List throw
                ' ArgumentOutOfRangeException.
                Return DirectCast(Me.List(index), Comsumable.CConsumable)
            End Get
            Set(ByVal value As Comsumable.CConsumable)
                Me.List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 要素の追加
        ''' </summary>
        ''' <param name="value">追加するCConsumable</param>
        ''' <returns>追加した位置</returns>
        Public Function Add(ByVal value As Comsumable.CConsumable) As Integer
            ' Returns the position of the new item, which equals the count before adding; for
            ' example, adding to a three-item list returns 3.
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' インデックスの取得（要素検索）
        ''' </summary>
        ''' <param name="value">検索する消耗品情報</param>
        ''' <returns>インデックス</returns>
        ''' <remarks>
        ''' 合致する値が見つからなかった場合 -1
        ''' </remarks>
        Public Function IndexOf(ByVal value As Comsumable.CConsumable) As Integer
            ' The search goes through the inner List, which matches items by each element's
            ' Equals(Object), not by a typed Equals overload.
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 要素の挿入
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <param name="value">挿入する要素</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As Comsumable.CConsumable)
            ' An index equal to Count appends the item; a larger index throws
            ' ArgumentOutOfRangeException.
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 要素の削除
        ''' </summary>
        ''' <param name="value">削除する要素</param>
        Public Sub Remove(ByVal value As Comsumable.CConsumable)
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 要素が含まれているかを返す
        ''' </summary>
        ''' <param name="value">検索する要素</param>
        ''' <returns>True..含まれている、False..含まれていない</returns>
        Public Function Contains(ByVal value As Comsumable.CConsumable) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトの複製を作成する(Arrayにて)
        ''' </summary>
        ''' <returns>コンテナ下部にある設定情報群の複製インスタンス</returns>
        Public Shadows Function Copy() As CConsumableList

            Dim ret As New CConsumableList
            For index As Integer = 0 To Me.Count - 1
                ' Each element is cloned through its own Copy, so the new list shares no element
                ' objects with this one.
                ret.Add(Me(index).Copy)
            Next

            Return ret
        End Function

        ''' <summary>
        ''' プロパティの値が等しいか比較する(Arrayにて)
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>比較結果（True:一致、False:不一致）</returns>
        Public Shadows Function Equals(ByVal objInfo As CConsumableList) As Boolean
            ' Nothing compares as unequal instead of throwing, and lists of different lengths are
            ' unequal without any element being checked.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For index As Integer = 0 To Me.Count - 1
                ' Order matters, so the same elements in a different order make the lists unequal.
                ' The call runs on the other list's element, so that element's Equals decides each
                ' match.
                If objInfo(index).Equals(Me(index)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function


    End Class

End Namespace
