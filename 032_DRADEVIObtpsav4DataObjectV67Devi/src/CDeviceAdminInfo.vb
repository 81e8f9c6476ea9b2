' Gathers a device's administrative status data (status, counters, storage, TBS certificate,
' consumables, part status, two enable-function records and the external certificate list) into
' one XML-serializable object. Each part is created by its field initializer and exposed through a
' read/write property that stores the given object as is. Copy fills a new instance with each
' part's own Copy. Equals compares the nine parts in field order and stops at the first mismatch.
' Both methods dereference every part, so a part set to Nothing makes them throw
' NullReferenceException.
Imports System.Xml.Serialization

<XmlType(Namespace:="DataObjectV67.Device")> _
Public Class CDeviceAdminInfo
    '-----------------------------------------------------------------------------
    '    Property
    '-----------------------------------------------------------------------------
    Private myStatusInfo As New AdminInfo.CDeviceStatusInfo()
    Private myCounterInfo As New AdminInfo.CDeviceCounterInfo()
    Private myStorageInf As New AdminInfo.CStorageInf()
    Private myTbsCertificateInf As New AdminInfo.CTbsCertificateInf()
    Private myConsumableList As New AdminInfo.CConsumableList()
    Private myDevicePartStatus As New AdminInfo.CDevicePartStatus()
    Private myEnableFunctionInfo As New AdminInfo.CEnableFunctionInfo()
    ''' <summary>
    ''' EnableFunctionInfo and EnableFunctionInfo2 are separate types held in separate fields, and
    ''' both are copied and compared.
    ''' </summary>
    Private myEnableFunctionInfo2 As New AdminInfo.CEnableFunctionInfo2()
    ''' <summary>
    ''' アドレス帳などへ登録を許可する外部証明書リスト
    ''' </summary>
    Private myExternalCertificateInfoList As New AdminInfo.CExternalCertificateInfoList()

    Public Property StatusInfo() As AdminInfo.CDeviceStatusInfo
        Get
            Return (Me.myStatusInfo)
        End Get
        Set(ByVal value As AdminInfo.CDeviceStatusInfo)
            Me.myStatusInfo = value
        End Set
    End Property
    Public Property CounterInfo() As AdminInfo.CDeviceCounterInfo
        Get
            Return (Me.myCounterInfo)
        End Get
        Set(ByVal value As AdminInfo.CDeviceCounterInfo)
            Me.myCounterInfo = value
        End Set
    End Property
    '<summary>
    '    Storage info
    '</summary>
    Public Property StorageInf() As AdminInfo.CStorageInf
        Get
            Return (Me.myStorageInf)
        End Get
        Set(ByVal value As AdminInfo.CStorageInf)
            Me.myStorageInf = value
        End Set
    End Property
    '<summary>
    '    Tbs certificate info
    '</summary>
    Public Property TbsCertificateInf() As AdminInfo.CTbsCertificateInf
        Get
            Return (Me.myTbsCertificateInf)
        End Get
        Set(ByVal value As AdminInfo.CTbsCertificateInf)
            Me.myTbsCertificateInf = value
        End Set
    End Property
    '<summary>
    '    Consumable List
    '</summary>
    Public Property ConsumableList() As AdminInfo.CConsumableList
        Get
            Return (Me.myConsumableList)
        End Get
        Set(ByVal value As AdminInfo.CConsumableList)
            Me.myConsumableList = value
        End Set
    End Property
    '<summary>
    '    Device Part Status Collection
    '</summary>
    Public Property DevicePartStatus() As AdminInfo.CDevicePartStatus
        Get
            Return (Me.myDevicePartStatus)
        End Get
        Set(ByVal value As AdminInfo.CDevicePartStatus)
            Me.myDevicePartStatus = value
        End Set
    End Property
    '<summary>
    '    Enable Function Info
    '</summary>
    Public Property EnableFunctionInfo() As AdminInfo.CEnableFunctionInfo
        Get
            Return (Me.myEnableFunctionInfo)
        End Get
        Set(ByVal value As AdminInfo.CEnableFunctionInfo)
            Me.myEnableFunctionInfo = value
        End Set
    End Property
    '<summary>
    '    Enable Function Info2
    '</summary>
    Public Property EnableFunctionInfo2() As AdminInfo.CEnableFunctionInfo2
        Get
            Return (Me.myEnableFunctionInfo2)
        End Get
        Set(ByVal value As AdminInfo.CEnableFunctionInfo2)
            Me.myEnableFunctionInfo2 = value
        End Set
    End Property
    ''' <summary>
    ''' アドレス帳などへ登録を許可する外部（CA)証明書リスト
    ''' </summary>
    Public Property ExternalCertificateInfoList() As AdminInfo.CExternalCertificateInfoList
        Get
            Return (Me.myExternalCertificateInfoList)
        End Get
        Set(ByVal value As AdminInfo.CExternalCertificateInfoList)
            Me.myExternalCertificateInfoList = value
        End Set
    End Property

    '-----------------------------------------------------------------------------
    '    Method (Public)
    '-----------------------------------------------------------------------------
    Public Function Copy() As CDeviceAdminInfo
        ' Starts from a default instance and overwrites all nine parts, including the external
        ' certificate list.
        Dim resObj As New CDeviceAdminInfo()

        With resObj
            ' Each property receives its part's own Copy result, so whether the copy is deep
            ' depends on each part type.
            .StatusInfo = Me.StatusInfo.Copy()
            .CounterInfo = Me.CounterInfo.Copy()
            .StorageInf = Me.StorageInf.Copy()
            .TbsCertificateInf = Me.TbsCertificateInf.Copy()
            .ConsumableList = Me.ConsumableList.Copy()
            .DevicePartStatus = Me.DevicePartStatus.Copy()
            .EnableFunctionInfo = Me.EnableFunctionInfo.Copy()
            .EnableFunctionInfo2 = Me.EnableFunctionInfo2.Copy()
            .ExternalCertificateInfoList = Me.ExternalCertificateInfoList.Copy()
        End With

        Return (resObj)
    End Function

    ''' <summary>
    ''' Overloads rather than overrides Object.Equals, so only a CDeviceAdminInfo-typed argument
    ''' reaches this code. Nothing throws NullReferenceException at the first member access.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        With objInfo
            ' The first part that differs returns False, and the later parts are not compared.
            If (Me.StatusInfo.Equals(.StatusInfo) = False) Then Return (False)
            If (Me.CounterInfo.Equals(.CounterInfo) = False) Then Return (False)
            If (Me.StorageInf.Equals(.StorageInf) = False) Then Return (False)
            If (Me.TbsCertificateInf.Equals(.TbsCertificateInf) = False) Then Return (False)
            If (Me.ConsumableList.Equals(.ConsumableList) = False) Then Return (False)
            If (Me.DevicePartStatus.Equals(.DevicePartStatus) = False) Then Return (False)
            If (Me.EnableFunctionInfo.Equals(.EnableFunctionInfo) = False) Then Return (False)
            If (Me.EnableFunctionInfo2.Equals(.EnableFunctionInfo2) = False) Then Return (False)
            If (Me.ExternalCertificateInfoList.Equals(.ExternalCertificateInfoList) = False) Then Return (False)
        End With

        ' Reached only when all nine parts report equal.
        Return (True)
    End Function

End Class
