' A typed collection of CConsumable items built on CollectionBase, with the base's inner List
' doing all storage and lookup. Copy builds an item-by-item duplicate using each item's Copy, and
' Equals compares two lists position by position.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminInfo.Comsumable
Namespace AdminInfo
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.AdminInfo")> _
Public Class CConsumableList
    Inherits CollectionBase

#Region "メンバー定義"

#End Region

#Region "コンストラクタ"

#End Region

#Region "プロパティ定義"
    ''' <summary>
    ''' The getter casts the stored object back to CConsumable. An index outside 0 to Count - 1
    ''' makes the inner list throw.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CConsumable
        Get
            Return CType(List(index), CConsumable)
        End Get
        Set(ByVal Value As CConsumable)
            List(index) = Value
        End Set
    End Property
#End Region

#Region "メソッド定義"

    '
    ' メソッド
    '

    ' 追加
    Public Function Add(ByVal value As CConsumable) As Integer

        Return (List.Add(value))

    End Function

    ' 指定オブジェクトへのインデックスを検索
    Public Function IndexOf(ByVal value As CConsumable) As Integer

        Return (List.IndexOf(value))

    End Function

    ' 挿入
    Public Sub Insert(ByVal index As Integer, ByVal value As CConsumable)

        List.Insert(index, value)

    End Sub

    ' 削除
    Public Sub Remove(ByVal value As CConsumable)

        List.Remove(value)

    End Sub

    ' 含有チェック
    ' （オブジェクトが含まれていればTrueを返す）
    Public Function Contains(ByVal value As CConsumable) As Boolean

        Return (List.Contains(value))

    End Function

    ''' <summary>
    ''' Items are copied in index order, so the clone keeps the same order and count, and an empty
    ''' list yields an empty clone.
    ''' </summary>
    Public Function Copy() As CConsumableList
        Dim cloned As CConsumableList = New CConsumableList()
        Dim i As Integer

        For i = 0 To Me.Count - 1
            cloned.Add(Me.Item(i).Copy())
        Next

        Return cloned
    End Function

    ''' <summary>
    ''' Returns False for Nothing or for a different count, then compares the items at each index,
    ''' so the same items in another order are unequal. Two empty lists compare equal.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CConsumableList) As Boolean
        Dim target As CConsumableList = CType(objInfo, CConsumableList)
        If (target Is Nothing) Then Return False
        If (target.Count <> Me.Count) Then Return False
        Dim i As Integer
        For i = 0 To Me.Count - 1
            If (Not target.Item(i).Equals(Me.Item(i))) Then Return False
        Next
        Return True
    End Function

#End Region

End Class
End Namespace
