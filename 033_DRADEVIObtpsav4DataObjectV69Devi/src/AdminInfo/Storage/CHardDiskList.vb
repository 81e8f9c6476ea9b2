' Keeps an ordered, typed list of CHardDisk objects on top of CollectionBase's protected List. The
' indexer, Add, Insert, Remove, IndexOf and Contains forward unchanged. CHardDisk does not
' override Equals(Object), so the searching members match by reference. Copy builds a new list
' from each disk's Copy. Equals compares Count and then each pair by position through CHardDisk's
' typed Equals.
Imports Microsoft.VisualBasic
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
''' <summary>
''' CHardDiskList class.
''' </summary> 

<XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Storage")> _
Public Class CHardDiskList
    Inherits System.Collections.CollectionBase

    Default Public Property Item(ByVal index As Integer) As CHardDisk
        Get
            ' CType fails only if a non-CHardDisk object was stored. The typed members accept
            ' nothing else.
            Return CType(List(index), CHardDisk)

        End Get
        Set

            List(index) = value
        End Set
    End Property

    ' Function added for add data.
    Public Function Add(ByVal value As CHardDisk) As Integer
        Return List.Add(value)
    End Function
    Public Function IndexOf(ByVal value As CHardDisk) As Integer
        ' Reference search: a separate CHardDisk with equal Name, Size and Used returns -1,
        ' because only the typed Equals overload exists.
        Return List.IndexOf(value)
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal value As CHardDisk)
        List.Insert(index, value)
    End Sub
    Public Sub Remove(ByVal value As CHardDisk)
        ' A disk that is not in the list by reference makes CollectionBase throw
        ' ArgumentException.
        List.Remove(value)
    End Sub
    Public Function Contains(ByVal value As CHardDisk) As Boolean
        Return (List.Contains(value))
    End Function

    '**********************************************************
    '*  function for coping this class. 
    '**********************************************************

    Public Function Copy() As CHardDiskList
        Dim newObject As CHardDiskList = New CHardDiskList()
        For index As Integer = 0 To Count - 1
            ' Each slot gets a new CHardDisk from Copy, so editing the copied list's disks does
            ' not affect this list.
            newObject.Add(Me(index).Copy())
        Next
        Return newObject
    End Function

    '**********************************************************
    '*  Methods for Testing......
    '**********************************************************

    Public Overloads Function Equals(ByVal objInfo As CHardDiskList) As Boolean
        ' Nothing counts as unequal rather than raising an exception.
        If (objInfo Is Nothing) Then
            Return False
        End If

        If (objInfo.Count <> Me.Count) Then
            Return False
        End If

        ' Position-sensitive: the same disks in a different order compare False unless the swapped
        ' disks have equal values.
        For i As Integer = 0 To Count - 1
            If Not (objInfo(i).Equals(Me(i))) Then
                Return False
            End If
        Next

        Return True

    End Function

End Class
End Namespace
