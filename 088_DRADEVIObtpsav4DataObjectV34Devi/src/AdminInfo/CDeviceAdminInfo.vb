' Groups seven parts of a device's administrative information (status, counters, storage,
' certificate, consumables, part status and enabled functions) into one object that is XML-typed
' under the DataObjectV34.Device namespace and can be cloned and compared. Each part is held in a
' private field and exposed through a read-write property. Copy and Equals walk the same seven
' parts in the same order and delegate to each part's own Copy and Equals, so how deep a copy goes
' and what counts as equal both depend on those classes.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminInfo
Namespace AdminInfo
End Namespace
''' <summary>
''' Device Information Class
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device")> _
Public Class CDeviceAdminInfo
    ''' <summary>
    ''' Every part starts as a new instance, so a freshly built object never holds Nothing here;
    ''' Copy and Equals call members on each part without checking and rely on that.
    ''' </summary>
    Private myStatusInfo As CDeviceStatusInfo = New CDeviceStatusInfo()
    Private myCounterInfo As CDeviceCounterInfo = New CDeviceCounterInfo()
    Private myStorageInf As CStorageInf = New CStorageInf()
    Private myTbsCertificateInf As CTbsCertificateInf = New CTbsCertificateInf()
    Private myConsumableList As CConsumableList = New CConsumableList()
    Private myDevicePartStatus As CDevicePartStatus = New CDevicePartStatus()
    Private myEnableFunctionInfo As CEnableFunctionInfo = New CEnableFunctionInfo()

    ''' <summary>
    ''' Device Status Information
    ''' </summary>
    Public Property StatusInfo() As CDeviceStatusInfo
        Get
            Return Me.myStatusInfo
        End Get

        Set(ByVal Value As CDeviceStatusInfo)
            ' The setter stores the reference as given, with no copy and no Nothing check; if
            ' Nothing is assigned here, Copy and Equals throw when they reach this part.
            Me.myStatusInfo = Value
        End Set
    End Property
    ''' <summary>
    ''' Device Counter Information
    ''' </summary>
    Public Property CounterInfo() As CDeviceCounterInfo
        Get
            Return Me.myCounterInfo
        End Get

        Set(ByVal Value As CDeviceCounterInfo)
            myCounterInfo = Value
        End Set
    End Property
    ''' <summary>
    ''' Device Storage Information
    ''' </summary>
    Public Property StorageInf() As CStorageInf
        Get
            Return Me.myStorageInf
        End Get

        Set(ByVal Value As CStorageInf)
            myStorageInf = Value
        End Set
    End Property
    ''' <summary>
    ''' Device Certificate Information
    ''' </summary>
    Public Property TbsCertificateInf() As CTbsCertificateInf
        Get
            Return Me.myTbsCertificateInf
        End Get

        Set(ByVal Value As CTbsCertificateInf)
            myTbsCertificateInf = Value
        End Set
    End Property
    ''' <summary>
    ''' Device Consumable Collection
    ''' </summary>
    Public Property ConsumableList() As CConsumableList
        Get
            Return myConsumableList
        End Get

        Set(ByVal Value As CConsumableList)
            myConsumableList = Value
        End Set
    End Property

    ''' <summary>
    ''' Device Part Status
    ''' </summary>
    Public Property DevicePartStatus() As CDevicePartStatus
        Get
            Return myDevicePartStatus
        End Get

        Set(ByVal Value As CDevicePartStatus)
            myDevicePartStatus = Value
        End Set
    End Property

    ''' <summary>
    ''' Enable Function Information
    ''' </summary>
    Public Property EnableFunctionInfo() As CEnableFunctionInfo
        Get
            Return myEnableFunctionInfo
        End Get

        Set(ByVal Value As CEnableFunctionInfo)
            myEnableFunctionInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' Copy Function Class.
    ''' </summary>
    ''' <returns>New Object.Copy of the object</returns>
    Public Function Copy() As CDeviceAdminInfo
        ' Starts from a new instance and replaces its default parts one by one with the results of
        ' each part's own Copy, so the clone holds what those Copy methods return rather than this
        ' object's own part references.
        Dim retVal As CDeviceAdminInfo = New CDeviceAdminInfo()
        With retVal
            .StatusInfo = StatusInfo.Copy
            .CounterInfo = CounterInfo.Copy
            .StorageInf = StorageInf.Copy
            .TbsCertificateInf = TbsCertificateInf.Copy
            .ConsumableList = ConsumableList.Copy()
            .DevicePartStatus = DevicePartStatus.Copy()
            .EnableFunctionInfo = EnableFunctionInfo.Copy()
        End With
        Return retVal
    End Function
    ''' <summary>
    ''' Equals Function Class.
    ''' </summary>
    ''' <param name="objInfo">Compare Object</param>
    ''' <returns>True</returns>
    Public Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        ' objInfo must not be Nothing, because its parts are read without a check. Parts are
        ' compared in the same order as in Copy, and the first mismatch returns False without
        ' comparing the rest; True is returned only when all seven match.
        With objInfo
            If StatusInfo.Equals(.StatusInfo) = False Then Return False
            If CounterInfo.Equals(.CounterInfo) = False Then Return False
            If StorageInf.Equals(.StorageInf) = False Then Return False
            If TbsCertificateInf.Equals(.TbsCertificateInf) = False Then Return False
            If ConsumableList.Equals(.ConsumableList) = False Then Return False
            If DevicePartStatus.Equals(.DevicePartStatus) = False Then Return False
            If EnableFunctionInfo.Equals(.EnableFunctionInfo) = False Then Return False

        End With
        Return True
    End Function

End Class
