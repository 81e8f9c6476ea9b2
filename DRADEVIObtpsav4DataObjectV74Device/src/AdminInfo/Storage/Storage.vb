' Groups storage data into two levels: CStorage wraps one list of memory records, and CStorageInf
' pairs a CStorage with a hard-disk list. Both levels follow the same pattern. Copy builds a fresh
' object and fills each member from that member's own Copy. Equals asks each member's Equals in
' turn and returns False at the first mismatch.
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
    <XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Storage")> _
    Public Class CStorage
        ''' <summary>
        ''' Initialized so that a new instance, including one XmlSerializer creates through the
        ''' default constructor, already has an empty list for Copy and Equals to call into.
        ''' </summary>
        Private myRamList As CRamList = New CRamList()

        Public Property RamList() As CRamList
            Get
                Return myRamList
            End Get
            Set(ByVal value As CRamList)
                myRamList = value
            End Set
        End Property

        Public Function Copy() As CStorage
            Dim objInfo As CStorage = New CStorage()
            objInfo.RamList = Me.RamList.Copy()
            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. If its RamList is Nothing, CRamList.Equals returns False
        ''' rather than throwing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CStorage) As Boolean
            With objInfo
                If Not Me.RamList.Equals(.RamList) Then Return False
            End With
            Return True
        End Function
    End Class

    <XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Storage")> _
    Public Class CStorageInf
        Private myStorage As CStorage = New CStorage()
        Private myHardDiskList As CHardDiskList = New CHardDiskList()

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

        Public Function Copy() As CStorageInf
            Dim objInfo As CStorageInf = New CStorageInf()
            objInfo.Storage = Me.Storage.Copy()
            objInfo.HardDiskList = Me.HardDiskList.Copy()
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CStorageInf) As Boolean
            With objInfo
                If Not Me.Storage.Equals(.Storage) Then Return False
                If Not Me.HardDiskList.Equals(.HardDiskList) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
