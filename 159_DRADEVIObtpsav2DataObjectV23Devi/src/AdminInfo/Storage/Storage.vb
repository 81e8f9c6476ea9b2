' Describes device storage as a tree. CStorageInf holds a CStorage and a CHardDiskList; CStorage
' holds a CRamList of CRam entries. Copy at each level calls Copy on its children, so a top-level
' copy shares no objects with the source. Equals walks the same tree: each list class checks the
' count, then compares items pairwise in order. Sizes and usage are kept as text, not numbers. The
' list classes derive from CollectionBase and expose a typed indexer and Add, which XmlSerializer
' uses to write and rebuild the items.
Imports System.Collections
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
''' <summary>
''' StorageInfo
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV23.Device.AdminInfo.Storage")> _
Public Class CStorageInf

#Region "Parameters"

    ''' <summary>
    ''' Both children are created here, so a new CStorageInf already holds an empty RAM list and an
    ''' empty disk list ready to fill.
    ''' </summary>
    Private myStorage As New CStorage
    Private myHardDiskList As New CHardDiskList

#End Region

#Region "Properties"

    Public Property Storage() As CStorage
        Get
            Return (myStorage)
        End Get
        Set(ByVal value As CStorage)
            myStorage = value
        End Set
    End Property

    Public Property HardDiskList() As CHardDiskList
        Get
            Return (myHardDiskList)
        End Get
        Set(ByVal value As CHardDiskList)
            myHardDiskList = value
        End Set
    End Property

#End Region

#Region "Constructor"

    Public Sub New()

    End Sub

#End Region

#Region "Public Method"

    ''' <summary>
    ''' copys myself object.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CStorageInf
        Dim returnValue As New CStorageInf

        With returnValue
            ' Each child builds its own new object, so changing the copy's RAM or disk entries
            ' leaves this instance unchanged.
            .Storage = Me.Storage.Copy
            .HardDiskList = Me.HardDiskList.Copy
        End With

        Copy = returnValue
    End Function

    ''' <summary>
    ''' Compare CStorageInfo
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CStorageInf) As Boolean
        ' Delegates to CStorage.Equals, then to CHardDiskList.Equals. It returns False as soon as
        ' either part differs.
        With CType(objInfo, CStorageInf)
            If (Me.Storage.Equals(.Storage) = False) Then
                Return (False)
            End If
            If (Me.HardDiskList.Equals(.HardDiskList) = False) Then
                Return (False)
            End If
        End With
        Return (True)
    End Function

#End Region

End Class

''' <summary>
''' Storage
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV23.Device.AdminInfo.Storage")> _
Public Class CStorage

#Region "Parameters"


    ''' <summary>
    ''' Created up front, so RamList can be read and added to on a new CStorage.
    ''' </summary>
    Private myRamList As New CRamList

#End Region

#Region "Properties"

    Public Property RamList() As CRamList
        Get
            Return myRamList
        End Get
        Set(ByVal value As CRamList)
            myRamList = value
        End Set
    End Property

#End Region

#Region "Constructor"

    Public Sub New()
    End Sub

#End Region

#Region "Public Method"

    ''' <summary>
    ''' copys myself object.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CStorage
        ' RamList.Copy duplicates every CRam. The new CStorage owns entries separate from the
        ' source's.
        Dim returnValue As New CStorage

        With returnValue
            .RamList = Me.RamList.Copy
        End With

        Copy = returnValue
    End Function

    ''' <summary>
    ''' Compare CStorage
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CStorage) As Boolean
        ' Equal only when the two RAM lists have the same count and pairwise-equal entries in the
        ' same order.
        With CType(objInfo, CStorage)
            If (Me.RamList.Equals(.RamList) = False) Then
                Return (False)
            End If
        End With
        Return (True)
    End Function

#End Region

End Class

''' <summary>
'''  Ram
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV23.Device.AdminInfo.Storage")> _
Public Class CRam

#Region "Parameters"

    ''' <summary>
    ''' Size and Used are compared as text, so "512" and "0512" count as different values.
    ''' </summary>
    Private myStorageType As String = ""
    Private mySize As String = ""
    Private myUsed As String = ""

#End Region

#Region "Properties"

    Public Property StorageType() As String
        Get
            Return myStorageType
        End Get
        Set(ByVal value As String)
            myStorageType = value
        End Set
    End Property

    Public Property Size() As String
        Get
            Return mySize
        End Get
        Set(ByVal value As String)
            mySize = value
        End Set
    End Property

    Public Property Used() As String
        Get
            Return myUsed
        End Get
        Set(ByVal value As String)
            myUsed = value
        End Set
    End Property

#End Region

#Region "Constructor"

    Public Sub New()
    End Sub

#End Region

#Region "Public Method"

    ''' <summary>
    ''' copys myself object.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CRam
        ' The three strings are copied into a new CRam. CRamList.Copy relies on this to duplicate
        ' each entry.
        Dim returnValue As New CRam

        With returnValue
            .StorageType = Me.StorageType
            .Size = Me.Size
            .Used = Me.Used
        End With

        Copy = returnValue
    End Function

    ''' <summary>
    ''' Compare CRam
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CRam) As Boolean
        ' Exact, case-sensitive match of StorageType, Size and Used.
        With CType(objInfo, CRam)
            If (Me.StorageType.Equals(.StorageType) = False) Then
                Return (False)
            End If
            If (Me.Size.Equals(.Size) = False) Then
                Return (False)
            End If
            If (Me.Used.Equals(.Used) = False) Then
                Return (False)
            End If
        End With
        Return (True)
    End Function

#End Region

End Class

''' <summary>
'''  Ram Collection
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV23.Device.AdminInfo.Storage")> _
Public Class CRamList
    Inherits CollectionBase

#Region "Constructor"
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "Public Method"
    ''' <summary>
    ''' Indexes straight into CollectionBase's list. An index outside 0 to Count - 1 throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Public Default Property Item(ByVal index As Integer) As CRam
        Get
            Return CType(List.Item(index), CRam)
        End Get
        Set(ByVal value As CRam)
            List.Item(index) = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the position the new item was given, which equals Count before the call.
    ''' </summary>
    Public Function Add(ByVal value As CRam) As Integer
        Return (List.Add(value))
    End Function

    ''' <summary>
    ''' These lookups go through the object equality of the underlying list, which the typed Equals
    ''' overload here does not replace. They match the same instance, not a separate CRam with equal
    ''' fields, and IndexOf gives -1 when there is no match.
    ''' </summary>
    Public Function IndexOf(ByVal value As CRam) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' Matches by instance in the same way as IndexOf.
    ''' </summary>
    Public Sub Remove(ByVal value As CRam)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CRam) As Boolean
        Return (List.Contains(value))

    End Function

    ''' <summary>
    ''' Copies the entries in index order, so the copy keeps the same order, and Equals on it
    ''' returns True.
    ''' </summary>
    Public Function Copy() As CRamList
        Dim returnValue As New CRamList

        For i As Integer = 0 To Me.Count - 1
            returnValue.Add(Me.Item(i).Copy)
        Next
        Copy = returnValue
    End Function

    ''' <summary>
    ''' Two empty lists compare equal. A Nothing argument gives False.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CRamList) As Boolean
        If (objInfo Is Nothing) Then
            Return False
        End If

        If (objInfo.Count <> Me.Count) Then
            Return (False)
        End If

        For i As Integer = 0 To Me.Count - 1
            ' Items are compared by position, so lists holding A, B and B, A are unequal even
            ' though they contain the same entries.
            If (objInfo.Item(i).Equals(Me.Item(i)) = False) Then
                Return (False)
            End If
        Next
        Return (True)
    End Function

#End Region

End Class

''' <summary>
'''  Hard Disk
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV23.Device.AdminInfo.Storage")> _
Public Class CHardDisk

#Region "Parameters"

    ''' <summary>
    ''' Name, Size and Used default to empty text and are compared as exact strings in Equals.
    ''' </summary>
    Private myName As String = ""
    Private mySize As String = ""
    Private myUsed As String = ""


#End Region

#Region "Properties"

    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal value As String)
            myName = value
        End Set
    End Property

    Public Property Size() As String
        Get
            Return mySize
        End Get
        Set(ByVal value As String)
            mySize = value
        End Set
    End Property

    Public Property Used() As String
        Get
            Return myUsed
        End Get
        Set(ByVal value As String)
            myUsed = value
        End Set
    End Property

#End Region

#Region "Constructor"

    Public Sub New()
    End Sub

#End Region

#Region "Public Method"

    ''' <summary>
    ''' copys myself object.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CHardDisk
        ' Copies the three strings. CHardDiskList.Copy calls this once per disk.
        Dim returnValue As New CHardDisk

        With returnValue
            .Name = Me.Name
            .Size = Me.Size
            .Used = Me.Used
        End With

        Copy = returnValue
    End Function

    ''' <summary>
    ''' Compare CHardDisk
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CHardDisk) As Boolean
        ' Checks Name first, then Size and Used, and returns False at the first mismatch.
        With CType(objInfo, CHardDisk)
            If (Me.Name.Equals(.Name) = False) Then
                Return (False)
            End If
            If (Me.Size.Equals(.Size) = False) Then
                Return (False)
            End If
            If (Me.Used.Equals(.Used) = False) Then
                Return (False)
            End If
        End With
        Return (True)
    End Function

#End Region

End Class

''' <summary>
'''  Hard Disk Collection
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV23.Device.AdminInfo.Storage")> _
Public Class CHardDiskList
    Inherits CollectionBase

#Region "Constructor"
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "Public Method"
    ''' <summary>
    ''' Works like CRamList: typed access over CollectionBase, and an out-of-range index throws.
    ''' </summary>
    Public Default Property Item(ByVal index As Integer) As CHardDisk
        Get
            Return CType(List.Item(index), CHardDisk)
        End Get
        Set(ByVal value As CHardDisk)
            List.Item(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As CHardDisk) As Integer
        Return (List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As CHardDisk) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CHardDisk)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CHardDisk)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CHardDisk) As Boolean
        Return (List.Contains(value))
    End Function

    ''' <summary>
    ''' Builds a new list of per-disk copies in the same order.
    ''' </summary>
    Public Function Copy() As CHardDiskList
        Dim returnValue As New CHardDiskList

        For i As Integer = 0 To Me.Count - 1
            returnValue.Add(Me.Item(i).Copy)
        Next
        Copy = returnValue
    End Function

    ''' <summary>
    ''' Checks for Nothing, then the counts, then each disk pairwise. For example, a two-disk list
    ''' against a three-disk list returns False before any disk is compared.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CHardDiskList) As Boolean
        If (objInfo Is Nothing) Then
            Return False
        End If

        If (objInfo.Count <> Me.Count) Then
            Return (False)
        End If

        For i As Integer = 0 To Me.Count - 1
            If (objInfo.Item(i).Equals(Me.Item(i)) = False) Then
                Return (False)
            End If
        Next
        Return (True)
    End Function

#End Region

End Class

End Namespace
