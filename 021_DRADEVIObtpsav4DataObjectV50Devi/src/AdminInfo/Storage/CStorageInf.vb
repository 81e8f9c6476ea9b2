' Combines the storage section and the hard disk list into one serializable object, and copies and
' compares both parts through their own Copy and Equals.
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization

Namespace AdminInfo.Storage
    <XmlTypeAttribute(Namespace:="DataObjectV50.Device.AdminInfo.Storage")> _
    Public Class CStorageInf
        ''' <summary>
        ''' Both parts are created up front, so a new instance can be copied or compared without
        ''' null checks.
        ''' </summary>
        Private myStorage As New CStorage
        Private myHardDiskList As New CHardDiskList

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

        Public Sub New()
        End Sub

        Public Function Copy() As CStorageInf
            Dim data As CStorageInf = New CStorageInf
            With data
                ' Me. makes Storage refer to the property rather than to the enclosing namespace
                ' of the same name.
                .Storage = Me.Storage.Copy
                .HardDiskList = HardDiskList.Copy
            End With
            Return data
        End Function

        ''' <summary>
        ''' Storage is compared first, and HardDiskList only when Storage matches. A Nothing
        ''' HardDiskList on objInfo yields False, while a Nothing Storage on objInfo throws inside
        ''' CStorage.Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CStorageInf) As Boolean
            With objInfo
                If Not Me.Storage.Equals(.Storage) Then Return False
                If Not HardDiskList.Equals(.HardDiskList) Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
