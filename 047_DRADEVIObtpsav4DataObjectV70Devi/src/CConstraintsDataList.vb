' Typed list of Constraints.CConstraintsDataInf on top of CollectionBase, whose wrappers pass
' straight through to the inner List. Copy builds a new list from each item's Copy in order, and
' Equals requires the same count and pairwise equal items in the same order.
Imports System.Xml.Serialization

<XmlTypeAttribute([Namespace]:="DataObjectV70.Device")> _
Public Class CConstraintsDataList
    Inherits CollectionBase

    Default Public Property Item(ByVal index As Integer) As Constraints.CConstraintsDataInf
        Get
            Return CType(List(index), Constraints.CConstraintsDataInf)
        End Get
        Set(ByVal value As Constraints.CConstraintsDataInf)
            List(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As Constraints.CConstraintsDataInf) As Integer
        Return List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As Constraints.CConstraintsDataInf) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As Constraints.CConstraintsDataInf)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As Constraints.CConstraintsDataInf)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As Constraints.CConstraintsDataInf) As Boolean
        Return List.Contains(value)
    End Function

    Public Function Copy() As CConstraintsDataList
        Copy = New CConstraintsDataList
        For intIdx As Integer = 0 To Count - 1
            Copy.Add(Me.Item(intIdx).Copy)
        Next
    End Function

    ''' <summary>
    ''' Returns False for Nothing or a different count before comparing any items, so a shorter list
    ''' never reaches an out-of-range index; two empty lists are equal.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Count Then Return False
        For intIdx As Integer = 0 To Count - 1
            If Not objInfo.Item(intIdx).Equals(Me.Item(intIdx)) Then Return False
        Next
        Return True
    End Function

End Class
