' Groups the RAM storage and the hard disk list for one device and combines their Copy and Equals
' methods. The clone receives a fresh copy of each part. Two objects are equal only when the
' storage compares equal and the hard disk lists then match element by element in order.
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
<XmlType(Namespace:="DataObjectV55.Device.AdminInfo.Storage")> _
Public Class CStorageInf
#Region "Member variables"
    Private myStorage As New CStorage
    Private myHardDiskList As New CHardDiskList
#End Region

#Region "Properties"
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
#End Region

    Public Function Copy() As CStorageInf
        Dim objClone As New CStorageInf

        With objClone
            .Storage = Me.Storage.Copy()
            .HardDiskList = Me.HardDiskList.Copy()
        End With

        Return objClone
    End Function

    Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
        Dim objTarget As CStorageInf = objInfo

        ' Storage is checked before HardDiskList, so a difference in storage returns False without
        ' visiting the disks.
        If Me.Storage.Equals(objTarget.Storage) = False Then Return False
        If Me.HardDiskList.Equals(objTarget.HardDiskList) = False Then Return False

        Return True
    End Function
End Class
End Namespace
