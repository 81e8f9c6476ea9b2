' Pairs one Storage.CStorage record with a Storage.CHardDiskList under a single XML-serialized
' node in the AdminInfo namespace. Both members are created on construction. Copy builds a new
' instance from each member's own Copy, and equals compares the members in the same order,
' returning at the first mismatch.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Storage

Namespace AdminInfo
<Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo")> _
Public Class CStorageInf

#Region " Member "
    ''' <summary>
    ''' Created eagerly so Copy and equals can call through both members on a new object; assigning
    ''' Nothing through a property makes those calls throw.
    ''' </summary>
    Private myStorage As New Storage.CStorage
    Private myHardDiskList As New Storage.CHardDiskList
#End Region

#Region " Property "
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

#Region " Constructor "
    Public Sub New()
    End Sub
#End Region

#Region " Copy Method "
    Public Function Copy() As CStorageInf
        Dim objCopy As New CStorageInf
        With objCopy
            .Storage = Me.Storage.Copy
            .HardDiskList = Me.HardDiskList.Copy
        End With
        Return objCopy
    End Function
#End Region

#Region " Equals method "
    Public Overloads Function equals(ByVal objInfo As CStorageInf) As Boolean
        With objInfo
            If Not Me.Storage.Equals(.Storage) Then Return False
            If Not Me.HardDiskList.Equals(.HardDiskList) Then Return False
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
