''' <summary>
''' Gathers eight administration-info parts of a device record (status, counters, storage,
''' TbsCertificateInf data, consumables, part status and two enabled-function parts), each held in a
''' field that starts as a new instance behind a read/write property. Copy and Equals visit the same
''' eight properties in the same order and call each part's own method, so the two must change
''' together when a part is added.
''' </summary>
<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV52.Device")> _
Public Class CDeviceAdminInfo
    ''' <summary>
    ''' Starting every field with New lets Copy and Equals dereference the parts directly; a setter
    ''' given Nothing leaves a part that makes both throw.
    ''' </summary>
    Private myStatusInfo As New AdminInfo.CDeviceStatusInfo
    Private myCounterInfo As New AdminInfo.CDeviceCounterInfo
    Private myStorageInf As New AdminInfo.CStorageInf
    Private myTbsCertificateInf As New AdminInfo.CTbsCertificateInf
    Private myConsumableList As New AdminInfo.CConsumableList
    Private myDevicePartStatus As New AdminInfo.CDevicePartStatus
    ''' <summary>
    ''' EnableFunctionInfo and EnableFunctionInfo2 are distinct types kept side by side; each is
    ''' copied and compared on its own.
    ''' </summary>
    Private myEnableFunctionInfo As New AdminInfo.CEnableFunctionInfo
    Private myEnableFunctionInfo2 As New AdminInfo.CEnableFunctionInfo2

    Public Property StatusInfo() As AdminInfo.CDeviceStatusInfo
        Get
            Return Me.myStatusInfo
        End Get
        Set(ByVal Value As AdminInfo.CDeviceStatusInfo)
            Me.myStatusInfo = Value
        End Set
    End Property

    Public Property CounterInfo() As AdminInfo.CDeviceCounterInfo
        Get
            Return Me.myCounterInfo
        End Get
        Set(ByVal Value As AdminInfo.CDeviceCounterInfo)
            Me.myCounterInfo = Value
        End Set
    End Property

    Public Property StorageInf() As AdminInfo.CStorageInf
        Get
            Return Me.myStorageInf
        End Get
        Set(ByVal Value As AdminInfo.CStorageInf)
            Me.myStorageInf = Value
        End Set
    End Property

    Public Property TbsCertificateInf() As AdminInfo.CTbsCertificateInf
        Get
            Return Me.myTbsCertificateInf
        End Get
        Set(ByVal Value As AdminInfo.CTbsCertificateInf)
            Me.myTbsCertificateInf = Value
        End Set
    End Property

    Public Property ConsumableList() As AdminInfo.CConsumableList
        Get
            Return Me.myConsumableList
        End Get
        Set(ByVal Value As AdminInfo.CConsumableList)
            Me.myConsumableList = Value
        End Set
    End Property

    Public Property DevicePartStatus() As AdminInfo.CDevicePartStatus
        Get
            Return Me.myDevicePartStatus
        End Get
        Set(ByVal Value As AdminInfo.CDevicePartStatus)
            Me.myDevicePartStatus = Value
        End Set
    End Property

    Public Property EnableFunctionInfo() As AdminInfo.CEnableFunctionInfo
        Get
            Return Me.myEnableFunctionInfo
        End Get
        Set(ByVal Value As AdminInfo.CEnableFunctionInfo)
            Me.myEnableFunctionInfo = Value
        End Set
    End Property

    Public Property EnableFunctionInfo2() As AdminInfo.CEnableFunctionInfo2
        Get
            Return Me.myEnableFunctionInfo2
        End Get
        Set(ByVal Value As AdminInfo.CEnableFunctionInfo2)
            Me.myEnableFunctionInfo2 = Value
        End Set
    End Property
    ''' <summary>
    ''' Creates a new object and overwrites each of its default parts with the matching part's Copy
    ''' result, so the defaults built for the new object are discarded.
    ''' </summary>
    Public Function Copy() As CDeviceAdminInfo
        Dim objInfo As New CDeviceAdminInfo
        With objInfo
            .StatusInfo = Me.StatusInfo.Copy
            .CounterInfo = Me.CounterInfo.Copy
            .StorageInf = Me.StorageInf.Copy
            .TbsCertificateInf = Me.TbsCertificateInf.Copy
            .ConsumableList = Me.ConsumableList.Copy()
            .DevicePartStatus = Me.DevicePartStatus.Copy()
            .EnableFunctionInfo = Me.EnableFunctionInfo.Copy()
            .EnableFunctionInfo2 = Me.EnableFunctionInfo2.Copy()
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Stops at the first part whose Equals returns False; the parameter must not be Nothing, since
    ''' With reads its members directly.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        With objInfo
            If Not Me.StatusInfo.Equals(.StatusInfo) Then Return False
            If Not Me.CounterInfo.Equals(.CounterInfo) Then Return False
            If Not Me.StorageInf.Equals(.StorageInf) Then Return False
            If Not Me.TbsCertificateInf.Equals(.TbsCertificateInf) Then Return False
            If Not Me.ConsumableList.Equals(.ConsumableList) Then Return False
            If Not Me.DevicePartStatus.Equals(.DevicePartStatus) Then Return False
            If Not Me.EnableFunctionInfo.Equals(.EnableFunctionInfo) Then Return False
            If Not Me.EnableFunctionInfo2.Equals(.EnableFunctionInfo2) Then Return False
        End With
        ' All eight parts matched.
        Return True
    End Function
End Class
