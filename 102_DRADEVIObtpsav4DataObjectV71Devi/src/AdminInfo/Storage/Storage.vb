' Typed collection and container classes hold the storage details of device administration data,
' and each gives a deep Copy and a member-by-member Equals overload. CStorageInf owns one CStorage
' and one CHardDiskList, and CStorage owns a CRamList of CRam items. Copy and Equals on the outer
' class pass down through these levels, so one call on CStorageInf covers the whole tree. The
' constructors create each member list up front, and Copy and Equals use those members directly,
' so they must not be replaced with Nothing.
Imports System.Runtime.InteropServices

Namespace AdminInfo.Storage

    ''' <summary>
    ''' The XmlType attribute places the type in a fixed XML namespace for XmlSerializer, so
    ''' renaming that namespace changes the serialized output.
    ''' </summary>
    <System.Xml.Serialization.XmlType( _
       Namespace:="DataObjectV71.Device.AdminInfo.Storage")> _
    Public Class CRamList
        Inherits CollectionBase

        Public Default Property Item(ByVal index As Integer) As CRam
            Get
                ' CType turns the untyped base entry back into a CRam; index must be in 0 to Count
                ' - 1 or the base list throws.
                Return CType(MyBase.List(index), CRam)
            End Get
            Set(ByVal Value As CRam)
                MyBase.List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CRam) As Integer
            ' Returns the position the new entry took, which is Count - 1 after the add.
            Return (MyBase.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CRam) As Integer
            Return (MyBase.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CRam)
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CRam) As Boolean
            Return (MyBase.List.Contains(value))
        End Function

        ''' <summary>
        ''' Builds the copy item by item through CRam.Copy, so the new list keeps the same order and
        ''' count; an empty list yields an empty CRamList.
        ''' </summary>
        Public Function Copy() As CRamList
            Dim objNewData As New CRamList()
            Dim intCounter As Integer

            For intCounter = 0 To Me.Count - 1
                objNewData.Add(Me.Item(intCounter).Copy())
            Next

            Return objNewData
        End Function

        ''' <summary>
        ''' Overloads, not Overrides: Object.Equals and hashing are unchanged, so this runs only
        ''' when the argument is typed as CRamList. The comparison depends on order: lists [A, B]
        ''' and [B, A] with equal items are unequal, because position 0 compares A with B.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CRamList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            ' Differing counts settle the answer before any element is read, and this also keeps
            ' the loop inside objInfo's bounds.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For intCounter As Integer = 0 To Me.Count - 1
                ' Calls Equals on the other list's item with this list's item as the argument; the
                ' first mismatch ends the loop.
                If objInfo.Item(intCounter).Equals(Me.Item(intCounter)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function


    End Class

    ''' <summary>
    ''' Wraps the RAM list; the constructor creates an empty CRamList, so RamList is not Nothing
    ''' unless a caller sets it to Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlType( _
       Namespace:="DataObjectV71.Device.AdminInfo.Storage")> _
    Public Class CStorage

#Region "Members"
        Private myRamList As CRamList

#End Region

#Region "Property"

        Public Property RamList() As CRamList
            Get
                Return Me.myRamList
            End Get
            Set(ByVal value As CRamList)
                myRamList = value
            End Set
        End Property

#End Region

#Region "Constructor"

        Public Sub New()
            Me.myRamList = New CRamList()


        End Sub

#End Region

#Region "Method"

        Public Function Copy() As CStorage
            Dim objNewData As New CStorage()

            ' Replaces the empty list made by New CStorage() with a deep copy of this one; RamList
            ' must be set for this call to work.
            objNewData.RamList = Me.RamList.Copy()

            Return objNewData
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, since its RamList is read without a check; equality rests
        ''' entirely on CRamList.Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStorage) As Boolean
            Dim TypeWork As CStorage

            TypeWork = objInfo

            If Not Me.RamList.Equals(TypeWork.RamList) Then
                Return False
            End If

            TypeWork = Nothing
            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Top of the storage tree: combines the CStorage with a hard disk list, and the constructor
    ''' creates both empty.
    ''' </summary>
    <System.Xml.Serialization.XmlType( _
       Namespace:="DataObjectV71.Device.AdminInfo.Storage")> _
    Public Class CStorageInf

#Region "Members"
        Private myStorage As CStorage
        Private myHardDiskList As CHardDiskList
#End Region

#Region "Property"

        Public Property Storage() As CStorage
            Get
                Return Me.myStorage
            End Get
            Set(ByVal value As CStorage)
                myStorage = value
            End Set
        End Property

        Public Property HardDiskList() As CHardDiskList
            Get
                Return Me.myHardDiskList
            End Get
            Set(ByVal value As CHardDiskList)
                myHardDiskList = value
            End Set
        End Property

#End Region

#Region "Constructor"

        Public Sub New()
            Me.myStorage = New CStorage()
            Me.myHardDiskList = New CHardDiskList()
        End Sub

#End Region

#Region "Method"

        Public Function Copy() As CStorageInf
            Dim objNewData As New CStorageInf()

            ' Each part is copied through its own Copy method, which replaces the fresh members
            ' made by the constructor.
            objNewData.Storage = Me.Storage.Copy()
            objNewData.HardDiskList = Me.HardDiskList.Copy()

            Return objNewData
        End Function

        ''' <summary>
        ''' Checks Storage before HardDiskList and stops at the first difference; as in CStorage,
        ''' objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
            Dim TypeWork As CStorageInf

            TypeWork = objInfo

            If Not Me.Storage.Equals(TypeWork.Storage) Then
                Return False
            End If

            If Not Me.HardDiskList.Equals(TypeWork.HardDiskList) Then
                Return False
            End If

            TypeWork = Nothing
            Return True
        End Function

#End Region

    End Class

End Namespace
