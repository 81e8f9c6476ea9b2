' Keeps an ordered list of consumable entries on top of CollectionBase, whose inner List stores
' the items as objects that this class casts back. Copy and Equals work position by position over
' that list, calling each element's own Copy and Equals.
Imports System.Xml.Serialization
Namespace AdminInfo

    ''' <summary>
    ''' Consumableリストのクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV64s.Device.AdminInfo")> _
    Public Class CConsumableList
        Inherits CollectionBase

        ''' <summary>
        ''' 要素のプロパティ
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Comsumable.CConsumable
            Get
                ' An index outside 0 to Count - 1 raises an exception from the inner list.
                Return CType(List.Item(index), Comsumable.CConsumable)
            End Get
            Set(ByVal Value As Comsumable.CConsumable)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' インデックスの最後に追加する
        ''' </summary>
        '''<param name="value">追加する値</param>
        Public Function Add(ByVal value As Comsumable.CConsumable) As Integer
            ' Returns the position of the new item, which equals the Count before the add.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' インデックスを返す
        ''' </summary>
        '''<param name="value">取得する値</param>
        Public Function IndexOf(ByVal value As Comsumable.CConsumable) As Integer
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' インデックスに挿入する
        ''' </summary>
        '''<param name="index">挿入するインデックス</param>
        '''<param name="value">挿入する値</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As Comsumable.CConsumable)
            ' An index equal to Count appends the item at the end.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 項目を削除する
        ''' </summary>
        '''<param name="value">削除する値</param>
        Public Sub Remove(ByVal value As Comsumable.CConsumable)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 値を含んでいるか
        ''' </summary>
        '''<param name="value">含まれているか確認する値</param>
        Public Function Contains(ByVal value As Comsumable.CConsumable) As Boolean
            Return List.Contains(value)
        End Function


        ''' <summary>
        ''' インスタンスをコピーする
        ''' </summary>
        Public Function Copy() As CConsumableList
            ' Items are added in the same order, each through its own Copy, so the new list shares
            ' no element with this one.
            Dim objConsumableList As New CConsumableList
            Dim i As Integer
            For i = 0 To Count - 1
                objConsumableList.Add(Item(i).Copy())
            Next
            Return objConsumableList
        End Function

        ''' <summary>
        ''' インスタンスを比較する
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CConsumableList) As Boolean
            ' Nothing and a different Count both return False before any element is compared.
            ' Order matters: lists holding A, B and B, A are unequal unless A equals B, because
            ' element i is compared only with element i.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False
            Dim i As Integer
            For i = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Item(i)) Then Return False
            Next

            Return True
        End Function

    End Class
End Namespace
