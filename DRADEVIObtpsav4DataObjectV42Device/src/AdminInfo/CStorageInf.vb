' Pairs a storage object with a hard-disk list for XML serialization under the AdminInfo
' namespace. The constructor creates both, so neither starts as Nothing. Copy rebuilds each
' through its own Copy, and Equals compares them in turn. Both properties must therefore be set
' whenever either method runs.
Namespace AdminInfo

    ''' <summary>
    ''' CStorageInf
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.AdminInfo")> _
    Public Class CStorageInf

#Region "Constructor"
        ''' -----------------------------------------------------------------------
        ''' <summary>
        '''     CStorageInf Class Constructor</summary>
        ''' -----------------------------------------------------------------------
        Public Sub New()
            myStorage = New DataObjectV42.Device.AdminInfo.Storage.CStorage
            myHardDiskList = New DataObjectV42.Device.AdminInfo.Storage.CHardDiskList
        End Sub
#End Region

#Region "Properties"
        Private myStorage As DataObjectV42.Device.AdminInfo.Storage.CStorage
        Private myHardDiskList As DataObjectV42.Device.AdminInfo.Storage.CHardDiskList
        Public Property Storage() As DataObjectV42.Device.AdminInfo.Storage.CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal value As DataObjectV42.Device.AdminInfo.Storage.CStorage)
                myStorage = value
            End Set
        End Property
        Public Property HardDiskList() As DataObjectV42.Device.AdminInfo.Storage.CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal value As DataObjectV42.Device.AdminInfo.Storage.CHardDiskList)
                myHardDiskList = value
            End Set
        End Property
#End Region

#Region "Method"
        Public Function Copy() As CStorageInf
            ' New already creates a storage object and a list; both are overwritten below with
            ' copies taken from Me.
            Dim objInfo As New CStorageInf

            With objInfo
                .Storage = Me.Storage.Copy
                .HardDiskList = Me.HardDiskList.Copy
            End With

            Return objInfo

        End Function
        ''' <summary>
        ''' Overloads adds this typed overload beside Object.Equals(Object), which still compares
        ''' references when the argument is typed as Object. objInfo must not be Nothing. Storage is
        ''' compared first, and a difference there returns False before the list is checked.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
            With objInfo
                If Not Me.Storage.Equals(.Storage) Then Return False
                If Not Me.HardDiskList.Equals(.HardDiskList) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
