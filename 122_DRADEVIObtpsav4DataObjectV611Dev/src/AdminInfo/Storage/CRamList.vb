' Holds an ordered, typed list of CRam entries on top of CollectionBase, whose inner List does the
' storage while the typed members pass values through to it or cast them back. Copy rebuilds the
' list element by element through CRam.Copy. Equals compares two lists position by position, so
' the same entries in a different order count as unequal.
Namespace AdminInfo.Storage
<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV611.Device.AdminInfo.Storage")> Public Class CRamList
    Inherits CollectionBase
    Default Public Property Item(ByVal index As Integer) As CRam
        Get
            Return CType(List.Item(index), CRam)
        End Get
        Set(ByVal value As CRam)
            List.Item(index) = value
        End Set
    End Property
    Public Function Add(ByVal value As CRam) As Integer
        Return (List.Add(value))
    End Function
    Public Function IndexOf(ByVal value As CRam) As Integer
        Return (List.IndexOf(value))
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
        List.Insert(index, value)
    End Sub
    Public Sub Remove(ByVal value As CRam)
        List.Remove(value)
    End Sub
    Public Function Contains(ByVal value As CRam) As Boolean
        Return (List.Contains(value))
    End Function
    Public Function Copy() As CRamList
        Dim obj As New CRamList
        For idx As Integer = 0 To Me.Count - 1
            ' Each element is copied through its own Copy, so a Nothing entry would raise a
            ' NullReferenceException here.
            obj.Add(Me(idx).Copy())
        Next idx
        Return obj
    End Function
    Public Overloads Function Equals(ByVal objInfo As CRamList) As Boolean
        If (objInfo Is Nothing) Then
            Return False
        End If
        If (objInfo.Count <> Me.Count) Then
            Return False
        End If
        For idx As Integer = 0 To Me.Count - 1
            If (objInfo.Item(idx).Equals(Me(idx)) = False) Then Return False
        Next idx
        Return True
    End Function
End Class

End Namespace
