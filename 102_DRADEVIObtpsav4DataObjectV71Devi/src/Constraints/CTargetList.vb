' A typed list of CTargetInf entries built on CollectionBase, with copy and comparison by element.
' Every member goes through the inner List, and Copy and Equals walk the entries by position.
Namespace Constraints
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.Constraints")> Public Class CTargetList
        '新しいインスタンスを宣言するためのコンストラクタの作成
        Inherits System.Collections.CollectionBase
        Default Public Property Item(ByVal index As Integer) As CTargetInf
            Get
                Return CType(List(index), CTargetInf)
            End Get
            Set(ByVal Value As CTargetInf)
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CTargetInf) As Integer
            Return List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As CTargetInf) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CTargetInf)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CTargetInf)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CTargetInf) As Boolean
            Return List.Contains(value)
        End Function

        '新しいインスタンスを宣言するためのメソッド
        Public Function Copy() As CTargetList
            Dim obj As New CTargetList
            For i As Integer = 0 To (Count - 1)
                obj.Add(Item(i).Copy)
            Next i
            Return obj
        End Function

        ''' <summary>
        ''' Overloads rather than overrides Object.Equals, so it runs only when the argument is
        ''' typed as CTargetList. The same entries in a different order compare unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTargetList) As Boolean
            If objInfo Is Nothing Then Return False
            If Not (objInfo.Count = Count) Then Return False
            For i As Integer = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Item(i)) Then Return False
            Next
            Return True
        '▲Equalsオーバーライド
        End Function
    End Class
End Namespace

