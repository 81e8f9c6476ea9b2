' Pairs a storage description with a list of hard disks so both travel together through XML
' serialization and can be duplicated or compared as one value. Copy and Equals pass each part to
' that part's own Copy or Equals, storage first and the disk list second.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminInfo.Storage

Namespace AdminInfo
    <Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.AdminInfo")> _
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

        Public Sub New()

        End Sub

        Public Function Copy() As CStorageInf
            Dim objInfo As New CStorageInf
            With objInfo
                ' Both parts must be non-Nothing here, since the setters accept Nothing and each
                ' part's Copy is called directly.
                .Storage = Me.Storage.Copy
                .HardDiskList = HardDiskList.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing; a storage mismatch returns False before the disk lists are
        ''' compared.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
            With objInfo
                If Not Me.Storage.Equals(.Storage) Then
                    Return False
                End If
                If Not HardDiskList.Equals(.HardDiskList) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
