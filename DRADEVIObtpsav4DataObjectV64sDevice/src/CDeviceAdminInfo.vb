' Groups a device's administrator-side information into one object of nine members: status,
' counters, storage, TPM certificate, consumables, part status, two enabled-function records and
' external certificates. The constructor fills every member with a new empty instance, and Copy
' and Equals then rely on those members being present. Copy builds a new object and swaps in each
' member's own Copy result. Equals compares the members one by one in the same fixed order and
' stops at the first mismatch. The XmlType attribute places the type in the DataObjectV64s.Device
' namespace for XML serialization.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminInfo

''' <summary>
''' デバイスの管理者情報
''' </summary>
<XmlTypeAttribute(Namespace:="DataObjectV64s.Device")> _
Public Class CDeviceAdminInfo
#Region "Fields"
    ''' <summary>デバイス状態情報</summary>
    Private myStatusInfo As CDeviceStatusInfo
    ''' <summary>デバイスカウンタ</summary>
    Private myCounterInfo As CDeviceCounterInfo
    ''' <summary>デバイスが保有している記憶装置の情報</summary>
    Private myStorageInf As CStorageInf
    ''' <summary>TPM 証明書情報</summary>
    Private myTbsCertificateInf As CTbsCertificateInf
    ''' <summary>消耗品コレクション</summary>
    Private myConsumableList As CConsumableList
    ''' <summary>各パーツの状態情報</summary>
    Private myDevicePartStatus As CDevicePartStatus
    ''' <summary>有効化機能コレクション</summary>
    Private myEnableFunctionInfo As CEnableFunctionInfo
    ''' <summary>デバイスで有効になっている機能情報(新型)（TripleEdition用）</summary>
    Private myEnableFunctionInfo2 As CEnableFunctionInfo2
    ''' <summary>外部証明書情報リスト</summary>
    Private myExternalCertificateInfoList As CExternalCertificateInfoList
#End Region

#Region "Property"
    ''' <summary>
    ''' デバイス状態情報
    ''' </summary>
    Public Property StatusInfo() As CDeviceStatusInfo
        Get
            Return myStatusInfo
        End Get
        Set(ByVal Value As CDeviceStatusInfo)
            myStatusInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' デバイスカウンタ
    ''' </summary>
    Public Property CounterInfo() As CDeviceCounterInfo
        Get
            Return myCounterInfo
        End Get
        Set(ByVal Value As CDeviceCounterInfo)
            myCounterInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' デバイスが保有している記憶装置の情報
    ''' </summary>
    Public Property StorageInf() As CStorageInf
        Get
            Return myStorageInf
        End Get
        Set(ByVal Value As CStorageInf)
            myStorageInf = Value
        End Set
    End Property

    ''' <summary>
    ''' TPM 証明書情報
    ''' </summary>
    Public Property TbsCertificateInf() As CTbsCertificateInf
        Get
            Return myTbsCertificateInf
        End Get
        Set(ByVal Value As CTbsCertificateInf)
            myTbsCertificateInf = Value
        End Set
    End Property

    ''' <summary>
    ''' 消耗品コレクション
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
    ''' 各パーツの状態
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
    ''' 有効化機能コレクション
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
    ''' デバイスで有効になっている機能情報(新型)（TripleEdition用）
    ''' </summary>
    Public Property EnableFunctionInfo2() As CEnableFunctionInfo2
        Get
            ' This record is kept alongside EnableFunctionInfo rather than replacing it; Copy and
            ' Equals treat the two as independent members.
            Return myEnableFunctionInfo2
        End Get
        Set(ByVal Value As CEnableFunctionInfo2)
            myEnableFunctionInfo2 = Value
        End Set
    End Property

    ''' <summary>
    ''' 外部証明書情報リスト
    ''' </summary>
    Public Property ExternalCertificateInfoList() As CExternalCertificateInfoList
        Get
            Return myExternalCertificateInfoList
        End Get
        Set(ByVal Value As CExternalCertificateInfoList)
            myExternalCertificateInfoList = Value
        End Set
    End Property

#End Region

#Region "Method"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Creating all nine members up front means a freshly constructed instance can be copied
        ' and compared without null checks. XmlSerializer calls this parameterless constructor
        ' before assigning elements, so any element absent from the XML keeps its empty default.
        myStatusInfo = New CDeviceStatusInfo
        myCounterInfo = New CDeviceCounterInfo
        myStorageInf = New CStorageInf
        myTbsCertificateInf = New CTbsCertificateInf
        myConsumableList = New CConsumableList
        myDevicePartStatus = New CDevicePartStatus
        myEnableFunctionInfo = New CEnableFunctionInfo
        myEnableFunctionInfo2 = New CEnableFunctionInfo2
        myExternalCertificateInfoList = New CExternalCertificateInfoList
    End Sub

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns>コピーされた CDeviceAdminInfo オブジェクト</returns>
    Function Copy() As CDeviceAdminInfo
        ' The new object's constructor defaults are overwritten immediately, so each of its
        ' members ends up as whatever the matching member's Copy returns.
        Dim objectInfo As New CDeviceAdminInfo

        With objectInfo
            .StatusInfo = StatusInfo.Copy()
            .CounterInfo = CounterInfo.Copy()
            .StorageInf = StorageInf.Copy()
            .TbsCertificateInf = TbsCertificateInf.Copy()
            .ConsumableList = ConsumableList.Copy()
            .DevicePartStatus = DevicePartStatus.Copy()
            .EnableFunctionInfo = EnableFunctionInfo.Copy()
            .EnableFunctionInfo2 = EnableFunctionInfo2.Copy()
            ' ExternalCertificateInfoList is copied through its own Copy, so how its elements are
            ' duplicated is decided by that list class.
            .ExternalCertificateInfoList = ExternalCertificateInfoList.Copy()
        End With

        Return objectInfo
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo">比較されるオブジェクト</param>
    ''' <returns>True: 同一である false: 同一でない</returns>
    Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        ' objInfo must not be Nothing, and neither may any of this instance's members, since each
        ' one is dereferenced directly.
        With objInfo
            ' Members are checked in field order; the first one whose Equals is False ends the
            ' comparison, so later members are not examined.
            If StatusInfo.Equals(.StatusInfo) = False Then Return False
            If CounterInfo.Equals(.CounterInfo) = False Then Return False
            If StorageInf.Equals(.StorageInf) = False Then Return False
            If TbsCertificateInf.Equals(.TbsCertificateInf) = False Then Return False
            If ConsumableList.Equals(.ConsumableList) = False Then Return False
            If DevicePartStatus.Equals(.DevicePartStatus) = False Then Return False
            If EnableFunctionInfo.Equals(.EnableFunctionInfo) = False Then Return False
            If EnableFunctionInfo2.Equals(.EnableFunctionInfo2) = False Then Return False
            ' ExternalCertificateInfoList is compared through its own Equals, so whether element
            ' order matters is decided by that list class.
            If ExternalCertificateInfoList.Equals(.ExternalCertificateInfoList) = False Then Return False
        End With

        ' This point is reached only when all nine members report equality.
        Return True
    End Function

#End Region

End Class
