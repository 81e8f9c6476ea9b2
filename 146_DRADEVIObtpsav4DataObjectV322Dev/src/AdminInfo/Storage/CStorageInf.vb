' Groups the memory description with a list of hard disks. Copy and Equals both pass through the
' Storage object and then the hard disk list, relying on their own Copy and Equals. Both members
' are created in the constructor, so a new instance can be copied or compared at once.
Namespace AdminInfo.Storage

<Xml.Serialization.XmlType(NameSpace:="DataObjectV322.Device.AdminInfo.Storage")> _
Public Class CStorageInf
#Region "Property"
    Private myStorage As CStorage
    Public Property Storage() As CStorage
        Get
            Return myStorage
        End Get
        Set(ByVal Value As CStorage)
            myStorage = Value
        End Set
    End Property

    Private myHardDiskList As CHardDiskList
    Public Property HardDiskList() As CHardDiskList
        Get
            Return myHardDiskList
        End Get
        Set(ByVal Value As CHardDiskList)
            myHardDiskList = Value
        End Set
    End Property
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Both children start as new, empty objects, so Copy and Equals can call them on a fresh
    ''' instance without throwing.
    ''' </summary>
    Public Sub New()
        myStorage = New CStorage
        myHardDiskList = New CHardDiskList
    End Sub
#End Region

#Region "Copy"
    Public Function Copy() As CStorageInf
        Dim objNew As New CStorageInf
        With objNew
            ' The Storage copy includes its memory list, and the hard disk list is copied item by
            ' item, so the result shares no mutable child objects with this one.
            .Storage = Me.Storage.Copy
            .HardDiskList = HardDiskList.Copy
        End With

        Return objNew
    End Function
#End Region

#Region "Equals"
    Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean

        With objInfo
            ' objInfo must not be Nothing. Comparison stops at Storage if it differs, before the
            ' hard disk list is checked.
            If Me.Storage.Equals(.Storage) = False Then Return False
            If HardDiskList.Equals(.HardDiskList) = False Then Return False
        End With

        Return True

    End Function
#End Region

End Class
End Namespace
