' Keeps an ordered list of CTray, serialized as a TrayList element, with typed wrappers over
' CollectionBase, a deep Copy and an order-sensitive Equals. IndexOf, Contains and Remove match by
' instance, since CTray does not override Object.Equals. CollectionBase rejects Nothing entries.
Namespace AdminSetting.DetailInfo.Parameter
'***********************************************************************
'   CTrayCollection
'***********************************************************************
<Xml.Serialization.XmlType("TrayList")> _
Public Class CTrayCollection
    Inherits System.Collections.CollectionBase

    Default Public Property Item(ByVal index As Integer) As CTray
        Get
            Return CType(List(index), CTray)
        End Get
        Set(ByVal value As CTray)
            List(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As CTray) As Integer
        Return (List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As CTray) As Integer
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CTray)
        List.Insert(index, CType(value, CTray))
    End Sub

    Public Sub Remove(ByVal value As CTray)
        List.Remove(CType(value, CTray))
    End Sub

    Public Function Contains(ByVal value As CTray) As Boolean
        Return (List.Contains(value))
    End Function

    Public Overloads Function Copy() As CTrayCollection
        Dim objInfo As New CTrayCollection
        ' Each tray is copied through CTray.Copy, which also copies its paper size and level.
        For intIndex As Integer = 0 To Count - 1
            objInfo.Add(Me.Item(intIndex).Copy)
        Next
        Return objInfo
    End Function

    Public Overloads Function Equals(ByVal objInfo As CTrayCollection) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Count Then Return False
        ' After the count check, each pair is compared through CTray.Equals at the same index, so
        ' reordered trays compare unequal.
        For intIndex As Integer = 0 To Count - 1
            If objInfo(intIndex).Equals(Me.Item(intIndex)) = False Then Return False
        Next
        Return True
    End Function

End Class
End Namespace
