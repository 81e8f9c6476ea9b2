' Aggregates a device's administrative status data (status, counters, storage, certificates,
' consumables, option parts and function enablement) into one XML-serializable object. Each of the
' nine members starts with its own instance. Copy produces a new object filled with every member's
' own Copy, and Equals compares the same nine members in the same order, returning False at the
' first difference. Both Copy and Equals read every member directly, so none may be Nothing when
' either one is called.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

''' <summary> デバイスの管理情報 </summary>
<XmlTypeAttribute(NAMESPACE:="DataObjectV65.Device")> Public Class CDeviceAdminInfo
    ''' <summary>デバイスのステータス情報</summary>
    Private myStatusInfo As AdminInfo.CDeviceStatusInfo = New AdminInfo.CDeviceStatusInfo
    ''' <summary>デバイスのステータス情報</summary>
    Public Property StatusInfo() As AdminInfo.CDeviceStatusInfo
        Get
            Return (Me.myStatusInfo)
        End Get
        Set(ByVal value As AdminInfo.CDeviceStatusInfo)
            ' The setter accepts any value, including Nothing, but Copy and Equals would then fail
            ' on this member.
            Me.myStatusInfo = value
        End Set
    End Property
    ''' <summary>カウンタ情報</summary>
    Private myCounterInfo As AdminInfo.CDeviceCounterInfo = New AdminInfo.CDeviceCounterInfo
    ''' <summary>Status and Counter for SNMP</summary>
    Public Property CounterInfo() As AdminInfo.CDeviceCounterInfo
        Get
            Return (Me.myCounterInfo)
        End Get
        Set(ByVal value As AdminInfo.CDeviceCounterInfo)
            Me.myCounterInfo = value
        End Set
    End Property
    ''' <summary>デバイスストレージ情報</summary>
    Private myStorageInf As AdminInfo.CStorageInf = New AdminInfo.CStorageInf
    ''' <summary>デバイスストレージ情報</summary>
    Public Property StorageInf() As AdminInfo.CStorageInf
        Get
            Return (Me.myStorageInf)
        End Get
        Set(ByVal value As AdminInfo.CStorageInf)
            Me.myStorageInf = value
        End Set
    End Property
    ''' <summary>TBS(Trusted Biz Solution)証明書情報</summary>
    Private myTbsCertificateInf As AdminInfo.CTbsCertificateInf = New AdminInfo.CTbsCertificateInf
    ''' <summary>TBS(Trusted Biz Solution)証明書情報</summary>
    Public Property TbsCertificateInf() As AdminInfo.CTbsCertificateInf
        Get
            Return (Me.myTbsCertificateInf)
        End Get
        Set(ByVal value As AdminInfo.CTbsCertificateInf)
            Me.myTbsCertificateInf = value
        End Set
    End Property
    ''' <summary>消耗品の情報</summary>
    Private myConsumableList As AdminInfo.CConsumableList = New AdminInfo.CConsumableList
    ''' <summary>消耗品の情報</summary>
    Public Property ConsumableList() As AdminInfo.CConsumableList
        Get
            Return (Me.myConsumableList)
        End Get
        Set(ByVal value As AdminInfo.CConsumableList)
            Me.myConsumableList = value
        End Set
    End Property
    ''' <summary>Device Part Status(機器の各オプションステータス)</summary>
    Private myDevicePartStatus As AdminInfo.CDevicePartStatus = New AdminInfo.CDevicePartStatus
    ''' <summary>Device Part Status(機器の各オプションステータス)</summary>
    Public Property DevicePartStatus() As AdminInfo.CDevicePartStatus
        Get
            Return (Me.myDevicePartStatus)
        End Get
        Set(ByVal value As AdminInfo.CDevicePartStatus)
            Me.myDevicePartStatus = value
        End Set
    End Property
    ''' <summary>
    ''' 機能許諾情報
    ''' </summary>
    Private myEnableFunctionInfo As AdminInfo.CEnableFunctionInfo = New AdminInfo.CEnableFunctionInfo
    ''' <summary>
    ''' 機能許諾情報
    ''' </summary>
    Public Property EnableFunctionInfo() As AdminInfo.CEnableFunctionInfo
        Get
            Return (Me.myEnableFunctionInfo)
        End Get
        Set(ByVal value As AdminInfo.CEnableFunctionInfo)
            ' EnableFunctionInfo and EnableFunctionInfo2 are separate members of separate types.
            ' Both take part in Copy and Equals, so a change in either one is reported.
            Me.myEnableFunctionInfo = value
        End Set
    End Property
    ''' <summary>
    ''' 機能許諾情報２
    ''' </summary>
    Private myEnableFunctionInfo2 As AdminInfo.CEnableFunctionInfo2 = New AdminInfo.CEnableFunctionInfo2
    ''' <summary>
    ''' 機能許諾情報２
    ''' </summary>
    Public Property EnableFunctionInfo2() As AdminInfo.CEnableFunctionInfo2
        Get
            Return (Me.myEnableFunctionInfo2)
        End Get
        Set(ByVal value As AdminInfo.CEnableFunctionInfo2)
            Me.myEnableFunctionInfo2 = value
        End Set
    End Property
    ''' <summary>証明書情報リスト</summary>
    Private myExternalCertificateInfoList As AdminInfo.CExternalCertificateInfoList = New AdminInfo.CExternalCertificateInfoList
    ''' <summary>証明書情報リスト</summary>
    Public Property ExternalCertificateInfoList() As AdminInfo.CExternalCertificateInfoList
        Get
            Return (Me.myExternalCertificateInfoList)
        End Get
        Set(ByVal value As AdminInfo.CExternalCertificateInfoList)
            Me.myExternalCertificateInfoList = value
        End Set
    End Property
    ''' <summary>
    ''' オブジェクトをクローンする
    ''' </summary>
    ''' <returns>コピー先</returns>
    Public Function Copy() As CDeviceAdminInfo
        ' The fresh object's default members are all overwritten below, so the result carries only
        ' copies made from this object's members.
        Dim myDeviceInfo As CDeviceAdminInfo = New CDeviceAdminInfo
        With myDeviceInfo
            ' Each child's own Copy decides how deep the copy goes. The nine assignments must stay
            ' in step with the nine properties, or an omitted one would silently keep a blank
            ' default.
            .StatusInfo = Me.StatusInfo.Copy
            .CounterInfo = Me.CounterInfo.Copy
            .StorageInf = Me.StorageInf.Copy
            .TbsCertificateInf = Me.TbsCertificateInf.Copy
            .ConsumableList = Me.ConsumableList.Copy
            .DevicePartStatus = Me.DevicePartStatus.Copy
            .EnableFunctionInfo = Me.EnableFunctionInfo.Copy
            .EnableFunctionInfo2 = Me.EnableFunctionInfo2.Copy
            .ExternalCertificateInfoList = Me.ExternalCertificateInfoList.Copy
        End With
        Return myDeviceInfo
    End Function
    ''' <summary>
    ''' コピー対象から変更があるかの比較を行う
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        ' objInfo must not be Nothing, because its members are read in the With block without a
        ' check.
        With objInfo
            ' Members are compared in declaration order, and the first mismatch ends the check, so
            ' the later members' Equals calls are skipped.
            If (Me.StatusInfo.Equals(.StatusInfo) = False) Then Return (False)
            If (Me.CounterInfo.Equals(.CounterInfo) = False) Then Return (False)
            If (Me.StorageInf.Equals(.StorageInf) = False) Then Return (False)
            If (Me.TbsCertificateInf.Equals(.TbsCertificateInf) = False) Then Return (False)
            If (Me.ConsumableList.Equals(.ConsumableList) = False) Then Return (False)
            If (Me.DevicePartStatus.Equals(.DevicePartStatus) = False) Then Return (False)
            If (Me.EnableFunctionInfo.Equals(.EnableFunctionInfo) = False) Then Return (False)
            If (Me.EnableFunctionInfo2.Equals(.EnableFunctionInfo2) = False) Then Return (False)
            ' A member added to the class needs a line here as well as in Copy, or its changes
            ' will not be detected.
            If (Me.ExternalCertificateInfoList.Equals(.ExternalCertificateInfoList) = False) Then Return (False)
        End With
        ' True means all nine members reported equality, so nothing differs from objInfo.
        Return (True)
    End Function

End Class
