' Groups a device's administrative information into seven parts: status, counters, storage,
' certificate, consumables, part status and enabled functions. Copy builds a new instance and
' replaces every part with that part's own Copy. Equals checks the parts in the same order,
' delegating to each part's Equals. The XmlType attribute puts the type in the
' DataObjectV345.Device namespace when it is serialized with XmlSerializer.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminInfo

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device")> _
Public Class CDeviceAdminInfo

    ''' <summary>
    ''' Copy and Equals call into each part, so every property must hold an instance. The
    ''' initializers give one to a new object, and to a deserialized one whose element was absent.
    ''' </summary>
    Private myStatusInfo As New CDeviceStatusInfo
    Public Property StatusInfo() As CDeviceStatusInfo
        Get
            Return myStatusInfo
        End Get
        Set(ByVal Value As CDeviceStatusInfo)
            myStatusInfo = Value
        End Set
    End Property

    Private myCounterInfo As New CDeviceCounterInfo
    Public Property CounterInfo() As CDeviceCounterInfo
        Get
            Return myCounterInfo
        End Get
        Set(ByVal Value As CDeviceCounterInfo)
            myCounterInfo = Value
        End Set
    End Property

    Private myStorageInf As New CStorageInf
    Public Property StorageInf() As CStorageInf
        Get
            Return myStorageInf
        End Get
        Set(ByVal Value As CStorageInf)
            myStorageInf = Value
        End Set
    End Property

    Private myTbsCertificateInf As New CTbsCertificateInf
    Public Property TbsCertificateInf() As CTbsCertificateInf
        Get
            Return myTbsCertificateInf
        End Get
        Set(ByVal Value As CTbsCertificateInf)
            myTbsCertificateInf = Value
        End Set
    End Property

    Private myConsumableList As New CConsumableList
    Public Property ConsumableList() As CConsumableList
        Get
            Return myConsumableList
        End Get
        Set(ByVal Value As CConsumableList)
            myConsumableList = Value
        End Set
    End Property

    Private myDevicePartStatus As New CDevicePartStatus
    Public Property DevicePartStatus() As CDevicePartStatus
        Get
            Return myDevicePartStatus
        End Get
        Set(ByVal Value As CDevicePartStatus)
            myDevicePartStatus = Value
        End Set
    End Property

    Private myEnableFunctionInfo As New CEnableFunctionInfo
    Public Property EnableFunctionInfo() As CEnableFunctionInfo
        Get
            Return myEnableFunctionInfo
        End Get
        Set(ByVal Value As CEnableFunctionInfo)
            myEnableFunctionInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' ディープコピー
    ''' </summary>
    ''' <returns>ディープコピーされたオブジェクト</returns>
    Public Function Copy() As CDeviceAdminInfo
        ' Each part of the result is the object returned by that part's Copy rather than this
        ' object's reference, so adding a part means adding a line here and in Equals.
        Dim retObj As New CDeviceAdminInfo
        With retObj
            .StatusInfo = Me.StatusInfo.Copy()
            .CounterInfo = Me.CounterInfo.Copy()
            .StorageInf = Me.StorageInf.Copy()
            .TbsCertificateInf = Me.TbsCertificateInf.Copy()
            .ConsumableList = Me.ConsumableList.Copy()
            .DevicePartStatus = Me.DevicePartStatus.Copy()
            .EnableFunctionInfo = Me.EnableFunctionInfo.Copy()
        End With
        Return retObj
    End Function

    ''' <summary>
    ''' プロパティの比較
    ''' </summary>
    ''' <returns>True 一致した場合 False 一致しなかった場合</returns>
    Public Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        ' objInfo must not be Nothing. Checks run from StatusInfo to EnableFunctionInfo and stop
        ' at the first part that differs. Because the parameter is typed, a call made through an
        ' Object reference does not reach this method.
        With objInfo
            If (Me.StatusInfo.Equals(objInfo.StatusInfo) = False) Then Return False
            If (Me.CounterInfo.Equals(objInfo.CounterInfo) = False) Then Return False
            If (Me.StorageInf.Equals(objInfo.StorageInf) = False) Then Return False
            If (Me.TbsCertificateInf.Equals(objInfo.TbsCertificateInf) = False) Then Return False
            If (Me.ConsumableList.Equals(objInfo.ConsumableList) = False) Then Return False
            If (Me.DevicePartStatus.Equals(objInfo.DevicePartStatus) = False) Then Return False
            If (Me.EnableFunctionInfo.Equals(objInfo.EnableFunctionInfo) = False) Then Return False
        End With

        Return True
    End Function

End Class
