' Groups a CStorage and a CHardDiskList into one record serialized under the
' DataObjectV401.Device.AdminInfo.Storage namespace. Copy calls each member's Copy, so the copy
' shares no list or entry with the original. Equals requires both members to match.
Option Strict On
Option Explicit On

Imports System.Xml

Namespace AdminInfo.Storage
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminInfo.Storage")> _
Public Class CStorageInf

#Region "Promotion"

#End Region

#Region "Variable"
    Public Property Storage() As CStorage
        Get
            Return myStorage
        End Get
        Set(ByVal Value As CStorage)
            myStorage = Value
        End Set
    End Property
    ''' <summary>
    ''' Both members start as new, empty objects, so a fresh instance can be copied and compared at
    ''' once. Neither may be set to Nothing before Copy or Equals is called.
    ''' </summary>
    Private myStorage As New CStorage

    Public Property HardDiskList() As CHardDiskList
        Get
            Return myHardDiskList
        End Get
        Set(ByVal Value As CHardDiskList)
            myHardDiskList = Value
        End Set
    End Property
    Private myHardDiskList As New CHardDiskList
#End Region

#Region "Constructor"
    Public Sub New()

    End Sub
#End Region

#Region "Copy"
    Public Function Copy() As CStorageInf
        Dim objCopy As New CStorageInf
        With objCopy
            .Storage = Me.Storage.Copy()
            .HardDiskList = Me.HardDiskList.Copy()
        End With
        Return objCopy
    End Function
#End Region

#Region "Equals"
    Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
        Dim obj As CStorageInf = objInfo

        ' Checks Storage before HardDiskList and returns at the first mismatch. The argument must
        ' not be Nothing.
        If Me.Storage.Equals(obj.Storage) = False Then Return False
        If Me.HardDiskList.Equals(obj.HardDiskList) = False Then Return False

        Return True
    End Function
#End Region

End Class
End Namespace
