' Groups a CStorage and a CHardDiskList into one storage record, and both start as new empty
' objects. Copy builds a fresh record and fills each part from that part's own Copy. Equals checks
' Storage first, then HardDiskList, and returns False at the first mismatch.
Namespace AdminInfo.Storage
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV70.Device.AdminInfo.Storage")> _
    Public Class CStorageInf
#Region "Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Property"
        Private myStorage As New CStorage
        Public Property Storage() As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminInfo.Storage.CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminInfo.Storage.CStorage)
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
#End Region

        Public Function Copy() As CStorageInf
            Dim oCopy As New CStorageInf
            ' CStorage.Copy gives the copy a new RAM list, built item by item from each CRam's
            ' Copy.
            oCopy.Storage = Me.Storage.Copy
            oCopy.HardDiskList = Me.HardDiskList.Copy
            Return oCopy
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. This overload is picked only for a CStorageInf argument, so
        ''' a call through an Object-typed argument uses the inherited Equals instead.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
            With objInfo
                If Not Me.Storage.Equals(.Storage) Then Return False
                If Not Me.HardDiskList.Equals(.HardDiskList) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
