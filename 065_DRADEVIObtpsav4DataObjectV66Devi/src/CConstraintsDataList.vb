' Strongly typed list of CConstraintsDataInf items built on CollectionBase; each member forwards
' to the inner List and casts on read. Copy makes a new list from each item's own Copy, keeping
' the same order. Equals is order-sensitive: two lists of equal length match only when the items
' at every index compare equal.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Constraints

<Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device")> _
Public Class CConstraintsDataList
    Inherits CollectionBase

    Public Sub New()
    End Sub

    Public Default Property Item(ByVal index As Integer) As CConstraintsDataInf

        Get
            ' The cast expects every stored item to be a CConstraintsDataInf, which is the only
            ' type the typed members here accept.
            Return CType(List.Item(index), CConstraintsDataInf)

        End Get

        Set(ByVal value As CConstraintsDataInf)

            List.Item(index) = value

        End Set

    End Property


    Public Function Add(ByVal value As CConstraintsDataInf) As Integer

        Return List.Add(value)

    End Function


    Public Function IndexOf(ByVal value As CConstraintsDataInf) As Integer

        Return List.IndexOf(value)

    End Function


    Public Sub Insert(ByVal index As Integer, ByVal value As CConstraintsDataInf)

        List.Insert(index, value)

    End Sub


    Public Sub Remove(ByVal value As CConstraintsDataInf)

        List.Remove(value)

    End Sub

    Public Function Contains(ByVal value As CConstraintsDataInf) As Boolean
        Return List.Contains(value)
    End Function


#Region "Copy"
    Public Function Copy() As CConstraintsDataList
        Dim ret As New CConstraintsDataList
        For index As Integer = 0 To Me.Count - 1
            ret.Add(Me.Item(index).Copy)
        Next
        Return ret
    End Function
#End Region

    Public Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
        ' Nothing counts as unequal rather than throwing, and a length mismatch is rejected before
        ' any item is compared.
        If objInfo Is Nothing Then
            Return False
        End If

        If objInfo.Count <> Me.Count Then
            Return False
        End If

        For index As Integer = 0 To Me.Count - 1
            If objInfo.Item(index).Equals(Me.Item(index)) = False Then
                Return False
            End If
        Next

        Return True
    End Function


End Class
