' Holds a device's storage record and its hard-disk list as one XML-serializable object, so the
' two parts are copied and compared together. Copy and Equals hand each part to that part's own
' Copy and Equals. Both methods expect Storage and HardDiskList to be set, which the field
' initializers ensure.
Namespace AdminInfo

    ''' <summary>
    ''' The XmlType namespace puts this type's XML under the AdminInfo namespace. Both parts are
    ''' created where they are declared, so any new instance starts with Storage and HardDiskList
    ''' set, including one built by the serializer or by Copy. Copy and Equals need that because
    ''' they call methods on each part.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV54.Device.AdminInfo")> _
    Public Class CStorageInf

#Region " Member "

        ''' <summary>Storage Information</summary>
        Private myStorage As New AdminInfo.Storage.CStorage

        ''' <summary>HardDisk List</summary>
        Private myHardDiskList As New AdminInfo.Storage.CHardDiskList

#End Region

#Region " Property "

        ''' <summary>Storage Information</summary>
        ''' <value>CStorage</value>
        ''' <returns>Storage Info</returns>
        ''' <remarks></remarks>
        Public Property Storage() As AdminInfo.Storage.CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal value As AdminInfo.Storage.CStorage)
                myStorage = value
            End Set
        End Property

        ''' <summary>HardDisk List</summary>
        ''' <value>CHardDiskList</value>
        ''' <returns>HardDisk List</returns>
        ''' <remarks></remarks>
        Public Property HardDiskList() As AdminInfo.Storage.CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal value As AdminInfo.Storage.CHardDiskList)
                myHardDiskList = value
            End Set
        End Property

#End Region

#Region " Constructor "
        ''' <summary>StorageInf constructor.</summary>
        Public Sub New()
        End Sub

#End Region

#Region " Method "

        ''' <summary>StorageInf Copy function.</summary>
        ''' <returns>CStorageInf </returns>
        ''' <remarks></remarks>
        Public Function Copy() As CStorageInf
            ' The clone receives the results of each part's Copy rather than this object's
            ' references.
            Dim objClone As New CStorageInf

            With objClone
                .Storage = Storage.Copy
                .HardDiskList = HardDiskList.Copy
            End With

            Return objClone
        End Function

        ''' <summary>StorageInf Equals function.</summary>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CStorageInf) As Boolean

            ' objInfo must not be Nothing. Storage is compared first, and the method returns False
            ' at the first mismatch, so HardDiskList is compared only when Storage matches.
            With objInfo
                If Not Storage.Equals(.Storage) Then Return False
                If Not HardDiskList.Equals(.HardDiskList) Then Return False
            End With

            Return True

        End Function

#End Region

    End Class

End Namespace
