' Keeps an ordered, typed list of CHardDisk entries on top of CollectionBase, whose inner List
' does the storing and the index checks. Copy and Equals extend the per-disk Copy and Equals to
' the whole list. Copies are deep, and equality needs the same count and matching disks at each
' position.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42

Namespace AdminInfo.Storage
<XmlType(Namespace:="DataObjectV42.Device.AdminInfo.Storage")> _
Public Class CHardDiskList
    Inherits System.Collections.CollectionBase

    Default Public Property Item(ByVal index As Integer) As CHardDisk
        Get
            Return CType(List.Item(index), CHardDisk)
        End Get
        Set(ByVal Value As CHardDisk)
            List.Item(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CHardDisk) As Integer
        Return (MyBase.List.Add(value))
    End Function

    ''' <summary>
    ''' IndexOf, Remove and Contains match through Object.Equals(Object), which the typed Equals
    ''' overload on CHardDisk does not replace.
    ''' </summary>
    Public Function IndexOf(ByVal value As CHardDisk) As Integer
        Return (MyBase.List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CHardDisk)
        MyBase.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CHardDisk)
        MyBase.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CHardDisk) As Boolean
        Return MyBase.List.Contains(value)
    End Function

    Public Function Copy() As CHardDiskList
        Dim objRtn As CHardDiskList
        Dim i As Integer

        objRtn = New CHardDiskList
        For i = 0 To Me.Count - 1
            objRtn.Add(Me.Item(i).Copy)
        Next

        Return objRtn
    End Function

    Public Overloads Function Equals(ByVal objInfo As CHardDiskList) As Boolean
        Dim i As Integer

        If objInfo Is Nothing Then Return False
        ' Order matters, so the same disks in a different order compare unequal; for example,
        ' lists [A, B] and [B, A] fail at index 0.
        If objInfo.Count <> Me.Count Then Return False

        For i = 0 To Me.Count - 1
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                Return False
            End If
        Next

        Return True
    End Function

End Class
End Namespace
