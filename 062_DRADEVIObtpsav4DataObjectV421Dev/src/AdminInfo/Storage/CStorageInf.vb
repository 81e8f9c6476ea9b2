' Combines a CStorage and a CHardDiskList into one XML-serializable object. Copy and Equals
' delegate to each part's own methods, which in turn copy and compare every contained entry.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV421

Namespace AdminInfo.Storage
<XmlType(Namespace:="DataObjectV421.Device.AdminInfo.Storage")> _
Public Class CStorageInf
    ''' <summary>
    ''' Both members are created with the instance, so Copy and Equals can call into them
    ''' immediately.
    ''' </summary>
    Private myStorage As CStorage = New CStorage
    Public Property Storage() As CStorage
        Get
            Return myStorage
        End Get
        Set(ByVal Value As CStorage)
            myStorage = Value
        End Set
    End Property
    Private myHardDiskList As CHardDiskList = New CHardDiskList
    Public Property HardDiskList() As CHardDiskList
        Get
            Return myHardDiskList
        End Get
        Set(ByVal Value As CHardDiskList)
            myHardDiskList = Value
        End Set
    End Property

    Public Function Copy() As CStorageInf
        Dim objRtn As CStorageInf

        objRtn = New CStorageInf
        With objRtn
            ' Each part is copied through its own Copy, so the result shares no list with this
            ' instance.
            .Storage = Me.Storage.Copy
            .HardDiskList = HardDiskList.Copy

        End With

        Return objRtn
    End Function

    Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
        With objInfo

            ' Storage is compared first, and a memory mismatch returns before the disk list is
            ' checked.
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
