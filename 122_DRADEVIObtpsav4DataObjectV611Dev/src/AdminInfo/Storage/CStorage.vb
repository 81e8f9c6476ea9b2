' Holds a device's storage data as two nested classes: CStorageInf pairs a CStorage with a hard
' disk list, and CStorage holds a CRamList. Copy and Equals at each level hand off to the same
' methods of the children. A copy or comparison of a CStorageInf therefore walks down to each RAM
' entry.
Namespace AdminInfo.Storage
<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV611.Device.AdminInfo.Storage")> Public Class CStorageInf
    ''' <summary>
    ''' Both fields start as new instances, so Copy and Equals can call into them directly; setting
    ''' either property to Nothing would make those calls throw.
    ''' </summary>
    Private myStorage As New CStorage
    Private myHardDiskList As New CHardDiskList

    Public Property Storage() As CStorage
        Get
            Return Me.myStorage
        End Get
        Set(ByVal Value As CStorage)
            Me.myStorage = Value
        End Set
    End Property

    Public Property HardDiskList() As CHardDiskList
        Get
            Return Me.myHardDiskList
        End Get
        Set(ByVal Value As CHardDiskList)
            Me.myHardDiskList = Value
        End Set
    End Property

    Public Function Copy() As CStorageInf
        Dim obj As New CStorageInf
        With obj
            .Storage = Me.Storage.Copy()
            .HardDiskList = Me.HardDiskList.Copy()
        End With
        Return obj
    End Function

    Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
        ' objInfo must not be Nothing, since reading .Storage on it would throw; the checks stop
        ' at the first unequal child, with Storage checked before HardDiskList.
        With objInfo
            If (Me.Storage.Equals(.Storage) = False) Then Return False
            If (Me.HardDiskList.Equals(.HardDiskList) = False) Then Return False
        End With
        Return True
    End Function
End Class

<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV611.Device.AdminInfo.Storage")> Public Class CStorage
    Private myRamList As New CRamList

    Public Property RamList() As CRamList
        Get
            Return Me.myRamList
        End Get
        Set(ByVal Value As CRamList)
            Me.myRamList = Value
        End Set
    End Property

    Public Function Copy() As CStorage
        Dim obj As New CStorage
        With obj
            .RamList = Me.RamList.Copy()
        End With
        Return obj
    End Function

    Public Overloads Function Equals(ByVal objInfo As CStorage) As Boolean
        With objInfo
            If (Me.RamList.Equals(.RamList) = False) Then Return False
        End With
        Return True
    End Function
End Class

End Namespace
