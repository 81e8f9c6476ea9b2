' Aggregate device data records built from nested setting objects, each class exposing its parts
' as settable properties with a deep Copy and a typed Equals. CDeviceData is the root holding
' authentication, address, admin setting and box data; CDeviceAdminSetting and CDeviceBox each
' group four further records, while CDeviceVersionInf and CDeviceAdminInfo stand alone and are not
' reachable from CDeviceData in this file. Every child field is created by its initializer, so
' Copy and Equals can call straight into children; each Copy delegates to the children's Copy and
' each Equals stops at the first child that differs. WhatIsMyUnitType reads the panel unit text
' from the permanent settings and maps it to the UnitType enum, falling back to Metric.
Imports System.Xml.Serialization


'''<summary>
''' MFPの全データクラス
'''</summary>
<XmlType(Namespace:="DataObjectV70.Device")> _
Public Class CDeviceData

    ''' <summary>
    ''' All four parts are instantiated here, before the empty constructor body runs, so a new
    ''' CDeviceData already holds a full tree of default children instead of Nothing; the XmlType
    ''' attribute places the class in the DataObjectV70.Device XML namespace for XmlSerializer.
    ''' </summary>
    Private myAuthentication As New CAuthentication                     'デバイス管理情報
    Private myAddress As New CAddress                                   'デバイス管理情報

    Private myDeviceAdminSetting As New CDeviceAdminSetting             'Setting情報
    Private myDeviceBox As New CDeviceBox                               'Box情報

    '''<summary>
    ''' 認証情報
    '''</summary>
    Public Property Authentication() As CAuthentication
        Get
            Return myAuthentication
        End Get
        Set(ByVal value As CAuthentication)
            ' The setter stores the caller's object without copying, so the caller and this record
            ' share it and later edits through either reference show in both; storing Nothing
            ' makes Copy and Equals throw.
            myAuthentication = value
        End Set
    End Property

    '''<summary>
    ''' アドレス情報
    '''</summary>
    Public Property Address() As CAddress
        Get
            Return myAddress
        End Get
        Set(ByVal value As CAddress)
            myAddress = value
        End Set
    End Property

    '''<summary>
    ''' デバイス設定情報
    '''</summary>
    Public Property DeviceAdminSetting() As CDeviceAdminSetting
        Get
            Return myDeviceAdminSetting
        End Get
        Set(ByVal value As CDeviceAdminSetting)
            myDeviceAdminSetting = value
        End Set
    End Property

    '''<summary>
    ''' デバイスボックス情報
    '''</summary>
    Public Property DeviceBox() As CDeviceBox
        Get
            Return myDeviceBox
        End Get
        Set(ByVal value As CDeviceBox)
            myDeviceBox = value
        End Set
    End Property

    '''<summary>
    ''' デフォルトコンストラクタ
    '''</summary>
    Public Sub New()

    End Sub

    '''<summary>
    ''' データをコピーする
    '''</summary>
    '''<returns>コピーしたオブジェクト</returns>
    Public Function Copy() As CDeviceData

        ' Starts from a default CDeviceData, whose initializers already build four children, and
        ' then replaces each of them with a deep copy of the source's child, discarding the
        ' defaults.
        Dim objInfo As New CDeviceData

        ' Children are cloned in declaration order, so a Nothing Authentication fails here before
        ' Address, DeviceAdminSetting or DeviceBox is read.
        objInfo.Authentication = Me.Authentication.Copy()
        objInfo.Address = Me.Address.Copy()
        objInfo.DeviceAdminSetting = Me.DeviceAdminSetting.Copy()
        objInfo.DeviceBox = Me.DeviceBox.Copy()

        Return objInfo

    End Function

    '''<summary>
    ''' データが同一か確認する。
    '''</summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceData) As Boolean

        ' Children are compared as Authentication, Address, DeviceAdminSetting, DeviceBox, each
        ' through its own typed Equals, and the first False is returned at once; objInfo must not
        ' be Nothing. Being an overload, this is not used by collections or by calls through
        ' Object.
        With objInfo

            If Me.Authentication.Equals(.Authentication) = False Then Return False
            If Me.Address.Equals(.Address) = False Then Return False
            If Me.DeviceAdminSetting.Equals(.DeviceAdminSetting) = False Then Return False
            If Me.DeviceBox.Equals(.DeviceBox) = False Then Return False

        End With

        Return True

    End Function

    '''<summary>
    ''' UnitTypeを判定する
    '''</summary>
    ''' <returns>メートル法かインチ法</returns>
    Public Function WhatIsMyUnitType() As Common.CEnumDefine.UnitType

        ' Reads through the private field and the PermanentSetting.Panel path; a Nothing at any
        ' step along that chain throws NullReferenceException before any mapping happens.
        Dim type As String = myDeviceAdminSetting.PermanentSetting.Panel.Unit
        ' Exact strings pick a unit: "Inch" gives Inch and "InchFraction" gives InchFraction,
        ' while a value such as "Millimeter", an empty string or a Nothing Unit matches no Case
        ' and falls through to Case Else.
        Select Case type
            Case "Metric"
                Return Common.CEnumDefine.UnitType.Metric
            Case "Inch"
                Return Common.CEnumDefine.UnitType.Inch
            Case "InchFraction"
                Return Common.CEnumDefine.UnitType.InchFraction
            ' Every unrecognized value is treated as Metric, the same result as an explicit
            ' "Metric", so a caller cannot tell a missing unit from a metric one through this
            ' method.
            Case Else
                Return Common.CEnumDefine.UnitType.Metric
        End Select

    End Function

End Class

'''<summary>
''' MFPの初期化対象データクラス（設定用）
'''</summary>
<XmlType(Namespace:="DataObjectV70.Device")> _
Public Class CDeviceAdminSetting

    'Setting情報---------------------------------------------------------

    '''<summary>
    '''  機器詳細情報
    '''</summary>
    Public Property DeviceDetailInfo() As Device.AdminSetting.CDeviceDetailInfo

        Get
            Return myDeviceDetailInfo
        End Get
        Set(ByVal value As Device.AdminSetting.CDeviceDetailInfo)
            myDeviceDetailInfo = value
        End Set
    End Property
    ''' <summary>
    ''' All four admin setting children are created with the instance; the permanent setting is the
    ''' one WhatIsMyUnitType on CDeviceData reads through.
    ''' </summary>
    Private myDeviceDetailInfo As New Device.AdminSetting.CDeviceDetailInfo

    '''<summary>
    '''  機器永続設定情報
    '''</summary>
    Public Property PermanentSetting() As Device.AdminSetting.CDevicePermanentSetting
        Get
            Return myPermanentSetting
        End Get
        Set(ByVal value As Device.AdminSetting.CDevicePermanentSetting)
            myPermanentSetting = value
        End Set
    End Property
    Private myPermanentSetting As New Device.AdminSetting.CDevicePermanentSetting

    '''<summary>
    '''  インターフェース設定情報
    '''</summary>
    Public Property InterfaceSetting() As Device.AdminSetting.CInterfaceSetting

        Get
            Return myInterfaceSetting
        End Get
        Set(ByVal value As Device.AdminSetting.CInterfaceSetting)
            myInterfaceSetting = value
        End Set
    End Property
    Private myInterfaceSetting As New Device.AdminSetting.CInterfaceSetting

    '''<summary>
    '''  ネットワーク設定情報
    '''</summary>
    Public Property NetworkSetting() As Device.AdminSetting.CDeviceNetworkSetting
        Get
            Return myNetworkSetting
        End Get
        Set(ByVal value As Device.AdminSetting.CDeviceNetworkSetting)
            myNetworkSetting = value
        End Set
    End Property
    Private myNetworkSetting As New Device.AdminSetting.CDeviceNetworkSetting

    '''<summary>
    ''' コンストラクタ
    '''</summary>
    Public Sub New()

    End Sub

    '''<summary>
    ''' データをコピーする
    '''</summary>
    '''<returns>コピーしたオブジェクト</returns>
    Public Function Copy() As CDeviceAdminSetting

        ' Deep copy: every child is cloned through its own Copy rather than assigned, so editing
        ' the clone's NetworkSetting leaves the source's untouched, and the defaults built by the
        ' initializers are thrown away.
        Dim info As New CDeviceAdminSetting

        info.DeviceDetailInfo = Me.DeviceDetailInfo.Copy()
        info.PermanentSetting = Me.PermanentSetting.Copy()
        info.InterfaceSetting = Me.InterfaceSetting.Copy()
        info.NetworkSetting = Me.NetworkSetting.Copy()

        Return info

    End Function

    '''<summary>
    ''' データが同一か確認する。
    '''</summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean

        ' Stops at the first differing child, in the order detail info, permanent setting,
        ' interface setting, network setting; objInfo must not be Nothing.
        With objInfo
            If Me.DeviceDetailInfo.Equals(.DeviceDetailInfo) = False Then Return False
            If Me.PermanentSetting.Equals(.PermanentSetting) = False Then Return False
            If Me.InterfaceSetting.Equals(.InterfaceSetting) = False Then Return False
            If Me.NetworkSetting.Equals(.NetworkSetting) = False Then Return False

        End With

        Return True

    End Function

End Class

'''<summary>
''' MFPの初期化対象データクラス（Box）
'''</summary>
<XmlType(Namespace:="DataObjectV70.Device")> _
Public Class CDeviceBox

    'Box情報---------------------------------------------------------

    '''<summary>
    ''' ユーザーボックス一覧 
    '''</summary>
    Public Property UserBoxList() As Device.Box.CUserBoxList
        Get
            Return myUserBoxList
        End Get
        Set(ByVal value As Device.Box.CUserBoxList)
            myUserBoxList = value
        End Set
    End Property
    ''' <summary>
    ''' Four box records, each created with the instance; the three lists and the configuration
    ''' record are separate objects that Copy clones independently.
    ''' </summary>
    Private myUserBoxList As New Device.Box.CUserBoxList

    '''<summary>
    ''' 中継ボックス一覧
    '''</summary>
    Public Property RelayBoxList() As Device.Box.CRelayBoxList
        Get
            Return myRelayBoxList
        End Get
        Set(ByVal value As Device.Box.CRelayBoxList)
            myRelayBoxList = value
        End Set
    End Property
    Private myRelayBoxList As New Device.Box.CRelayBoxList

    '''<summary>
    ''' 掲示板ボックス一覧
    '''</summary>
    Public Property BulletinBoardBoxList() As Device.Box.CBulletinBoardBoxList
        Get
            Return myBulletinBoardBoxList
        End Get
        Set(ByVal value As Device.Box.CBulletinBoardBoxList)
            myBulletinBoardBoxList = value
        End Set
    End Property
    Private myBulletinBoardBoxList As New Device.Box.CBulletinBoardBoxList

    '''<summary>
    ''' ボックス構成情報
    '''</summary>
    Public Property BoxConfigurationInfo() As Device.Box.CBoxConfigurationInfo
        Get
            Return myBoxConfigurationInfo
        End Get
        Set(ByVal value As Device.Box.CBoxConfigurationInfo)
            myBoxConfigurationInfo = value
        End Set
    End Property
    Private myBoxConfigurationInfo As New Device.Box.CBoxConfigurationInfo

    '''<summary>
    ''' コンストラクタ
    '''</summary>
    Public Sub New()

    End Sub

    '''<summary>
    ''' データをコピーする
    '''</summary>
    '''<returns>コピーしたオブジェクト</returns>
    Public Function Copy() As CDeviceBox

        ' Each box record is duplicated by its own Copy, so whether the entries inside the lists
        ' are cloned or shared depends on those list classes, not on this method.
        Dim info As New CDeviceBox

        info.UserBoxList = Me.UserBoxList.Copy()
        info.RelayBoxList = Me.RelayBoxList.Copy()
        info.BulletinBoardBoxList = Me.BulletinBoardBoxList.Copy()
        info.BoxConfigurationInfo = Me.BoxConfigurationInfo.Copy()

        Return info

    End Function

    '''<summary>
    ''' データが同一か確認する。
    '''</summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceBox) As Boolean

        ' Equality order is user boxes, relay boxes, bulletin board boxes, then configuration, so
        ' two records that differ only in configuration are reported unequal only after all three
        ' list comparisons pass.
        With objInfo
            If Me.UserBoxList.Equals(.UserBoxList) = False Then Return False
            If Me.RelayBoxList.Equals(.RelayBoxList) = False Then Return False
            If Me.BulletinBoardBoxList.Equals(.BulletinBoardBoxList) = False Then Return False
            If Me.BoxConfigurationInfo.Equals(.BoxConfigurationInfo) = False Then Return False

        End With

        Return True

    End Function

End Class

'''<summary>
''' MFPのバージョン他登録管理用クラス
'''</summary>
<XmlType(Namespace:="DataObjectV70.Device")> _
Public Class CDeviceVersionInf

    '''<summary>
    ''' MIBバージョン
    '''</summary>
    Public Property MIBVersionInf() As Device.Version.CMibVersionInf
        Get
            Return myMIBVersionInf
        End Get
        Set(ByVal value As Device.Version.CMibVersionInf)
            myMIBVersionInf = value
        End Set
    End Property
    ''' <summary>
    ''' Pairs the MIB and Open API version records; CDeviceData does not hold this class, so it is
    ''' copied and compared on its own.
    ''' </summary>
    Private myMIBVersionInf As New Device.Version.CMibVersionInf

    '''<summary>
    ''' Open APIバージョン
    '''</summary>
    Public Property OpenApiVersionInf() As Device.Version.COpenAPIVersionInf
        Get
            Return myOpenApiVersionInf
        End Get
        Set(ByVal value As Device.Version.COpenAPIVersionInf)
            myOpenApiVersionInf = value
        End Set
    End Property
    Private myOpenApiVersionInf As New Device.Version.COpenAPIVersionInf

    '''<summary>
    ''' コンストラクタ
    '''</summary>
    Public Sub New()

    End Sub

    '''<summary>
    ''' データをコピーする
    '''</summary>
    '''<returns>コピーしたオブジェクト</returns>
    Public Function Copy() As CDeviceVersionInf

        ' Both version records are cloned, so the copy can be updated with newly read versions
        ' without changing the source.
        Dim objInfo As New CDeviceVersionInf

        objInfo.MIBVersionInf = Me.MIBVersionInf.Copy()
        objInfo.OpenApiVersionInf = Me.OpenApiVersionInf.Copy()

        Return objInfo

    End Function

    '''<summary>
    ''' データが同一か確認する。
    '''</summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean

        ' The MIB record is checked first, and the Open API versions are compared only when the
        ' MIB records match.
        With objInfo

            If Me.MIBVersionInf.Equals(.MIBVersionInf) = False Then Return False
            If Me.OpenApiVersionInf.Equals(.OpenApiVersionInf) = False Then Return False

        End With

        Return True

    End Function


End Class

'''<summary>
''' 管理用クラス
'''</summary>
<XmlType(Namespace:="DataObjectV70.Device")> _
Public Class CDeviceAdminInfo

    '''<summary>
    ''' デバイス稼動状態
    '''</summary>
    Public Property StatusInfo() As Device.AdminInfo.CDeviceStatusInfo
        Get
            Return myStatusInfo
        End Get
        Set(ByVal value As Device.AdminInfo.CDeviceStatusInfo)
            myStatusInfo = value
        End Set
    End Property
    ''' <summary>
    ''' The nine children of this record are all instantiated with it; none of them is reachable
    ''' from CDeviceData in this file.
    ''' </summary>
    Private myStatusInfo As New Device.AdminInfo.CDeviceStatusInfo

    '''<summary>
    ''' カウンタ
    '''</summary>
    Public Property CounterInfo() As Device.AdminInfo.CDeviceCounterInfo
        Get
            Return myCounterInfo
        End Get
        Set(ByVal value As Device.AdminInfo.CDeviceCounterInfo)
            myCounterInfo = value
        End Set
    End Property
    Private myCounterInfo As New Device.AdminInfo.CDeviceCounterInfo

    '''<summary>
    ''' 記憶ストレージ情報
    '''</summary>
    Public Property StorageInf() As Device.AdminInfo.CStorageInf
        Get
            Return myStorageInf
        End Get
        Set(ByVal value As Device.AdminInfo.CStorageInf)
            myStorageInf = value
        End Set
    End Property
    Private myStorageInf As New Device.AdminInfo.CStorageInf

    '''<summary>
    '''  証明書情報
    '''</summary>
    Public Property TbsCertificateInf() As Device.AdminInfo.CTbsCertificateInf

        Get
            Return myTbsCertificateInf
        End Get
        Set(ByVal value As Device.AdminInfo.CTbsCertificateInf)
            myTbsCertificateInf = value
        End Set
    End Property
    Private myTbsCertificateInf As New Device.AdminInfo.CTbsCertificateInf

    '''<summary>
    ''' 消耗品情報
    '''</summary>
    Public Property ConsumableList() As Device.AdminInfo.CConsumableList
        Get
            Return myConsumableList
        End Get
        Set(ByVal value As Device.AdminInfo.CConsumableList)
            myConsumableList = value
        End Set
    End Property
    Private myConsumableList As New Device.AdminInfo.CConsumableList

    '''<summary>
    ''' 交換部品情報
    '''</summary>
    Public Property DevicePartStatus() As Device.AdminInfo.CDevicePartStatus
        Get
            Return myDevicePartStatus
        End Get
        Set(ByVal value As Device.AdminInfo.CDevicePartStatus)
            myDevicePartStatus = value
        End Set
    End Property
    Private myDevicePartStatus As New Device.AdminInfo.CDevicePartStatus

    '''<summary>
    ''' 契約機能
    '''</summary>
    Public Property EnableFunctionInfo() As Device.AdminInfo.CEnableFunctionInfo
        Get
            Return myEnableFunctionInfo
        End Get
        Set(ByVal value As Device.AdminInfo.CEnableFunctionInfo)
            myEnableFunctionInfo = value
        End Set
    End Property
    Private myEnableFunctionInfo As New Device.AdminInfo.CEnableFunctionInfo

    '''<summary>
    ''' 契約機能
    '''</summary>
    Public Property EnableFunctionInfo2() As Device.AdminInfo.CEnableFunctionInfo2
        Get
            Return myEnableFunctionInfo2
        End Get
        Set(ByVal value As Device.AdminInfo.CEnableFunctionInfo2)
            myEnableFunctionInfo2 = value
        End Set
    End Property
    ''' <summary>
    ''' EnableFunctionInfo and EnableFunctionInfo2 are distinct types under the same summary; both
    ''' are copied and compared, so a difference in either one makes the whole record unequal.
    ''' </summary>
    Private myEnableFunctionInfo2 As New Device.AdminInfo.CEnableFunctionInfo2

    '''<summary>
    '''  外部証明書情報
    '''</summary>
    Public Property ExternalCertificateInfoList() As Device.AdminInfo.CExternalCertificateInfoList

        Get
            Return myExternalCertificateInfoList
        End Get
        Set(ByVal value As Device.AdminInfo.CExternalCertificateInfoList)
            myExternalCertificateInfoList = value
        End Set
    End Property
    Private myExternalCertificateInfoList As New Device.AdminInfo.CExternalCertificateInfoList

    '''<summary>
    ''' コンストラクタ
    '''</summary>
    Public Sub New()

    End Sub

    '''<summary>
    ''' データをコピーする
    '''</summary>
    '''<returns>コピーしたオブジェクト</returns>
    Public Function Copy() As CDeviceAdminInfo

        ' Clones all nine children in declaration order; a new child property needs a matching
        ' line here and in Equals, or the copy keeps a default child and Equals ignores it.
        Dim objInfo As New CDeviceAdminInfo

        objInfo.StatusInfo = Me.StatusInfo.Copy()
        objInfo.CounterInfo = Me.CounterInfo.Copy()
        objInfo.StorageInf = Me.StorageInf.Copy()
        objInfo.TbsCertificateInf = Me.TbsCertificateInf.Copy()
        objInfo.ConsumableList = Me.ConsumableList.Copy()
        objInfo.DevicePartStatus = Me.DevicePartStatus.Copy()
        objInfo.EnableFunctionInfo = Me.EnableFunctionInfo.Copy()
        objInfo.EnableFunctionInfo2 = Me.EnableFunctionInfo2.Copy()
        objInfo.ExternalCertificateInfoList = Me.ExternalCertificateInfoList.Copy()

        Return objInfo

    End Function

    '''<summary>
    ''' データが同一か確認する。
    '''</summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean

        ' Short-circuits at the first differing child, with StatusInfo checked first and
        ' ExternalCertificateInfoList last; hashing in collections is left unchanged because only
        ' this typed overload is added.
        With objInfo

            If Me.StatusInfo.Equals(.StatusInfo) = False Then Return False
            If Me.CounterInfo.Equals(.CounterInfo) = False Then Return False
            If Me.StorageInf.Equals(.StorageInf) = False Then Return False
            If Me.TbsCertificateInf.Equals(.TbsCertificateInf) = False Then Return False
            If Me.ConsumableList.Equals(.ConsumableList) = False Then Return False
            If Me.DevicePartStatus.Equals(.DevicePartStatus) = False Then Return False
            If Me.EnableFunctionInfo.Equals(.EnableFunctionInfo) = False Then Return False
            If Me.EnableFunctionInfo2.Equals(.EnableFunctionInfo2) = False Then Return False
            If Me.ExternalCertificateInfoList.Equals(.ExternalCertificateInfoList) = False Then Return False

        End With

        Return True

    End Function

End Class
