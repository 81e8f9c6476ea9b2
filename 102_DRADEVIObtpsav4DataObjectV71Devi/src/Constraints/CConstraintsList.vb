' Typed CollectionBase list of CConstraintsInf entries with a per-entry Copy and an
' order-sensitive Equals.
Namespace Constraints
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.Constraints")> Public Class CConstraintsList
        '新しいインスタンスを宣言するためのコンストラクタの作成
        Inherits System.Collections.CollectionBase
        Default Public Property Item(ByVal index As Integer) As CConstraintsInf
            Get
                Return CType(List(index), CConstraintsInf)
            End Get
            Set(ByVal Value As CConstraintsInf)
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CConstraintsInf) As Integer
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' IndexOf, Contains and Remove go through Object.Equals, which CConstraintsInf does not
        ''' override, so only the same instance is found.
        ''' </summary>
        Public Function IndexOf(ByVal value As CConstraintsInf) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CConstraintsInf)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CConstraintsInf)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CConstraintsInf) As Boolean
            Return List.Contains(value)
        End Function

        '新しいインスタンスを宣言するためのメソッド
        Public Function Copy() As CConstraintsList
            Dim obj As New CConstraintsList
            For i As Integer = 0 To (Count - 1)
                ' Each entry is copied through CConstraintsInf.Copy, so the two lists hold
                ' separate entry objects.
                obj.Add(Item(i).Copy)
            Next i
            Return obj
        End Function

        ''' <summary>
        ''' Unlike the entry classes, this accepts Nothing and returns False; otherwise the lists
        ''' are equal only when they have the same count and each position matches.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CConstraintsList) As Boolean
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

