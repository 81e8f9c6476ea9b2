' Bundles a storage record and a hard disk list into one XML-serializable object. Both members
' exist from construction through field initializers. Copy builds a new object from each member's
' own Copy, and Equals checks storage first, then the hard disk list, returning False at the first
' difference.
Imports System.Xml.Serialization

Namespace AdminInfo.Storage


    <XmlType(Namespace:="DataObjectV51.Device.AdminInfo.Storage")> _
   Public Class CStorageInf

        Private myStorage As New CStorage
        Public Property Storage() As CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal Value As CStorage)
                myStorage = Value
            End Set
        End Property

        Private myHardDiskList As New CHardDiskList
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

            Dim objCopy As New CStorageInf
            With objCopy
                .Storage = Me.Storage.Copy()
                .HardDiskList = HardDiskList.Copy
            End With

            Return objCopy

        End Function

        ''' <summary>
        ''' The argument must not be Nothing, since With reads its members directly.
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
