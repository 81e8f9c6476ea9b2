' A typed list of Comsumable.CConsumable items built on CollectionBase, whose inner List stores
' the objects. The typed members pass straight through to that list, and the indexer casts each
' stored object back to the element type. Copy rebuilds the list element by element through each
' item's Copy. Equals compares two lists first by count and then position by position.
Namespace AdminInfo

    ''' <summary>
    ''' 消耗品リスト
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.AdminInfo")> _
Public Class CConsumableList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As Comsumable.CConsumable
            Get
                ' DirectCast throws if the stored object is not a CConsumable. An index outside 0
                ' to Count - 1 throws ArgumentOutOfRangeException from the inner list.
                Return DirectCast(Me.List(index), Comsumable.CConsumable)
            End Get
            Set(ByVal Value As Comsumable.CConsumable)
                Me.List(index) = Value
            End Set
        End Property

#Region "Add"
        ''' <summary>
        ''' 追加
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As Comsumable.CConsumable) As Integer
            ' Returns the position the item was placed at, which equals the Count before the call.
            ' Duplicates are allowed, but CollectionBase rejects Nothing with
            ' ArgumentNullException.
            Return Me.List.Add(value)
        End Function
#End Region

#Region "IndexOf"

        ''' <summary>
        ''' 検索
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As Comsumable.CConsumable) As Integer
            ' Returns -1 when the item is not in the list; with duplicates, the first position is
            ' returned.
            Return Me.List.IndexOf(value)
        End Function
#End Region

#Region "Insert"
        ''' <summary>
        ''' 挿入
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As Comsumable.CConsumable)
            Me.List.Insert(index, value)
        End Sub
#End Region

#Region "Remove"
        ''' <summary>
        ''' 削除
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As Comsumable.CConsumable)
            ' Removes only the first matching occurrence.
            Me.List.Remove(value)
        End Sub
#End Region

#Region "Contains"
        ''' <summary>
        ''' 検索
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As Comsumable.CConsumable) As Boolean
            Return Me.List.Contains(value)
        End Function
#End Region


#Region "コピー"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CConsumableList

            Dim objInstanceData As New CConsumableList      'コピー先インスタンス

            For lngCnt As Integer = 0 To Me.Count - 1
                ' Each item is replaced by its own Copy in the same order, so positions stay
                ' aligned for Equals and the new list holds new element references.
                objInstanceData.Add(Me.Item(lngCnt).Copy())
            Next

            Return objInstanceData
        End Function
#End Region

#Region "等価チェック"

        ''' <summary>
        ''' 等価比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True：等価, False：非等価</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CConsumableList) As Boolean

            ' A Nothing argument gives False instead of being dereferenced.
            If objInfo Is Nothing Then Return (False)           '参照渡しの比較
            If objInfo.Count <> Me.Count Then Return (False)    '要素数比較
            '内容の全比較
            For lngCnt As Integer = 0 To Me.Count - 1
                ' Order matters: lists holding the same two items as [A, B] and [B, A] compare
                ' unequal. Each pair is checked by calling the argument's item Equals with this
                ' list's item at the same index.
                If Not objInfo.Item(lngCnt).Equals(Me.Item(lngCnt)) Then Return (False)
            Next

            Return (True)

        End Function
#End Region

    End Class

End Namespace
