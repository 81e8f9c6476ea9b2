' Provides a typed list of Constraints.CConstraintsDataInf items on top of CollectionBase, with an
' item-by-item Copy and an order-sensitive Equals.
Imports System.Xml.Serialization

<XmlType(Namespace:="DataObjectV67.Device")> _
Public Class CConstraintsDataList
    Inherits System.Collections.CollectionBase

    ' 初期化
    Public Sub New()
    End Sub

    ' インデクサ
    Public Default Property Item(ByVal index As Integer) As Constraints.CConstraintsDataInf
        Get
            ' CType casts the stored object back to the item type. An index outside 0..Count-1
            ' throws ArgumentOutOfRangeException from the underlying list.
            Return CType(List(index), Constraints.CConstraintsDataInf)
        End Get
        Set(ByVal Value As Constraints.CConstraintsDataInf)
            List(index) = Value
        End Set
    End Property

    ' 追加
    Public Function Add(ByVal value As Constraints.CConstraintsDataInf) As Integer
        Return List.Add(value)
    End Function

    ' IndexOf
    Public Function IndexOf(ByVal value As Constraints.CConstraintsDataInf) As Integer
        Return List.IndexOf(value)
    End Function

    ' 挿入
    Public Sub Insert(ByVal index As Integer, ByVal value As Constraints.CConstraintsDataInf)
        List.Insert(index, value)
    End Sub

    ' 削除
    Public Sub Remove(ByVal value As Constraints.CConstraintsDataInf)
        List.Remove(value)
    End Sub

    ' 存在チェック
    Public Function Contains(ByVal value As Constraints.CConstraintsDataInf) As Boolean
        Return List.Contains(value)
    End Function

    Public Function Copy() As CConstraintsDataList
        Dim resObj As New CConstraintsDataList()

        For index As Integer = 0 To Me.Count - 1
            ' Each item is copied through its own Copy and added in the same order, so an empty
            ' list yields an empty copy.
            resObj.Add(Me.Item(index).Copy())
        Next

        Return (resObj)
    End Function

    Public Overloads Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
        ' Nothing counts as unequal, and a count mismatch returns False before any item is
        ' compared.
        If (objInfo Is Nothing) Then Return (False)
        If (objInfo.Count <> Me.Count) Then Return (False)

        For index As Integer = 0 To Me.Count - 1
            ' Items are compared by position, so the same items in another order make the lists
            ' unequal; the Equals call is made on the argument's item.
            If (objInfo.Item(index).Equals(Me.Item(index)) = False) Then Return (False)
        Next

        Return (True)
    End Function

End Class
