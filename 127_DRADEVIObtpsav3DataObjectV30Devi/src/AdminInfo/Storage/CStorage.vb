' Groups storage data in two layers: CStorage owns a RAM list, and CStorageInf owns a CStorage
' together with a hard-disk list. Copy and Equals at each layer hand off to the same methods of
' the objects they hold. Copying a CStorageInf therefore reaches down to every RAM and hard-disk
' entry, and equality holds only when every nested list matches in order.
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.Storage

    <XmlType(Namespace:="DataObjectV30.Device.AdminInfo.Storage")> _
    Public Class CStorage

#Region "Declare"
        ''' <summary>
        ''' The list is created up front so a new object has an empty list to copy and compare
        ''' rather than Nothing.
        ''' </summary>
        Private myRamList As New CRamList
#End Region

#Region "Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Method"
        ' --------------------------------------------------------------------------------
        '/// <summary>
        '/// Copy method
        '/// </summary>
        '/// <remarks></remarks>
        ' --------------------------------------------------------------------------------
        Public Overloads Function Copy() As CStorage
            Dim obj As New CStorage
            With obj
                ' RamList.Copy gives a fresh list of copied entries, so the two CStorage objects
                ' share none. If RamList had been set to Nothing, this line would throw.
                .RamList = RamList.Copy()
            End With
            Return obj
        End Function

        ' --------------------------------------------------------------------------------
        '/// <summary>
        '/// Equals method
        '/// </summary>
        '/// <remarks></remarks>
        ' --------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CStorage) As Boolean
            With objInfo
                ' CRamList.Equals returns False for a Nothing list. However, objInfo itself must
                ' not be Nothing, because With dereferences it.
                If RamList.Equals(.RamList) = False Then Return False
            End With
            Return True
        End Function
#End Region

#Region "Property"
        Public Property RamList() As CRamList
            Get
                Return myRamList
            End Get
            Set(ByVal value As CRamList)
                ' The setter keeps the caller's list object itself, so later changes made through
                ' that reference show up here.
                myRamList = value
            End Set
        End Property
#End Region
    End Class

    ''' <Summary>
    ''' CStorageInf
    ''' </Summary> 
    <XmlType(Namespace:="DataObjectV30.Device.AdminInfo.Storage")> _
    Public Class CStorageInf

#Region "Declare"
        ''' <summary>
        ''' Both members start as empty objects so Copy and Equals can call into them without a null
        ''' check.
        ''' </summary>
        Private myStorage As New CStorage
        Private myHardDiskList As New CHardDiskList
#End Region

#Region "Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Method"
        ' --------------------------------------------------------------------------------
        '/// <summary>
        '/// Copy method
        '/// </summary>
        '/// <remarks></remarks>
        ' --------------------------------------------------------------------------------
        Public Overloads Function Copy() As CStorageInf
            Dim obj As New CStorageInf
            With obj
                .Storage = Storage.Copy()
                .HardDiskList = HardDiskList.Copy()
            End With
            Return obj
        End Function

        ' --------------------------------------------------------------------------------
        '/// <summary>
        '/// Equals method
        '/// </summary>
        '/// <remarks></remarks>
        ' --------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
            With objInfo
                ' Storage is checked before the hard disks, so a RAM difference returns False
                ' without comparing any disk.
                If Storage.Equals(.Storage) = False Then Return False
                If HardDiskList.Equals(.HardDiskList) = False Then Return False
            End With
            Return True
        End Function
#End Region

#Region "Property"
        Public Property Storage() As CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal value As CStorage)
                myStorage = value
            End Set
        End Property

        Public Property HardDiskList() As CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal value As CHardDiskList)
                myHardDiskList = value
            End Set
        End Property
#End Region
    End Class

End Namespace
