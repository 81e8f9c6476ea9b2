' Ordered, typed collection of CTargetInf built on CollectionBase and used as
' CConstraintsInf.TargetList. XmlSerializer reads and writes it through the default Item indexer
' and the public Add, so both must keep their signatures.
Option Explicit On

Namespace Constraints
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV69.Device.Constraints")> _
Public Class CTargetList
    Inherits System.Collections.CollectionBase

#Region "  METHODS  "
    Default Public Property Item(ByVal index As Integer) As CTargetInf
        Get
            Return CType(List(index), CTargetInf)
        End Get
        Set(ByVal Value As CTargetInf)
            List(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the index the item landed at, which equals the old Count; CollectionBase rejects
    ''' Nothing here with ArgumentNullException.
    ''' </summary>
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

    ' ---------------------------------------------------------------------
    ' Make copy of instance
    ' ---------------------------------------------------------------------
    Public Function Copy() As CTargetList
        Dim info As New CTargetList

        ' An empty list skips the loop and yields an empty copy; each element is copied, so no
        ' items are shared.
        For i As Integer = 0 To Count - 1
            info.Add(Me(i).Copy())
        Next

        Return info
    End Function

    ' -----------------------------------------------------------------------
    ' Compare with target instance
    ' -----------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CTargetList) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Count Then Return False

        For i As Integer = 0 To Count - 1
            ' Elements are paired by position, so order matters; each pair is checked by the
            ' argument's element calling CTargetInf.Equals on ours.
            If Not objInfo(i).Equals(Item(i)) Then Return False
        Next

        Return True
    End Function

#End Region

End Class
End Namespace
