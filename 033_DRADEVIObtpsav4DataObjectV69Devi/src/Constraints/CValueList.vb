' Ordered list of CValueInf entries on CollectionBase, used as the ValueList of both CTriggerInf
' and CTargetInf. The indexer and Add are the members XmlSerializer needs for the collection, and
' Copy and Equals give it a deep copy and a position-by-position comparison.
Option Explicit On

Namespace Constraints
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV69.Device.Constraints")> _
Public Class CValueList
    Inherits System.Collections.CollectionBase

#Region "  METHODS  "
    Default Public Property Item(ByVal index As Integer) As CValueInf
        Get
            Return CType(List(index), CValueInf)
        End Get
        Set(ByVal Value As CValueInf)
            List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CValueInf) As Integer
        Return List.Add(value)
    End Function

    ''' <summary>
    ''' IndexOf, Contains and Remove rely on Object.Equals, which CValueInf's Equals overload does
    ''' not override, so a separate CValueInf with the same content is not found; removing an absent
    ''' item raises ArgumentException from CollectionBase.
    ''' </summary>
    Public Function IndexOf(ByVal value As CValueInf) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CValueInf)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CValueInf)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CValueInf) As Boolean
        Return List.Contains(value)
    End Function

    ' ---------------------------------------------------------------------
    ' Make copy of instance
    ' ---------------------------------------------------------------------
    Public Function Copy() As CValueList
        Dim info As New CValueList

        For i As Integer = 0 To Count - 1
            info.Add(Me(i).Copy())
        Next

        Return info
    End Function

    ' -----------------------------------------------------------------------
    ' Compare with target instance
    ' -----------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CValueList) As Boolean
        ' A Nothing argument returns False, and two empty lists are equal.
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Count Then Return False

        For i As Integer = 0 To Count - 1
            If Not objInfo(i).Equals(Item(i)) Then Return False
        Next

        Return True
    End Function

#End Region

End Class
End Namespace
