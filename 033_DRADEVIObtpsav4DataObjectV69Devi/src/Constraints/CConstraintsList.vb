' Typed wrapper over CollectionBase that holds CConstraintsInf entries in insertion order.
' XmlSerializer reads and writes the collection through the default Item indexer and the public
' Add. Copy and Equals add deep copying and ordered, element-wise comparison on top.
Option Explicit On

Namespace Constraints
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV69.Device.Constraints")> _
Public Class CConstraintsList
    Inherits System.Collections.CollectionBase

#Region "  METHODS  "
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
    ''' IndexOf, Remove and Contains go through Object.Equals, which the class's Equals overload
    ''' does not override, so they match by reference, not by content.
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

    ' ---------------------------------------------------------------------
    ' Make copy of instance
    ' ---------------------------------------------------------------------
    Public Function Copy() As CConstraintsList
        Dim info As New CConstraintsList

        For i As Integer = 0 To Count - 1
            info.Add(Me(i).Copy())
        Next

        Return info
    End Function

    ' -----------------------------------------------------------------------
    ' Compare with target instance
    ' -----------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CConstraintsList) As Boolean
        If objInfo Is Nothing Then Return False
        ' Lists of different length are unequal at once; the same items in a different order also
        ' fail, since elements are paired by index.
        If objInfo.Count <> Count Then Return False

        For i As Integer = 0 To Count - 1
            If Not objInfo(i).Equals(Item(i)) Then Return False
        Next

        Return True
    End Function

#End Region
End Class
End Namespace
