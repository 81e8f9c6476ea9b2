' Holds the storage details of a device's admin info as three nested XML-serializable classes:
' CStorageInf owns a CStorage and a CHardDiskList, and CStorage owns a CRamList of CRam entries.
' Copy and Equals work top-down in the same pattern, with each level copying or comparing its
' members through their own Copy or Equals, so a call on CStorageInf reaches every CRam in the
' list. Every member is created on construction, so a fresh object can be copied or compared at
' once. A member set to Nothing through a setter has to be set again before these calls can work.
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
<XmlType([Namespace]:="DataObjectV612.Device.AdminInfo.Storage")> _
Public Class CRamList
    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' The getter casts the Object stored in the untyped underlying list back to CRam, and the
    ''' setter replaces the entry at that position.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CRam
        Get
            Return CType(List.Item(index), CRam)
        End Get
        Set(ByVal Value As CRam)
            List.Item(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the position where the item was placed at the end of the list, which equals the
    ''' count before the call.
    ''' </summary>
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

    ''' <summary>
    ''' Builds a new list filled, in the same order, with each element's own Copy; an empty list
    ''' yields an empty copy.
    ''' </summary>
    Public Function Copy() As CRamList
        Dim copyObj As New CRamList
        Dim i As Integer
        For i = 0 To Count - 1
            copyObj.Add(Me.Item(i).Copy)
        Next
        Copy = copyObj
    End Function

    ''' <summary>
    ''' Equal only when the other list is non-Nothing, has the same count and matches at every
    ''' index, so order matters: [a, b] and [b, a] differ, while two empty lists are equal.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CRamList) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Count Then Return False
        Dim i As Integer = 0
        For i = 0 To Count - 1
            ' Uses the other list's element's Equals on each pair and returns at the first
            ' mismatch.
            If objInfo.Item(i).Equals(Item(i)) = False Then
                Return False
            End If
        Next
        Return True
    End Function
End Class
<XmlType([Namespace]:="DataObjectV612.Device.AdminInfo.Storage")> _
Public Class CStorage
    Private myRamList As New CRamList

    Public Property RamList As CRamList
        Get
            Return myRamList
        End Get
        Set(value As CRamList)
            myRamList = value
        End Set
    End Property

    Public Function Copy() As CStorage
        Dim copyObj As New CStorage
        With copyObj
            ' RamList must be non-Nothing here, as its Copy is called directly.
            .RamList = Me.RamList.Copy
        End With
        Copy = copyObj
    End Function

    ''' <summary>
    ''' Equality rests only on the RAM list; objInfo must be non-Nothing because its RamList is read
    ''' directly.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CStorage) As Boolean
        With objInfo
            If RamList.Equals(.RamList) = False Then
                Return False
            End If
        End With
        Return True
    End Function
End Class

<XmlType([Namespace]:="DataObjectV612.Device.AdminInfo.Storage")> _
Public Class CStorageInf
    Private myStorage As New CStorage
    Private myHardDiskList As New CHardDiskList

    Public Property Storage As CStorage
        Get
            Return myStorage
        End Get
        Set(value As CStorage)
            myStorage = value
        End Set
    End Property

    Public Property HardDiskList As CHardDiskList
        Get
            Return myHardDiskList
        End Get
        Set(value As CHardDiskList)
            myHardDiskList = value
        End Set
    End Property

    Public Function Copy() As CStorageInf
        Dim copyObj As New CStorageInf
        With copyObj
            .Storage = Me.Storage.Copy
            ' The hard disk list is copied through its own Copy, after Storage.
            .HardDiskList = HardDiskList.Copy
        End With
        Copy = copyObj
    End Function

    ''' <summary>
    ''' Compares Storage first, then HardDiskList, and returns False at the first difference;
    ''' objInfo must be non-Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
        With objInfo
            If Me.Storage.Equals(.Storage) = False Then
                Return False
            End If
            If HardDiskList.Equals(.HardDiskList) = False Then
                Return False
            End If
        End With
        Return True
    End Function
End Class
End Namespace
