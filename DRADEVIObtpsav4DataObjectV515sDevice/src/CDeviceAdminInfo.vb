' Bundles a device's administrator status data into one XML-serializable object in the
' DataObjectV515s.Device namespace. It covers general status, counters, storage, certificate
' information, consumables, part status and two enabled-function records. The eight members are
' created with New and exposed through read/write properties, which XmlSerializer fills on load.
' Copy and Equals visit the members in the same order. A member added here needs a field, a
' property, a line in Copy and a line in Equals; otherwise copies drop it and comparisons ignore
' it.
Imports System.Xml.Serialization

<XmlType(Namespace:="DataObjectV515s.Device")> _
Public Class CDeviceAdminInfo
    ''' <summary>
    ''' Initialized with New so that a default or deserialized object has no Nothing members.
    ''' XmlSerializer replaces only those members whose elements appear in the XML.
    ''' </summary>
    Private myStatusInfo As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.CDeviceStatusInfo                          ' Administrator - Status
    Private myCounterInfo As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.CDeviceCounterInfo                         ' Administrator - Status - Counter
    Private myStorageInf As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.CStorageInf                        ' Administrator - Status - Storage
    Private myTbsCertificateInf As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.CTbsCertificateInf                  ' Administrator - Status - TBS Certificate infromation
    Private myConsumableList As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.CConsumableList                      ' Administrator - Status - Consumable
    Private myDevicePartStatus As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.CDevicePartStatus                      ' Administrator - Status - Parts
    Private myEnableFunctionInfo As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.CEnableFunctionInfo           ' Administrator - Status - Option
    ''' <summary>
    ''' A separate object with its own type, copied and compared independently of
    ''' EnableFunctionInfo.
    ''' </summary>
    Private myEnableFunctionInfo2 As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.CEnableFunctionInfo2           ' Administrator - Status - Option 2 

    Public Property StatusInfo() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.CDeviceStatusInfo
        Get
            Return myStatusInfo
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.CDeviceStatusInfo)
            ' Copy and Equals call into every member, so none of these properties may be set to
            ' Nothing.
            myStatusInfo = Value
        End Set
    End Property

    Public Property CounterInfo() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.CDeviceCounterInfo
        Get
            Return myCounterInfo
        End Get

        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.CDeviceCounterInfo)
            myCounterInfo = Value
        End Set
    End Property

    Public Property StorageInf() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.CStorageInf
        Get
            Return myStorageInf
        End Get

        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.CStorageInf)
            myStorageInf = Value
        End Set
    End Property

    Public Property TbsCertificateInf() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.CTbsCertificateInf
        Get
            Return myTbsCertificateInf
        End Get

        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.CTbsCertificateInf)
            myTbsCertificateInf = Value
        End Set
    End Property

    Public Property ConsumableList() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.CConsumableList
        Get
            Return myConsumableList
        End Get

        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.CConsumableList)
            myConsumableList = Value
        End Set
    End Property

    Public Property DevicePartStatus() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.CDevicePartStatus
        Get
            Return myDevicePartStatus
        End Get

        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.CDevicePartStatus)
            myDevicePartStatus = Value
        End Set
    End Property

    Public Property EnableFunctionInfo() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.CEnableFunctionInfo
        Get
            Return myEnableFunctionInfo
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.CEnableFunctionInfo)
            myEnableFunctionInfo = Value
        End Set
    End Property

    Public Property EnableFunctionInfo2() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.CEnableFunctionInfo2
        Get
            Return myEnableFunctionInfo2
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.CEnableFunctionInfo2)
            myEnableFunctionInfo2 = Value
        End Set
    End Property

    ''' <summary>
    ''' A public parameterless constructor, which XmlSerializer needs to create the object. The
    ''' members come from the field initializers.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' The copy is built from each member's own Copy, so its depth is decided by those eight types.
    ''' </summary>
    Public Function Copy() As CDeviceAdminInfo
        Dim setData As New CDeviceAdminInfo
        With setData
            .StatusInfo = StatusInfo.Copy
            .CounterInfo = CounterInfo.Copy
            .StorageInf = StorageInf.Copy
            .TbsCertificateInf = TbsCertificateInf.Copy
            .ConsumableList = ConsumableList.Copy
            .DevicePartStatus = DevicePartStatus.Copy
            .EnableFunctionInfo = EnableFunctionInfo.Copy
            .EnableFunctionInfo2 = EnableFunctionInfo2.Copy
        End With
        Return setData

    End Function

    ''' <summary>
    ''' Overloads adds this typed comparison beside the inherited Object.Equals, so a call with an
    ''' Object-typed argument still reaches the inherited method. objInfo must not be Nothing,
    ''' because its members are read unchecked.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        With objInfo
            If StatusInfo.Equals(.StatusInfo) = False Then Return False
            If CounterInfo.Equals(.CounterInfo) = False Then Return False
            If StorageInf.Equals(.StorageInf) = False Then Return False
            If TbsCertificateInf.Equals(.TbsCertificateInf) = False Then Return False
            If ConsumableList.Equals(.ConsumableList) = False Then Return False
            If DevicePartStatus.Equals(.DevicePartStatus) = False Then Return False
            If EnableFunctionInfo.Equals(.EnableFunctionInfo) = False Then Return False
            If EnableFunctionInfo2.Equals(.EnableFunctionInfo2) = False Then Return False
        End With
        ' Reached only when all eight members compared equal.
        Return True

    End Function
End Class
