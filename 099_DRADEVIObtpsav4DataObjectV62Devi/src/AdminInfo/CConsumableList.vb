' A typed list of CConsumable items built on CollectionBase, serialized under the
' DataObjectV62.Device.AdminInfo XML namespace. Item, Add, IndexOf, Insert, Remove and Contains
' pass values to the untyped inner List with casts, so only CConsumable instances get in through
' these members. Copy makes a deep copy item by item. Equals compares the counts and then the
' items position by position.
Imports System.Xml.Serialization

Namespace AdminInfo

    ''' <summary>
    ''' 消耗品情報リストデータ
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV62.Device.AdminInfo")> _
    Public Class CConsumableList
        Inherits CollectionBase

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Itemプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As Comsumable.CConsumable
            Get
                ' The cast back to CConsumable relies on the typed members storing only that type.
                ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the
                ' inner list.
                Return CType(List(index), Comsumable.CConsumable)
            End Get

            Set(ByVal Value As Comsumable.CConsumable)
                List(index) = CType(Value, Object)
            End Set
        End Property

        ''' <summary>
        ''' Addメソッド
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As Comsumable.CConsumable) As Integer
            ' Returns the index the item was stored at, which is the old Count. For example,
            ' adding to a list of two items returns 2.
            Return List.Add(CType(value, Object))
        End Function

        ''' <summary>
        ''' IndexOfメソッド
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As Comsumable.CConsumable) As Integer
            ' The inner list matches items with Object.Equals(Object), so a typed
            ' Equals(CConsumable) overload is not used here. The result is -1 when no item
            ' matches.
            Return List.IndexOf(CType(value, Object))
        End Function

        ''' <summary>
        ''' Insertメソッド
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As Comsumable.CConsumable)
            List.Insert(index, CType(value, Object))
        End Sub

        ''' <summary>
        ''' Removeメソッド
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As Comsumable.CConsumable)
            ' Removes the first matching item. CollectionBase raises ArgumentException when no
            ' item matches.
            List.Remove(CType(value, Object))
        End Sub

        ''' <summary>
        ''' Containsメソッド
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As Comsumable.CConsumable) As Boolean
            Return List.Contains(CType(value, Object))
        End Function

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CConsumableList
            ' Each item is copied with its own Copy, so the new list holds separate CConsumable
            ' objects. An empty list gives an empty copy.
            Dim wTarget As CConsumableList = New CConsumableList()
            Dim wCnt As Integer
            For wCnt = 0 To Count - 1

                wTarget.Add(Me.Item(wCnt).Copy())

            Next
            Return wTarget
        End Function
        ''' <summary>
        ''' 構造体が等しいかチェックする
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CConsumableList) As Boolean

            ' Unlike the other Equals methods in these classes, this one returns False for Nothing
            ' instead of dereferencing it.
            If objInfo Is Nothing Then
                Return (False)
            End If
            If objInfo.Count <> Me.Count Then
                Return (False)
            End If
            Dim wCnt As Integer
            For wCnt = 0 To Me.Count - 1
                ' Equals is called on the other list's item, with this list's item as the
                ' argument. Items are compared by position, so the same items in a different order
                ' count as different.
                If Not (objInfo.Item(wCnt).Equals(Me.Item(wCnt))) Then
                    Return (False)
                End If
            Next
            Return (True)
        End Function
    End Class
End Namespace
