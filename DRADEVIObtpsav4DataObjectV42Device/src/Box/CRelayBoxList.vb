' Keeps CBoxInfo entries in a CollectionBase, with the indexer and Add, IndexOf, Insert, Remove
' and Contains forwarding to the inner IList. Copy appends each element's Copy in order, and
' Equals requires equal counts and positionally equal elements.
Namespace Box
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.Box")> _
Public Class CRelayBoxList
    Inherits CollectionBase

    Public Sub New()

    End Sub

    Default Public Property Item(ByVal index As Integer) As CBoxInfo
        Get
            ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the
            ' underlying list.
            Return CType(List(index), CBoxInfo)
        End Get
        Set(ByVal Value As CBoxInfo)
            List(index) = Value
        End Set
    End Property


    Public Function Add(ByVal value As CBoxInfo) As Integer
        Return List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CBoxInfo) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CBoxInfo)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CBoxInfo) As Boolean
        Contains = List.Contains(value)
    End Function


    Public Function Copy() As CRelayBoxList
        Dim list As New CRelayBoxList
        For index As Integer = 0 To Count - 1
            list.Add(Item(index).Copy)
        Next
        Return list
    End Function


    Public Overloads Function Equals(ByVal objInfo As CRelayBoxList) As Boolean
        ' A Nothing argument compares as unequal instead of throwing, and an empty list equals
        ' another empty list because the loop never runs.
        If objInfo Is Nothing Then Return False

        If objInfo.Count <> Count Then Return False

        For index As Integer = 0 To Count - 1
            If Not objInfo.Item(index).Equals(Item(index)) Then Return False
        Next

        Return True
    End Function
End Class
End Namespace
