' Bundles a device's administration information as nine read/write properties that XmlSerializer
' writes under the DataObjectV53.Device namespace. The nine cover status, counters, storage, a
' certificate record, consumables, part status, two enabled-function records and a list of
' external certificates. Each field starts as a fresh default instance. Copy returns a new object
' whose nine members are the results of the members' own Copy methods. Equals compares the same
' nine members in order and returns False at the first member whose Equals reports a difference.
Imports System.Xml
Imports System.Xml.Serialization
''' <summary>
''' DeviceAdminInfo
''' </summary>
<Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device")> _
Public Class CDeviceAdminInfo

    'Device Admin Info
    Private myStatusInfo As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CDeviceStatusInfo
    Private myCounterInfo As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CDeviceCounterInfo
    Private myStorageInf As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CStorageInf
    Private myTbsCertificateInf As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CTbsCertificateInf
    Private myConsumableList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CConsumableList
    Private myDevicePartStatus As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CDevicePartStatus
    ''' <summary>
    ''' EnableFunctionInfo and EnableFunctionInfo2 have different types and are stored, copied and
    ''' compared as two independent members.
    ''' </summary>
    Private myEnableFunctionInfo As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CEnableFunctionInfo
    Private myEnableFunctionInfo2 As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CEnableFunctionInfo2
    Private myExternalCertificateInfoList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CExternalCertificateInfoList

    '20090429 ↓added
    Public Property StatusInfo() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CDeviceStatusInfo
        Get
            Return Me.myStatusInfo
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CDeviceStatusInfo)
            ' The setter accepts any value without checks, including Nothing. Copy and Equals call
            ' into every member, so each must hold an object when they run.
            Me.myStatusInfo = Value
        End Set
    End Property

    Public Property CounterInfo() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CDeviceCounterInfo
        Get
            Return Me.myCounterInfo
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CDeviceCounterInfo)
            Me.myCounterInfo = Value
        End Set
    End Property

    Public Property StorageInf() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CStorageInf
        Get
            Return Me.myStorageInf
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CStorageInf)
            Me.myStorageInf = Value
        End Set
    End Property

    Public Property TbsCertificateInf() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CTbsCertificateInf
        Get
            Return Me.myTbsCertificateInf
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CTbsCertificateInf)
            Me.myTbsCertificateInf = Value
        End Set
    End Property

    Public Property ConsumableList() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CConsumableList
        Get
            Return Me.myConsumableList
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CConsumableList)
            Me.myConsumableList = Value
        End Set
    End Property

    Public Property DevicePartStatus() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CDevicePartStatus
        Get
            Return Me.myDevicePartStatus
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CDevicePartStatus)
            Me.myDevicePartStatus = Value
        End Set
    End Property

    Public Property EnableFunctionInfo() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CEnableFunctionInfo
        Get
            Return Me.myEnableFunctionInfo
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CEnableFunctionInfo)
            Me.myEnableFunctionInfo = Value
        End Set
    End Property

    Public Property EnableFunctionInfo2() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CEnableFunctionInfo2
        Get
            Return Me.myEnableFunctionInfo2
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CEnableFunctionInfo2)
            Me.myEnableFunctionInfo2 = Value
        End Set
    End Property

    Public Property ExternalCertificateInfoList() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CExternalCertificateInfoList
        Get
            Return Me.myExternalCertificateInfoList
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CExternalCertificateInfoList)
            Me.myExternalCertificateInfoList = Value
        End Set
    End Property
    '20090429 ↑added

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()
    End Sub


    ''' <summary>
    ''' Copy
    ''' </summary>
    Public Function Copy() As CDeviceAdminInfo
        ' The new object begins with its own default members, and each line below overwrites one
        ' of them with a copy from this object.
        Dim myObj As New CDeviceAdminInfo

        With myObj
            'StatusInfo
            .StatusInfo = Me.StatusInfo.Copy()
            .CounterInfo = Me.CounterInfo.Copy()
            .StorageInf = Me.StorageInf.Copy()
            .TbsCertificateInf = Me.TbsCertificateInf.Copy()
            ' Copy without parentheses calls the same method as Copy() does in the other lines.
            .ConsumableList = Me.ConsumableList.Copy
            .DevicePartStatus = Me.DevicePartStatus.Copy
            .EnableFunctionInfo = Me.EnableFunctionInfo.Copy()
            .EnableFunctionInfo2 = Me.EnableFunctionInfo2.Copy()
            .ExternalCertificateInfoList = Me.ExternalCertificateInfoList.Copy()
        End With

        ' Assigning to the function name sets the value that is returned when the function ends.
        Copy = myObj

    End Function


    ''' <summary>
    ''' Comparison
    ''' </summary>
    Public Overloads Function Equals( _
     ByVal objInfo As CDeviceAdminInfo _
    ) As Boolean
        ' objInfo is read immediately inside the With block, so it must not be Nothing.
        With objInfo
            'StatusInfo
            If Not (Me.StatusInfo.Equals(.StatusInfo)) Then
                Return False
            End If
            'CounterInfo
            If Not (Me.CounterInfo.Equals(.CounterInfo)) Then
                Return False
            End If
            'StorageInf
            If Not (Me.StorageInf.Equals(.StorageInf)) Then
                Return False
            End If
            'TbsCertificateInf
            If Not (Me.TbsCertificateInf.Equals(.TbsCertificateInf)) Then
                Return False
            End If
            If Not (Me.ConsumableList.Equals(.ConsumableList)) Then
                Return False
            End If
            'CDevicePartStatus
            If Not (Me.DevicePartStatus.Equals(.DevicePartStatus)) Then
                Return False
            End If
            'CEnableFunctionInfo
            If Not (Me.EnableFunctionInfo.Equals(.EnableFunctionInfo)) Then
                Return False
            End If
            'CEnableFunctionInfo2
            If Not (Me.EnableFunctionInfo2.Equals(.EnableFunctionInfo2)) Then
                Return False
            End If
            'CExternalCertificateInfoList
            If Not (Me.ExternalCertificateInfoList.Equals(.ExternalCertificateInfoList)) Then
                Return False
            End If
        End With
        ' Reached only when all nine member comparisons above succeeded.
        Return True
    End Function

End Class
