' Top-level containers of the device data model, serialized into the "DataObjectV30.Device" XML
' namespace. Each container builds default child objects when it is created, so a new instance, or
' one the serializer fills without some elements, starts with those children present and not
' Nothing. Copy and Equals in every class here hand each child to that child's own Copy or Equals
' in declaration order; how deep the copy goes and how strict the comparison is depend on those
' child types. CDeviceData also works out the panel measurement unit by reading down through
' CDeviceAdminSetting to its permanent panel setting.
Option Strict On
Imports System.Xml.Serialization

#Region "CDeviceData"
''' <summary>
''' 機器情報クラス
''' </summary>
<XmlType(Namespace:="DataObjectV30.Device")> _
Public Class CDeviceData
  ''' <summary>認証情報クラス</summary>
  Private myAuthentication As New CAuthentication
  ''' <summary>認証情報クラス</summary>
  Public Property Authentication() As CAuthentication
    Get
      ' Created along with the owning object, so callers and Copy can reach the authentication
      ' data without a Nothing check unless Nothing has been assigned through the setter.
      Return myAuthentication
    End Get
    Set(ByVal vData As CAuthentication)
      myAuthentication = vData
    End Set
  End Property

  ''' <summary>アドレス情報クラス</summary>
  Private myAddress As New CAddress
  ''' <summary>アドレス情報クラス</summary>
  Public Property Address() As CAddress
    Get
      Return myAddress
    End Get
    Set(ByVal vData As CAddress)
      myAddress = vData
    End Set
  End Property

  ''' <summary>機器設定クラス</summary>
  Private myDeviceAdminSetting As New CDeviceAdminSetting()
  ''' <summary>機器設定クラス</summary>
  Public Property DeviceAdminSetting() As CDeviceAdminSetting
    Get
      Return myDeviceAdminSetting
    End Get
    Set(ByVal vData As CDeviceAdminSetting)
      myDeviceAdminSetting = vData
    End Set
  End Property

  ''' <summary>ボックス情報クラス</summary>
  Private myDeviceBox As New CDeviceBox()
  ''' <summary>ボックス情報クラス</summary>
  Public Property DeviceBox() As CDeviceBox
    Get
      Return myDeviceBox
    End Get
    Set(ByVal vData As CDeviceBox)
      myDeviceBox = vData
    End Set
  End Property
  ''' <summary>
  ''' 複製する
  ''' </summary>
  ''' <returns>複製された機器情報オブジェクト</returns>
  Public Function Copy() As CDeviceData
    'デフォルトインスタンス生成
    Dim returnValue As New CDeviceData
    ' The clone is filled by calling each child's Copy. If any of the four properties has been set
    ' to Nothing, the matching call throws before the clone is returned.
    With returnValue
      .Authentication = Authentication.Copy
      ' Me.Address resolves to the same property as the unqualified name used on the other lines;
      ' the Me prefix changes nothing.
      .Address = Me.Address.Copy
      .DeviceAdminSetting = DeviceAdminSetting.Copy
      .DeviceBox = DeviceBox.Copy
    End With

    Return returnValue
  End Function

  ''' <summary>
  ''' 等価確認
  ''' </summary>
  ''' <returns>true:同義</returns>
  Public Overloads Function Equals(ByVal objInfo As CDeviceData) As Boolean
    ' objInfo must not be Nothing. The four parts are compared in declaration order and the method
    ' returns False at the first part that differs, so later parts are not compared.
    With objInfo
      If Me.Authentication.Equals(.Authentication) = False Then Return False
      If Me.Address.Equals(.Address) = False Then Return False
      If Me.DeviceAdminSetting.Equals(.DeviceAdminSetting) = False Then Return False
      If Me.DeviceBox.Equals(.DeviceBox) = False Then Return False
    End With

    Return True
  End Function

  ''' <summary>
  ''' 自身の単位タイプ取得
  ''' </summary>
  Public Function WhatIsMyUnitType() As Common.CEnumDefine.UnitType
    ' Reads the unit through DeviceAdminSetting, PermanentSetting and Panel, all of which must be
    ' non-Nothing. The matches are on exact case labels, so the result depends only on the stored
    ' string.
    Select Case myDeviceAdminSetting.PermanentSetting.Panel.Unit
      Case "Metric"
        Return Common.CEnumDefine.UnitType.Metric
      Case "Inch"
        Return Common.CEnumDefine.UnitType.Inch
      Case "InchFraction"
        Return Common.CEnumDefine.UnitType.InchFraction
      ' A value that matches no label, such as an empty or unexpected string, also gives Metric.
      ' So a Metric result does not prove the stored value was "Metric".
      Case Else
        Return Common.CEnumDefine.UnitType.Metric
    End Select
  End Function
End Class
#End Region

#Region "CDeviceAdminSetting"
''' <summary>
''' 機器設定クラス
''' </summary>
<XmlType(Namespace:="DataObjectV30.Device")> _
Public Class CDeviceAdminSetting
  ''' <summary>機器詳細情報クラス</summary>
  Private myDeviceDetailInfo As New AdminSetting.CDeviceDetailInfo()
  ''' <summary>機器詳細情報クラス</summary>
  Public Property DeviceDetailInfo() As AdminSetting.CDeviceDetailInfo
    Get
      ' DeviceDetailInfo, PermanentSetting, InterfaceSetting and NetworkSetting each start as
      ' their own new instance, so the four settings never share an object by default.
      Return myDeviceDetailInfo
    End Get
    Set(ByVal vData As AdminSetting.CDeviceDetailInfo)
      myDeviceDetailInfo = vData
    End Set
  End Property

  ''' <summary>本体恒常設定クラス</summary>
  Private myPermanentSetting As New AdminSetting.CDevicePermanentSetting()
  ''' <summary>本体恒常設定クラス</summary>
  Public Property PermanentSetting() As AdminSetting.CDevicePermanentSetting
    Get
      Return myPermanentSetting
    End Get
    Set(ByVal vData As AdminSetting.CDevicePermanentSetting)
      myPermanentSetting = vData
    End Set
  End Property

  ''' <summary>インターフェイス設定クラス</summary>
  Private myInterfaceSetting As New AdminSetting.CInterfaceSetting
  ''' <summary>インターフェイス設定クラス</summary>
  Public Property InterfaceSetting() As AdminSetting.CInterfaceSetting
    Get
      Return myInterfaceSetting
    End Get
    Set(ByVal vData As AdminSetting.CInterfaceSetting)
      myInterfaceSetting = vData
    End Set
  End Property

  ''' <summary>ネットワーク設定クラス</summary>
  Private myNetworkSetting As New AdminSetting.CDeviceNetworkSetting
  ''' <summary>ネットワーク設定クラス</summary>
  Public Property NetworkSetting() As AdminSetting.CDeviceNetworkSetting
    Get
      Return myNetworkSetting
    End Get
    Set(ByVal vData As AdminSetting.CDeviceNetworkSetting)
      myNetworkSetting = vData
    End Set
  End Property
  ''' <summary>
  ''' 複製する
  ''' </summary>
  ''' <returns>複製された機器設定情報オブジェクト</returns>
  Public Function Copy() As CDeviceAdminSetting
    '戻り値
    Dim returnValue As New CDeviceAdminSetting
    ' Each setting is cloned through its own Copy. The clone therefore owns whatever new objects
    ' those methods return, and nothing is shared by plain reference assignment here.
    With returnValue
      '機器詳細情報
      .DeviceDetailInfo = DeviceDetailInfo.Copy
      '本体恒常設定
      .PermanentSetting = PermanentSetting.Copy
      'インターフェイス設定
      .InterfaceSetting = InterfaceSetting.Copy
      'ネットワーク設定
      .NetworkSetting = NetworkSetting.Copy
    End With

    Return returnValue
  End Function

  ''' <summary>
  ''' 等価確認
  ''' </summary>
  ''' <returns>true:同義</returns>
  Public Overloads Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
    ' objInfo must be non-Nothing. The four settings are compared in the same order they are
    ' copied, and the first difference ends the check with False.
    With objInfo
      '機器詳細情報
      If Me.DeviceDetailInfo.Equals(.DeviceDetailInfo) = False Then Return False
      '本体恒常設定
      If Me.PermanentSetting.Equals(.PermanentSetting) = False Then Return False
      'インターフェイス設定
      If Me.InterfaceSetting.Equals(.InterfaceSetting) = False Then Return False
      'ネットワーク設定
      If Me.NetworkSetting.Equals(.NetworkSetting) = False Then Return False
    End With

    Return True
  End Function
End Class
#End Region

#Region "CDeviceAdminInfo"
''' <summary>
''' 機器情報（管理）クラス
''' </summary>
<XmlType(Namespace:="DataObjectV30.Device")> _
Public Class CDeviceAdminInfo
  ''' <summary>機器状態情報クラス</summary>
  Private myStatusInfo As New AdminInfo.CDeviceStatusInfo
  ''' <summary>機器状態情報クラス</summary>
  Public Property StatusInfo() As AdminInfo.CDeviceStatusInfo
    Get
      ' Each of the six information parts is created together with the owning CDeviceAdminInfo. A
      ' new instance therefore holds six empty parts that are ready to be filled.
      Return myStatusInfo
    End Get
    Set(ByVal vData As AdminInfo.CDeviceStatusInfo)
      myStatusInfo = vData
    End Set
  End Property

  ''' <summary>機器カウンター情報クラス</summary>
  Private myCounterInfo As New AdminInfo.CDeviceCounterInfo
  ''' <summary>機器カウンター情報クラス</summary>
  Public Property CounterInfo() As AdminInfo.CDeviceCounterInfo
    Get
      Return myCounterInfo
    End Get
    Set(ByVal vData As AdminInfo.CDeviceCounterInfo)
      myCounterInfo = vData
    End Set
  End Property

  ''' <summary>記憶機器情報クラス</summary>
  Private myStorageInf As New AdminInfo.CStorageInf
  ''' <summary>記憶機器情報クラス</summary>
  Public Property StorageInf() As AdminInfo.CStorageInf
    Get
      Return myStorageInf
    End Get
    Set(ByVal vData As AdminInfo.CStorageInf)
      myStorageInf = vData
    End Set
  End Property

  ''' <summary>TbsClient証明書情報クラス</summary>
  Private myTbsCertificateInf As New AdminInfo.CTbsCertificateInf
  ''' <summary>TbsClient証明書情報クラス</summary>
  Public Property TbsCertificateInf() As AdminInfo.CTbsCertificateInf
    Get
      Return myTbsCertificateInf
    End Get
    Set(ByVal vData As AdminInfo.CTbsCertificateInf)
      myTbsCertificateInf = vData
    End Set
  End Property

  ''' <summary>消耗品情報一覧クラス</summary>
  Private myConsumableList As New AdminInfo.CConsumableList
  ''' <summary>消耗品情報一覧クラス</summary>
  Public Property ConsumableList() As AdminInfo.CConsumableList
    Get
      Return myConsumableList
    End Get
    Set(ByVal vData As AdminInfo.CConsumableList)
      myConsumableList = vData
    End Set
  End Property

  ''' <summary>デバイスパーツ状態クラス</summary>
  Private myDevicePartStatus As New AdminInfo.CDevicePartStatus
  ''' <summary>デバイスパーツ状態クラス</summary>
  Public Property DevicePartStatus() As AdminInfo.CDevicePartStatus
    Get
      Return myDevicePartStatus
    End Get
    Set(ByVal vData As AdminInfo.CDevicePartStatus)
      myDevicePartStatus = vData
    End Set
  End Property
  ''' <summary>
  ''' 複製する
  ''' </summary>
  ''' <returns>複製された機器情報（管理）オブジェクト</returns>
  Public Function Copy() As CDeviceAdminInfo
    'デフォルトインスタンス生成
    Dim returnValue As New CDeviceAdminInfo
    ' All six parts are cloned through their own Copy, in the same order that Equals compares them
    ' below. A part added to the class needs a line in both methods.
    With returnValue
      .StatusInfo = StatusInfo.Copy
      .CounterInfo = CounterInfo.Copy
      .StorageInf = StorageInf.Copy
      .TbsCertificateInf = TbsCertificateInf.Copy
      .ConsumableList = ConsumableList.Copy
      .DevicePartStatus = DevicePartStatus.Copy
    End With

    Return returnValue
  End Function

  ''' <summary>
  ''' 等価確認
  ''' </summary>
  ''' <returns>true:同義</returns>
  Public Overloads Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
    ' objInfo must be non-Nothing. Parts are compared one by one in declaration order, with an
    ' early return on the first mismatch.
    With objInfo
      If Me.StatusInfo.Equals(.StatusInfo) = False Then Return False
      If Me.CounterInfo.Equals(.CounterInfo) = False Then Return False
      If Me.StorageInf.Equals(.StorageInf) = False Then Return False
      If Me.TbsCertificateInf.Equals(.TbsCertificateInf) = False Then Return False
      If Me.ConsumableList.Equals(.ConsumableList) = False Then Return False
      If Me.DevicePartStatus.Equals(.DevicePartStatus) = False Then Return False
    End With

    Return True
  End Function
End Class
#End Region

#Region "CDeviceBox"
''' <summary>
''' ボックス情報クラス
''' </summary>
<XmlType(Namespace:="DataObjectV30.Device")> _
Public Class CDeviceBox
  ''' <summary>ユーザーボックス一覧クラス</summary>
  Private myUserBoxList As New Box.CUserBoxList
  ''' <summary>ユーザーボックス一覧クラス</summary>
  Public Property UserBoxList() As Box.CUserBoxList
    Get
      ' The user, relay and bulletin board box lists and the configuration info are separate
      ' objects, created with the owning CDeviceBox.
      Return myUserBoxList
    End Get
    Set(ByVal vData As Box.CUserBoxList)
      myUserBoxList = vData
    End Set
  End Property

  ''' <summary>中継ボックス一覧クラス</summary>
  Private myRelayBoxList As New Box.CRelayBoxList
  ''' <summary>中継ボックス一覧クラス</summary>
  Public Property RelayBoxList() As Box.CRelayBoxList
    Get
      Return myRelayBoxList
    End Get
    Set(ByVal vData As Box.CRelayBoxList)
      myRelayBoxList = vData
    End Set
  End Property

  ''' <summary>掲示板ボックス一覧クラス</summary>
  Private myBulletinBoardBoxList As New Box.CBulletinBoardBoxList
  ''' <summary>掲示板ボックス一覧クラス</summary>
  Public Property BulletinBoardBoxList() As Box.CBulletinBoardBoxList
    Get
      Return myBulletinBoardBoxList
    End Get
    Set(ByVal vData As Box.CBulletinBoardBoxList)
      myBulletinBoardBoxList = vData
    End Set
  End Property

  ''' <summary>ボックス等構成情報クラス</summary>
  Private myBoxConfigurationInfo As New Box.CBoxConfigurationInfo
  ''' <summary>ボックス等構成情報クラス</summary>
  Public Property BoxConfigurationInfo() As Box.CBoxConfigurationInfo
    Get
      Return myBoxConfigurationInfo
    End Get
    Set(ByVal vData As Box.CBoxConfigurationInfo)
      myBoxConfigurationInfo = vData
    End Set
  End Property

  ''' <summary>
  ''' 複製する
  ''' </summary>
  ''' <returns>複製されたボックス情報オブジェクト</returns>
  Public Function Copy() As CDeviceBox
    'デフォルトインスタンス生成
    Dim returnValue As New CDeviceBox
    ' Each box list and the configuration info are duplicated through their own Copy, so the
    ' returned CDeviceBox does not hold the same list objects as this one.
    With returnValue
      .UserBoxList = UserBoxList.Copy
      .RelayBoxList = RelayBoxList.Copy
      .BulletinBoardBoxList = BulletinBoardBoxList.Copy
      .BoxConfigurationInfo = BoxConfigurationInfo.Copy
    End With

    Return returnValue
  End Function

  ''' <summary>
  ''' 等価確認
  ''' </summary>
  ''' <returns>true:同義</returns>
  Public Overloads Function Equals(ByVal objInfo As CDeviceBox) As Boolean
    ' objInfo must be non-Nothing. The three box lists are compared before the configuration info,
    ' and the method returns False as soon as one comparison fails.
    With objInfo
      If Me.UserBoxList.Equals(.UserBoxList) = False Then Return False
      If Me.RelayBoxList.Equals(.RelayBoxList) = False Then Return False
      If Me.BulletinBoardBoxList.Equals(.BulletinBoardBoxList) = False Then Return False
      If Me.BoxConfigurationInfo.Equals(.BoxConfigurationInfo) = False Then Return False
    End With

    Return True
  End Function
End Class
#End Region

#Region "CDeviceVersionInf"
''' <summary>
''' 機器バージョン情報クラス
''' </summary>
<XmlType(Namespace:="DataObjectV30.Device")> _
Public Class CDeviceVersionInf
  ''' <summary>MIBバージョン情報クラス</summary>
  Private myMIBVersionInf As New Version.CMibVersionInf
  ''' <summary>MIBバージョン情報クラス</summary>
  Public Property MIBVersionInf() As Version.CMibVersionInf
    Get
      ' Created with the owning object, so MIBVersionInf is available without a Nothing check
      ' unless a caller replaces it with Nothing.
      Return myMIBVersionInf
    End Get
    Set(ByVal vData As Version.CMibVersionInf)
      myMIBVersionInf = vData
    End Set
  End Property
  ''' <summary>
  ''' OpenAPIバージョン情報クラス
  ''' </summary>
  ''' <remarks>
  ''' OpenAPIで処理が認めているスキーマバージョンを取得する為に使用する。
  ''' </remarks>
  Private myOpenApiVersionInf As New Version.COpenAPIVersionInf
  ''' <summary>
  ''' OpenAPIバージョン情報クラス
  ''' </summary>    
  ''' <remarks>
  ''' OpenAPIで処理が認めているスキーマバージョンを取得する為に使用する。
  ''' </remarks>
  Public Property OpenApiVersionInf() As Version.COpenAPIVersionInf
    Get
      Return myOpenApiVersionInf
    End Get
    Set(ByVal value As Version.COpenAPIVersionInf)
      myOpenApiVersionInf = value
    End Set
  End Property
  ''' <summary>
  ''' 複製する
  ''' </summary>
  ''' <returns>複製された機器バージョン情報オブジェクト</returns>
  Public Function Copy() As CDeviceVersionInf
    'デフォルトインスタンス生成
    Dim returnValue As New CDeviceVersionInf
    ' Both version parts are cloned through their own Copy, and each must be non-Nothing for the
    ' call to succeed.
    With returnValue
      .MIBVersionInf = MIBVersionInf.Copy
      .OpenApiVersionInf = OpenApiVersionInf.Copy
    End With

    Return returnValue
  End Function

  ''' <summary>
  ''' 等価確認
  ''' </summary>
  ''' <returns>true:同義</returns>
  Public Overloads Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean
    ' The MIB version part is compared first; the OpenAPI version part is compared only if the MIB
    ' parts are equal.
    With objInfo
      If Me.MIBVersionInf.Equals(.MIBVersionInf) = False Then Return False
      If Me.OpenApiVersionInf.Equals(.OpenApiVersionInf) = False Then Return False
    End With

    Return True
  End Function
End Class
#End Region
