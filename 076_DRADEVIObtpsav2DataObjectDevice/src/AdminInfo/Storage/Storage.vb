' Holds storage details as plain string-valued objects nested three deep: CRam entries are
' gathered in the typed CRamList, that list is owned by CStorage, and CStorage is paired with a
' hard disk list in CStorageInf. Each class builds its Copy as a new instance filled from each
' part's own Copy. Its Equals overload compares part by part and returns False at the first
' mismatch. Equals is declared Overloads, not Overrides, so it runs only when the argument's
' static type is the class itself; an Object-typed call still uses reference equality.
Imports System.Xml.Serialization

Namespace AdminInfo.Storage

    <XmlType(Namespace:="DataObject.Device.AdminInfo.Storage")> _
    Public Class CRam
        ''' <summary>
        ''' The three fields start as empty strings rather than Nothing, so Equals on a freshly
        ''' built CRam can call String.Equals on them without a NullReferenceException. Assigning
        ''' Nothing through a setter removes that guarantee for this object.
        ''' </summary>
        Private myStorageType As String = ""
        Private mySize As String = ""
        Private myUsed As String = ""

        Public Property StorageType() As String
            Get
                Return myStorageType
            End Get
            Set(ByVal Value As String)
                myStorageType = Value
            End Set
        End Property
        ''' <summary>
        ''' Size and Used are kept as text, so Equals compares them ordinally and case-sensitively:
        ''' "512" and "0512" count as different values.
        ''' </summary>
        Public Property Size() As String
            Get
                Return mySize
            End Get
            Set(ByVal Value As String)
                mySize = Value
            End Set
        End Property
        Public Property Used() As String
            Get
                Return myUsed
            End Get
            Set(ByVal Value As String)
                myUsed = Value
            End Set
        End Property

        Public Function Copy() As CRam
            Dim objInfo As New CRam
            With objInfo
                .StorageType = Me.StorageType
                .Size = Me.Size
                .Used = Me.Used
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo is read without a Nothing check, so passing Nothing raises
        ''' NullReferenceException here, whereas CRamList.Equals returns False for Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CRam) As Boolean
            With objInfo
                If Me.StorageType.Equals(.StorageType) = False Then
                    Return False
                End If
                If Me.Size.Equals(.Size) = False Then
                    Return False
                End If
                If Me.Used.Equals(.Used) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    <XmlType(Namespace:="DataObject.Device.AdminInfo.Storage")> _
    Public Class CRamList
        Inherits CollectionBase
        Sub New()
            MyBase.New()
        End Sub
        Public Default Property Item(ByVal index As Integer) As CRam
            Get
                Return CType(MyBase.List.Item(index), CRam)
            End Get
            Set(ByVal Value As CRam)
                MyBase.List.Item(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CRam) As Integer
            Return (MyBase.List.Add(value))
        End Function
        ''' <summary>
        ''' IndexOf, Contains and Remove search the inner list with Object.Equals, which CRam does
        ''' not override, so only the same instance is found and an equal copy is not.
        ''' </summary>
        Public Function IndexOf(ByVal value As CRam) As Integer
            Return (MyBase.List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
            MyBase.List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' CollectionBase throws ArgumentException when the value is not in the list, so removing a
        ''' copy of an item fails.
        ''' </summary>
        Public Sub Remove(ByVal value As CRam)
            MyBase.List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CRam) As Boolean
            Return (MyBase.List.Contains(value))
        End Function

        ''' <summary>
        ''' Items are copied in index order, so the result keeps the same count and order but shares
        ''' no CRam instance with this list. CollectionBase's default validation refuses Nothing, so
        ''' every item has a Copy to call, and an empty list yields an empty list.
        ''' </summary>
        Public Function Copy() As CRamList
            Dim objInfo As New CRamList
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' Order matters: lists holding A,B and B,A both have Count 2 but differ at index 0, so the
        ''' result is False. Checking the count first also keeps the loop from indexing past the end
        ''' of objInfo.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CRamList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function
    End Class

    <XmlType(Namespace:="DataObject.Device.AdminInfo.Storage")> _
    Public Class CStorage
        ''' <summary>
        ''' Created with the object so Copy and Equals have a list to call on; the getter hands out
        ''' this same list, so adding to RamList changes this CStorage.
        ''' </summary>
        Private myRamList As New CRamList

        Public Property RamList() As CRamList
            Get
                Return myRamList
            End Get
            Set(ByVal Value As CRamList)
                myRamList = Value
            End Set
        End Property

        Public Function Copy() As CStorage
            Dim objInfo As New CStorage
            With objInfo
                .RamList = Me.RamList.Copy
            End With
            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CStorage) As Boolean
            With objInfo
                If Me.RamList.Equals(.RamList) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

    <XmlType(Namespace:="DataObject.Device.AdminInfo.Storage")> _
    Public Class CStorageInf
        Private myStorage As New CStorage
        Private myHardDiskList As New CHardDiskList

        Public Property Storage() As CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal Value As CStorage)
                myStorage = Value
            End Set
        End Property
        Public Property HardDiskList() As CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal Value As CHardDiskList)
                myHardDiskList = Value
            End Set
        End Property

        Public Function Copy() As CStorageInf
            Dim objInfo As New CStorageInf
            With objInfo
                .Storage = Me.Storage.Copy
                .HardDiskList = Me.HardDiskList.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Storage is compared first, so HardDiskList.Equals is not called once the storage parts
        ''' already differ.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
            With objInfo
                If Me.Storage.Equals(.Storage) = False Then
                    Return False
                End If
                If Me.HardDiskList.Equals(.HardDiskList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
