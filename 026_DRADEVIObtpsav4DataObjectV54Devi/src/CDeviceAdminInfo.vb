' Gathers the administrator-facing device information into one object: status, counters, storage,
' certificate data, consumables, part status, two sets of enabled functions and external
' certificates. The constructor gives every part a fresh instance. Copy builds a new object whose
' parts are each part's own copy. Equals compares the parts one after another and returns False at
' the first difference. Copy and Equals both call members on every part without a Nothing check,
' so each part must stay set.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminInfo
''' <summary>管理者向け表示オブジェクトを扱う機能を提供します。</summary>
''' <remarks>管理者向け表示オブジェクト</remarks>
<XmlTypeAttribute(Namespace:="DataObjectV54.Device")> _
Public Class CDeviceAdminInfo

    ''' <summary>
    ''' These backing fields are filled only by the constructor and the property setters.
    ''' </summary>
    Private myStatusInfo As CDeviceStatusInfo
    Private myCounterInfo As CDeviceCounterInfo
    Private myStorageInf As CStorageInf
    Private myTbsCertificateInf As CTbsCertificateInf
    Private myConsumableList As CConsumableList
    Private myDevicePartStatus As CDevicePartStatus
    Private myEnableFunctionInfo As CEnableFunctionInfo
    Private myEnableFunctionInfo2 As CEnableFunctionInfo2
    Private myExternalCertificateInfoList As CExternalCertificateInfoList

    ''' <summary>ステータス情報</summary>
    ''' <remarks>ステータス情報</remarks>
    Public Property StatusInfo() As CDeviceStatusInfo
        Get
            Return myStatusInfo
        End Get
        Set(ByVal Value As CDeviceStatusInfo)
            ' The setter stores the given value as is. Assigning Nothing to this or any other part
            ' later makes Copy and Equals throw.
            myStatusInfo = Value
        End Set
    End Property

    ''' <summary>カウンタ情報</summary>
    ''' <remarks>カウンタ情報</remarks>
    Public Property CounterInfo() As CDeviceCounterInfo
        Get
            Return myCounterInfo
        End Get
        Set(ByVal Value As CDeviceCounterInfo)
            myCounterInfo = Value
        End Set
    End Property
    ''' <summary>Strage情報</summary>
    ''' <remarks>Strage情報</remarks>
    Public Property StorageInf() As CStorageInf
        Get
            Return myStorageInf
        End Get
        Set(ByVal Value As CStorageInf)
            myStorageInf = Value
        End Set
    End Property
    ''' <summary>TbsCertificate情報</summary>
    ''' <remarks>TbsCertificate情報</remarks>
    Public Property TbsCertificateInf() As CTbsCertificateInf
        Get
            Return myTbsCertificateInf
        End Get
        Set(ByVal Value As CTbsCertificateInf)
            myTbsCertificateInf = Value
        End Set
    End Property
    ''' <summary>消耗品情報一覧</summary>
    ''' <remarks>消耗品情報一覧</remarks>
    Public Property ConsumableList() As CConsumableList
        Get
            Return myConsumableList
        End Get
        Set(ByVal Value As CConsumableList)
            myConsumableList = Value
        End Set
    End Property
    ''' <summary>部位状態設定</summary>
    ''' <remarks>部位状態設定</remarks>
    Public Property DevicePartStatus() As CDevicePartStatus
        Get
            Return myDevicePartStatus
        End Get
        Set(ByVal Value As CDevicePartStatus)
            myDevicePartStatus = Value
        End Set
    End Property
    ''' <summary>本体機能情報</summary>
    ''' <remarks>本体機能情報</remarks>
    Public Property EnableFunctionInfo() As CEnableFunctionInfo
        Get
            Return myEnableFunctionInfo
        End Get
        Set(ByVal Value As CEnableFunctionInfo)
            myEnableFunctionInfo = Value
        End Set
    End Property
    ''' <summary>本体機能情報</summary>
    ''' <remarks>本体機能情報</remarks>
    Public Property EnableFunctionInfo2() As CEnableFunctionInfo2
        Get
            Return myEnableFunctionInfo2
        End Get
        Set(ByVal Value As CEnableFunctionInfo2)
            myEnableFunctionInfo2 = Value
        End Set
    End Property

    ''' <summary>外部証明書情報</summary>
    ''' <remarks>外部証明書情報</remarks>
    Public Property ExternalCertificateInfoList() As CExternalCertificateInfoList
        Get
            Return myExternalCertificateInfoList
        End Get
        Set(ByVal Value As CExternalCertificateInfoList)
            myExternalCertificateInfoList = Value
        End Set
    End Property

    ''' <summary>コンストラクタ</summary>
    ''' <remarks>コンストラクタ</remarks>
    Public Sub New()
        ' Every field gets an instance so that Copy and Equals can call into it at once.
        myStatusInfo = New CDeviceStatusInfo()
        myCounterInfo = New CDeviceCounterInfo()
        myStorageInf = New CStorageInf()
        myTbsCertificateInf = New CTbsCertificateInf()
        myConsumableList = New CConsumableList()
        myDevicePartStatus = New CDevicePartStatus()
        myEnableFunctionInfo = New CEnableFunctionInfo()
        myEnableFunctionInfo2 = New CEnableFunctionInfo2()
        myExternalCertificateInfoList = New CExternalCertificateInfoList
    End Sub

    ''' <c>Copy</c>メソッドは自分自身のコピーを作成します。
    ''' <remarks><c>Copy</c>メソッドは自分自身を返します。</remarks>
    Public Function Copy() As CDeviceAdminInfo
        'クラス生成
        Dim copyInfo As New CDeviceAdminInfo
        ' Each property of the new instance is replaced by a copy of this object's part, which
        ' discards the defaults the constructor made.
        With copyInfo
            .StatusInfo = StatusInfo.Copy()
            .CounterInfo = CounterInfo.Copy()
            .StorageInf = StorageInf.Copy()
            ' Calling Copy without parentheses makes the same call as Copy().
            .TbsCertificateInf = TbsCertificateInf.Copy
            .ConsumableList = ConsumableList.Copy()
            .DevicePartStatus = DevicePartStatus.Copy()
            .EnableFunctionInfo = EnableFunctionInfo.Copy()
            ' EnableFunctionInfo2 is a separate type from EnableFunctionInfo, and both are copied
            ' and compared.
            .EnableFunctionInfo2 = EnableFunctionInfo2.Copy()
            .ExternalCertificateInfoList = ExternalCertificateInfoList.Copy()
        End With
        'コピー後のオブジェクトを返す
        Return copyInfo
    End Function

    ''' <c>Equals</c>メソッドはデータが等しいか確認します。
    ''' <param name="objInfo">比較するオブジェクト</param>
    ''' <remarks><c>Equals</c>メソッドは対象となるオブジェクトの全てのプロパティが完全一致である場合のみTrueを返します。</remarks>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        'データ比較する
        With objInfo
            ' An objInfo of Nothing throws at this first access. The checks run in field order and
            ' stop at the first mismatch.
            If Not StatusInfo.Equals(.StatusInfo) Then Return False
            If Not CounterInfo.Equals(.CounterInfo) Then Return False
            If Not StorageInf.Equals(.StorageInf) Then Return False
            If Not TbsCertificateInf.Equals(.TbsCertificateInf) Then Return False
            If Not ConsumableList.Equals(.ConsumableList) Then Return False
            If Not DevicePartStatus.Equals(.DevicePartStatus) Then Return False
            If Not EnableFunctionInfo.Equals(.EnableFunctionInfo) Then Return False
            If Not EnableFunctionInfo2.Equals(.EnableFunctionInfo2) Then Return False
            If Not ExternalCertificateInfoList.Equals(.ExternalCertificateInfoList) Then Return False
        End With
        'データ比較
        Return True
    End Function

End Class
