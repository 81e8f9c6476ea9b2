' Typed list of CConstraintsDataInf items built on CollectionBase. The typed members pass straight
' through to its inner List, and Copy and Equals walk the elements in index order.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Constraints

''' <summary>
''' Constraints情報の配列クラス
''' </summary>
''' <remarks>日本語は改行コード 0x0A</remarks>
<XmlType(Namespace:="DataObjectV61.Device")> _
Public Class CConstraintsDataList
    Inherits CollectionBase

    'User追加
    Default Public Property Item(ByVal index As Integer) As CConstraintsDataInf
        Get
            ' CType throws InvalidCastException if an object of another type was put into the list
            ' through its untyped IList interface.
            Return CType(Me.List(index), CConstraintsDataInf)
        End Get
        Set(ByVal Value As CConstraintsDataInf)
            Me.List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CConstraintsDataInf) As Integer
        Return Me.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CConstraintsDataInf) As Integer
        Return Me.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CConstraintsDataInf)
        Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CConstraintsDataInf)
        Me.List.Remove(value)
    End Sub

    Public Overloads Function Contains(ByVal value As CConstraintsDataInf) As Boolean
        Return Me.List.Contains(value)
    End Function

    'Constraintsデータの配列をコピーする
    Public Function Copy() As CConstraintsDataList
        '配列をコピーする
        Dim RetConstList As New CConstraintsDataList
        For i As Integer = 0 To Me.Count - 1
            ' Each element is replaced by its own Copy and the order is kept. A Nothing element
            ' makes this line throw.
            RetConstList.Add(Me.Item(i).Copy)
        Next i

        Return RetConstList
    End Function

    'Constraintsデータの配列の等価比較を行う
    Public Overloads Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
        ' Two lists are equal only if they have the same count and pairwise equal elements at each
        ' index, so the same items in another order compare unequal. The element test runs on
        ' objInfo's item, with Me's item as the argument.
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        For i As Integer = 0 To Me.Count - 1
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
        Next
        Return True
    End Function
End Class
