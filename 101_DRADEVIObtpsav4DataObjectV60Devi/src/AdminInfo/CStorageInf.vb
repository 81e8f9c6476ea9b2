' Combines a device's storage description and its hard disk list into one XML-serializable object.
' Both parts start as new empty objects from their field initializers. Copy duplicates each part
' through its own Copy, and Equals requires both parts to match, checking Storage first.
Namespace AdminInfo
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.AdminInfo")> Public Class CStorageInf
        Public Property Storage() As Storage.CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal value As Storage.CStorage)
                myStorage = value
            End Set
        End Property
        Private myStorage As New Storage.CStorage

        Public Property HardDiskList() As Storage.CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal value As Storage.CHardDiskList)
                myHardDiskList = value
            End Set
        End Property
        Private myHardDiskList As New Storage.CHardDiskList

        Public Function Copy() As CStorageInf
            Dim objInfo As New CStorageInf
            With objInfo
                .Storage = Storage.Copy
                .HardDiskList = HardDiskList.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and neither property on this side may have been set to
        ''' Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CStorageInf) As Boolean
            With objInfo
                If Storage.Equals(.Storage) = False Then Return False
                If HardDiskList.Equals(.HardDiskList) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
