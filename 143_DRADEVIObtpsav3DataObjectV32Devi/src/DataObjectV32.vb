' Defines the data tree for a device: CDeviceData is the root, holding authentication, address,
' admin settings and box lists, with separate admin-info and version-info containers and a Common
' namespace of small string-only records. Each class is marked for XML serialization and follows
' one pattern: private fields pre-filled with a new child object or an empty string, public
' read/write properties over them, a Copy that builds a new instance by calling each child's Copy,
' and an Equals that compares members in declaration order and stops at the first mismatch. Copy
' and Equals call straight through every member, so they work only while no member has been set to
' Nothing, and Equals also needs a non-Nothing argument. WhatIsMyUnitType is the one method with
' logic of its own: it maps the panel unit text held in the admin settings to a unit enum value.
Imports DRADEVIO.bt.psa.v3.PSLibrary

''' <summary>
''' デバイスデータのadmin情報
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device")> _
Public Class CDeviceAdminInfo
	''' <summary>
	''' デバイスのステータス情報
	''' </summary>
	''' <remarks></remarks>
	Private myStatusInfo As New AdminInfo.CDeviceStatusInfo
	''' <summary>
	''' XmlSerializer reads and writes public read/write properties, so each Get/Set pair here is
	''' what puts the member into the serialized XML, under the property's name rather than the
	''' field's.
	''' </summary>
	Public Property StatusInfo() As AdminInfo.CDeviceStatusInfo
		Get
			Return myStatusInfo
		End Get
		Set(ByVal value As AdminInfo.CDeviceStatusInfo)
			' The setter stores the passed instance as is, without copying, so the caller and this
			' object then hold the same child; passing Nothing is accepted here but makes a later
			' Copy or Equals throw.
			myStatusInfo = value
		End Set
	End Property

	''' <summary>
	''' デバイスのカウント情報
	''' </summary>
	''' <remarks></remarks>
	Private myCounterInfo As New AdminInfo.CDeviceCounterInfo
	''' <summary>
	''' Like the other members, this starts as a new default instance, so a freshly constructed
	''' object can be copied or compared without any setup.
	''' </summary>
	Public Property CounterInfo() As AdminInfo.CDeviceCounterInfo
		Get
			Return myCounterInfo
		End Get
		Set(ByVal value As AdminInfo.CDeviceCounterInfo)
			myCounterInfo = value
		End Set
	End Property

	''' <summary>
	''' デバイスのストレージ情報
	''' </summary>
	''' <remarks></remarks>
	Private myStorageInf As New AdminInfo.CStorageInf
	Public Property StorageInf() As AdminInfo.CStorageInf
		Get
			Return myStorageInf
		End Get
		Set(ByVal value As AdminInfo.CStorageInf)
			myStorageInf = value
		End Set
	End Property


	''' <summary>
	''' デバイス証明書
	''' </summary>
	Private myTbsCertificateInf As New AdminInfo.CTbsCertificateInf
	Public Property TbsCertificateInf() As AdminInfo.CTbsCertificateInf
		Get
			Return myTbsCertificateInf
		End Get
		Set(ByVal value As AdminInfo.CTbsCertificateInf)
			myTbsCertificateInf = value
		End Set
	End Property

	''' <summary>
	''' デバイスの消耗品情報
	''' </summary>
	''' <remarks></remarks>
	Private myConsumableList As New AdminInfo.CConsumableList
	Public Property ConsumableList() As AdminInfo.CConsumableList
		Get
			Return myConsumableList
		End Get
		Set(ByVal value As AdminInfo.CConsumableList)
			myConsumableList = value
		End Set
	End Property

	''' <summary>
	''' デバイスのパーツ情報
	''' </summary>
	''' <remarks></remarks>
	Private myDevicePartStatus As New AdminInfo.CDevicePartStatus
	Public Property DevicePartStatus() As AdminInfo.CDevicePartStatus
		Get
			Return myDevicePartStatus
		End Get
		Set(ByVal value As AdminInfo.CDevicePartStatus)
			myDevicePartStatus = value
		End Set
	End Property

	''' <summary>
	''' クラスのコピーを作成する
	''' </summary>
	''' <returns>コピー結果クラス</returns>
	''' <remarks></remarks>
	Public Function Copy() As CDeviceAdminInfo
		' The new instance's field initializers first create default children, and the assignments
		' below then replace each one with a copy of this object's child.
		Dim myCopy As New CDeviceAdminInfo

		With myCopy
			' Each child is copied through its own Copy, so how deep the copy goes depends on
			' those methods; a member that was set to Nothing throws a NullReferenceException
			' here.
			.StatusInfo = StatusInfo.Copy
			.CounterInfo = CounterInfo.Copy
			.StorageInf = StorageInf.Copy
			.TbsCertificateInf = TbsCertificateInf.Copy
			.ConsumableList = ConsumableList.Copy
			.DevicePartStatus = DevicePartStatus.Copy
		End With

		' The result is built from copies of the children rather than the original instances, so
		' replacing a member on the copy leaves this object unchanged.
		Return myCopy
	End Function

	''' <summary>
	''' オブジェクトが等しいかどうかを返す
	''' </summary>
	''' <param name="objInfo">対象のオブジェクト</param>
	''' <returns>true：等しい、false：異なる</returns>
	''' <remarks></remarks>
	Public Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
		' No Nothing check and no same-reference shortcut: a Nothing argument throws on the first
		' member access, and comparing an object with itself still walks all six members.
		With objInfo
			' Checks run in declaration order and return at the first mismatch, so later members
			' are not compared once an earlier one differs.
			If StatusInfo.Equals(.StatusInfo) = False Then Return False
			If CounterInfo.Equals(.CounterInfo) = False Then Return False
			If StorageInf.Equals(.StorageInf) = False Then Return False
			If TbsCertificateInf.Equals(.TbsCertificateInf) = False Then Return False
			If ConsumableList.Equals(.ConsumableList) = False Then Return False
			If DevicePartStatus.Equals(.DevicePartStatus) = False Then Return False
		End With
		' Reached only when all six child comparisons returned True.
		Return True
	End Function
End Class



''' <summary>
''' デバイスデータのadmin設定
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device")> _
Public Class CDeviceAdminSetting
	''' <summary>
	''' デバイスの基本設定
	''' </summary>
	''' <remarks></remarks>
	Private myDeviceDetailInfo As New AdminSetting.CDeviceDetailInfo
	''' <summary>
	''' Default instance so that Copy and Equals can reach DeviceDetailInfo on a new object;
	''' replacing it with Nothing breaks both.
	''' </summary>
	Public Property DeviceDetailInfo() As AdminSetting.CDeviceDetailInfo
		Get
			Return myDeviceDetailInfo
		End Get
		Set(ByVal value As AdminSetting.CDeviceDetailInfo)
			myDeviceDetailInfo = value
		End Set
	End Property


	''' <summary>
	''' デバイスの口座情報
	''' </summary>
	''' <remarks></remarks>
	Private myPermanentSetting As New AdminSetting.CDevicePermanentSetting
	Public Property PermanentSetting() As AdminSetting.CDevicePermanentSetting
		Get
			Return myPermanentSetting
		End Get
		Set(ByVal value As AdminSetting.CDevicePermanentSetting)
			' Stores the reference directly; WhatIsMyUnitType in CDeviceData reads Panel.Unit
			' through this member, so replacing it changes that method's result.
			myPermanentSetting = value
		End Set
	End Property

	''' <summary>
	''' デバイスのinterface設定
	''' </summary>
	''' <remarks></remarks>
	Private myInterfaceSetting As New AdminSetting.CInterfaceSetting
	Public Property InterfaceSetting() As AdminSetting.CInterfaceSetting
		Get
			Return myInterfaceSetting
		End Get
		Set(ByVal value As AdminSetting.CInterfaceSetting)
			myInterfaceSetting = value
		End Set
	End Property

	''' <summary>
	''' デバイスのネットワーク設定
	''' </summary>
	''' <remarks></remarks>
	Private myNetworkSetting As New AdminSetting.CDeviceNetworkSetting
	Public Property NetworkSetting() As AdminSetting.CDeviceNetworkSetting
		Get
			Return myNetworkSetting
		End Get
		Set(ByVal value As AdminSetting.CDeviceNetworkSetting)
			myNetworkSetting = value
		End Set
	End Property


	''' <summary>
	''' クラスのコピーを作成する
	''' </summary>
	''' <returns>コピー結果クラス</returns>
	''' <remarks></remarks>
	Public Function Copy() As CDeviceAdminSetting
		' Same construction order as the other Copy methods: default children are created and then
		' overwritten with copies.
		Dim myCopy As New CDeviceAdminSetting

		With myCopy
			' Each setting group is copied through its own Copy; a Nothing member throws here.
			.DeviceDetailInfo = DeviceDetailInfo.Copy
			.PermanentSetting = PermanentSetting.Copy
			.InterfaceSetting = InterfaceSetting.Copy
			.NetworkSetting = NetworkSetting.Copy
		End With

		Return myCopy
	End Function

	''' <summary>
	''' オブジェクトが等しいかどうかを返す
	''' </summary>
	''' <param name="objInfo">対象のオブジェクト</param>
	''' <returns>true：等しい、false：異なる</returns>
	''' <remarks></remarks>
	Public Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
		' A Nothing argument throws at the first member access inside this block.
		With objInfo
			' Returns at the first differing group, in the order DeviceDetailInfo,
			' PermanentSetting, InterfaceSetting, NetworkSetting.
			If DeviceDetailInfo.Equals(.DeviceDetailInfo) = False Then Return False
			If PermanentSetting.Equals(.PermanentSetting) = False Then Return False
			If InterfaceSetting.Equals(.InterfaceSetting) = False Then Return False
			If NetworkSetting.Equals(.NetworkSetting) = False Then Return False
		End With
		Return True
	End Function
End Class



''' <summary>
''' デバイスデータのboxの指定クラス
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device")> _
Public Class CDeviceBox
	''' <summary>
	''' デバイスのUserBoxリスト
	''' </summary>
	''' <remarks></remarks>
	Private myUserBoxList As New Box.CUserBoxList
	''' <summary>
	''' Each box list starts as an empty default instance, so the box data can be copied and
	''' compared before any list is loaded.
	''' </summary>
	Public Property UserBoxList() As Box.CUserBoxList
		Get
			Return myUserBoxList
		End Get
		Set(ByVal value As Box.CUserBoxList)
			' The assigned list is held by reference, so changes made through the caller's
			' variable also show up here.
			myUserBoxList = value
		End Set
	End Property


	''' <summary>
	''' デバイスのRelayBoxリスト
	''' </summary>
	''' <remarks></remarks>
	Private myRelayBoxList As New Box.CRelayBoxList
	Public Property RelayBoxList() As Box.CRelayBoxList
		Get
			Return myRelayBoxList
		End Get
		Set(ByVal value As Box.CRelayBoxList)
			myRelayBoxList = value
		End Set
	End Property

	''' <summary>
	''' デバイスのBulletinBoardBoxリスト
	''' </summary>
	''' <remarks></remarks>
	Private myBulletinBoardBoxList As New Box.CBulletinBoardBoxList
	Public Property BulletinBoardBoxList() As Box.CBulletinBoardBoxList
		Get
			Return myBulletinBoardBoxList
		End Get
		Set(ByVal value As Box.CBulletinBoardBoxList)
			myBulletinBoardBoxList = value
		End Set
	End Property

	''' <summary>
	''' デバイスのBoxConfiguration情報
	''' </summary>
	''' <remarks></remarks>
	Private myBoxConfigurationInfo As New Box.CBoxConfigurationInfo
	Public Property BoxConfigurationInfo() As Box.CBoxConfigurationInfo
		Get
			Return myBoxConfigurationInfo
		End Get
		Set(ByVal value As Box.CBoxConfigurationInfo)
			myBoxConfigurationInfo = value
		End Set
	End Property

	''' <summary>
	''' クラスのコピーを作成する
	''' </summary>
	''' <returns>コピー結果クラス</returns>
	''' <remarks></remarks>
	Public Function Copy() As CDeviceBox
		' Builds a new box container whose default lists are then replaced with copies.
		Dim myCopy As New CDeviceBox

		With myCopy
			' Each list is copied through its own Copy; how the entries themselves are handled
			' depends on that method.
			.UserBoxList = UserBoxList.Copy
			.RelayBoxList = RelayBoxList.Copy
			.BulletinBoardBoxList = BulletinBoardBoxList.Copy
			.BoxConfigurationInfo = BoxConfigurationInfo.Copy
		End With

		Return myCopy
	End Function

	''' <summary>
	''' Same member-by-member comparison as the other classes; there is no XML comment, and a
	''' Nothing argument throws at the first access.
	''' </summary>
	Public Function Equals(ByVal objInfo As CDeviceBox) As Boolean
		With objInfo
			' Returns at the first differing list, in the order user, relay, bulletin board, then
			' configuration.
			If UserBoxList.Equals(.UserBoxList) = False Then Return False
			If RelayBoxList.Equals(.RelayBoxList) = False Then Return False
			If BulletinBoardBoxList.Equals(.BulletinBoardBoxList) = False Then Return False
			If BoxConfigurationInfo.Equals(.BoxConfigurationInfo) = False Then Return False
		End With
		Return True
	End Function
End Class

''' <summary>
''' デバイスデータを表すクラス
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device")> _
Public Class CDeviceData
	''' <summary>
	''' 認証情報
	''' </summary>
	''' <remarks></remarks>
	Private myAuthentication As New CAuthentication
	''' <summary>
	''' The root starts with default instances of all four parts, so a new CDeviceData is already
	''' fully populated for serialization, Copy and Equals.
	''' </summary>
	Public Property Authentication() As CAuthentication
		Get
			Return myAuthentication
		End Get
		Set(ByVal value As CAuthentication)
			myAuthentication = value
		End Set
	End Property


	''' <summary>
	''' アドレス情報
	''' </summary>
	''' <remarks></remarks>
	Private myAddress As New CAddress
	Public Property Address() As CAddress
		Get
			Return myAddress
		End Get
		Set(ByVal value As CAddress)
			myAddress = value
		End Set
	End Property

	''' <summary>
	''' admin設定情報
	''' </summary>
	''' <remarks></remarks>
	Private myDeviceAdminSetting As New CDeviceAdminSetting
	Public Property DeviceAdminSetting() As CDeviceAdminSetting
		Get
			Return myDeviceAdminSetting
		End Get
		Set(ByVal value As CDeviceAdminSetting)
			myDeviceAdminSetting = value
		End Set
	End Property

	''' <summary>
	''' user Box情報
	''' </summary>
	''' <remarks></remarks>
	Private myDeviceBox As New CDeviceBox
	Public Property DeviceBox() As CDeviceBox
		Get
			Return myDeviceBox
		End Get
		Set(ByVal value As CDeviceBox)
			myDeviceBox = value
		End Set
	End Property


	''' <summary>
	''' クラスのコピーを作成する
	''' </summary>
	''' <returns>コピー結果クラス</returns>
	''' <remarks></remarks>
	Public Function Copy() As CDeviceData
		' Copies the whole tree in one call; each of the four parts delegates further down to its
		' own children's Copy.
		Dim myCopy As New CDeviceData
		With myCopy
			' Authentication and Address are copied through their own Copy methods, the admin
			' settings and box data through the classes above.
			.Authentication = Authentication.Copy
			.Address = Address.Copy
			.DeviceAdminSetting = DeviceAdminSetting.Copy
			.DeviceBox = DeviceBox.Copy
		End With
		Return myCopy
	End Function

	''' <summary>
	''' オブジェクトが等しいかどうかを返す
	''' </summary>
	''' <param name="objInfo">対象のオブジェクト</param>
	''' <returns>true：等しい、false：異なる</returns>
	''' <remarks></remarks>
	Public Function Equals(ByVal objInfo As CDeviceData) As Boolean
		With objInfo
			' Comparison descends through the same four parts in order; the first difference
			' anywhere in the tree makes the whole result False.
			If Authentication.Equals(.Authentication) = False Then Return False
			If Address.Equals(.Address) = False Then Return False
			If DeviceAdminSetting.Equals(.DeviceAdminSetting) = False Then Return False
			If DeviceBox.Equals(.DeviceBox) = False Then Return False
		End With
		Return True
	End Function

	''' <summary>
	''' 機器の単位情報を返す
	''' </summary>
	''' <returns>デフォルト値インチ小数</returns>
	''' <remarks></remarks>
	Public Function WhatIsMyUnitType() As Common.CEnumDefine.UnitType
		' Walks DeviceAdminSetting, PermanentSetting and Panel in turn; if any of them has been
		' set to Nothing this line throws before the Select runs.
		Dim strUnitType As String = myDeviceAdminSetting.PermanentSetting.Panel.Unit
		' Matches the stored text against the enum member names produced by ToString; for example
		' "InchFraction" returns UnitType.InchFraction.
		Select Case strUnitType
			Case Common.CEnumDefine.UnitType.Metric.ToString
				Return Common.CEnumDefine.UnitType.Metric
			Case Common.CEnumDefine.UnitType.Inch.ToString
				Return Common.CEnumDefine.UnitType.Inch
			Case Common.CEnumDefine.UnitType.InchFraction.ToString
				Return Common.CEnumDefine.UnitType.InchFraction
			' Any other text ends up here: a value such as "inch" under the default binary
			' comparison, an empty string, or Nothing (which VB compares as empty) all return
			' Metric.
			Case Else
				'初期値がわからないので決定
				Return Common.CEnumDefine.UnitType.Metric
		End Select
	End Function

End Class
''' <summary>
''' デバイスデータのバージョン関連情報
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device")> _
Public Class CDeviceVersionInf
	''' <summary>
	''' デバイスの機能バージョン情報定義
	''' </summary>
	''' <remarks></remarks>
	Private myMIBVersionInf As New Version.CMibVersionInf
	''' <summary>
	''' Version information starts as default instances so Copy and Equals can run on a new object.
	''' </summary>
	Public Property MIBVersionInf() As Version.CMibVersionInf
		Get
			Return myMIBVersionInf
		End Get
		Set(ByVal value As Version.CMibVersionInf)
			myMIBVersionInf = value
		End Set
	End Property

	''' <summary>
	''' デバイスの機能バージョン情報定義
	''' </summary>
	''' <remarks></remarks>
	Private myOpenApiVersionInf As New Version.COpenAPIVersionInf
	''' <summary>
	''' The XML comment repeats the one on the MIB field, but this member holds the OpenAPI version
	''' object.
	''' </summary>
	Public Property OpenApiVersionInf() As Version.COpenAPIVersionInf
		Get
			Return myOpenApiVersionInf
		End Get
		Set(ByVal value As Version.COpenAPIVersionInf)
			myOpenApiVersionInf = value
		End Set
	End Property

	''' <summary>
	''' クラスのコピーを作成する
	''' </summary>
	''' <returns>コピー結果クラス</returns>
	''' <remarks></remarks>
	Public Function Copy() As CDeviceVersionInf
		' Copies both version objects through their own Copy methods.
		Dim myCopy As New CDeviceVersionInf

		With myCopy
			.MIBVersionInf = MIBVersionInf.Copy
			.OpenApiVersionInf = OpenApiVersionInf.Copy
		End With

		Return myCopy
	End Function

	''' <summary>
	''' オブジェクトが等しいかどうかを返す
	''' </summary>
	''' <param name="objInfo">対象のオブジェクト</param>
	''' <returns>true：等しい、false：異なる</returns>
	''' <remarks></remarks>
	Public Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean
		With objInfo
			' Returns False as soon as the MIB versions differ, before comparing the OpenAPI
			' versions.
			If MIBVersionInf.Equals(.MIBVersionInf) = False Then Return False
			If OpenApiVersionInf.Equals(.OpenApiVersionInf) = False Then Return False
		End With
		Return True
	End Function
End Class 'CDeviceVersionInf

Namespace Common
#Region "新共通"
	''' <summary>
	''' 共通要素なのでどこに配置したらよいかわからない。
	''' 共通要素のdimension
	''' </summary>
	''' <remarks></remarks>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.Common")> _
	Public Class CCommonDimension
		''' <summary>
		''' 横
		''' </summary>
		''' <remarks></remarks>
		Private myX As String = ""
		''' <summary>
		''' Sizes are held as text; nothing in this class parses or checks them, so any string is
		''' accepted.
		''' </summary>
		Public Property X() As String
			Get
				Return myX
			End Get
			Set(ByVal value As String)
				myX = value
			End Set
		End Property

		''' <summary>
		''' 縦
		''' </summary>
		''' <remarks></remarks>
		Private myY As String = ""
		Public Property Y() As String
			Get
				Return myY
			End Get
			Set(ByVal value As String)
				myY = value
			End Set
		End Property

		''' <summary>
		''' クラスのコピーを作成する
		''' </summary>
		''' <returns>コピー結果クラス</returns>
		''' <remarks></remarks>
		Public Function Copy() As CCommonDimension
			Dim myCopy As New CCommonDimension

			With myCopy
				' Strings are assigned directly; .NET strings are immutable, so sharing the
				' reference still leaves the copy independent of later changes to this object.
				.X = X
				.Y = Y
			End With

			Return myCopy
		End Function

		''' <summary>
		''' オブジェクトが等しいかどうかを返す
		''' </summary>
		''' <param name="objInfo">対象のオブジェクト</param>
		''' <returns>true：等しい、false：異なる</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CCommonDimension) As Boolean
			With objInfo
				' String.Equals is ordinal and case-sensitive, so "210" and "210.0" count as
				' different; a Nothing X on this side throws, while a Nothing X on the other side
				' gives False.
				If X.Equals(.X) = False Then Return False
				If Y.Equals(.Y) = False Then Return False
			End With
			Return True
		End Function
	End Class

	''' <summary>
	''' 共通要素なのでどこに配置したらよいかわからない。
	''' 共通要素のhorizontal
	''' </summary>
	''' <remarks></remarks>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.Common")> _
	Public Class CCommonHorizontal
		''' <summary>
		''' 有効無効
		''' </summary>
		''' <remarks></remarks>
		Private myEnable As String = ""
        ''' <summary>
        ''' 有効無効
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                ' Default is an empty string rather than Nothing, which lets Equals call
                ' Enable.Equals on a fresh object without throwing.
                myEnable = value
            End Set
        End Property


		''' <summary>
		''' 方向
		''' </summary>
		''' <remarks></remarks>
		Private myDirection As String = ""
		Public Property Direction() As String
			Get
				Return myDirection
			End Get
			Set(ByVal value As String)
				myDirection = value
			End Set
		End Property

		''' <summary>
		''' 値
		''' </summary>
		''' <remarks></remarks>
		Private myValue As String = ""
		Public Property Value() As String
			Get
				Return myValue
			End Get
			Set(ByVal value As String)
				myValue = value
			End Set
		End Property

		''' <summary>
		''' クラスのコピーを作成する
		''' </summary>
		''' <returns>コピー結果クラス</returns>
		''' <remarks></remarks>
		Public Function Copy() As CCommonHorizontal
			Dim myCopy As New CCommonHorizontal

			With myCopy
				' All three members are strings, so plain assignment is enough to copy them.
				.Enable = Enable
				.Direction = Direction
				.Value = Value
			End With

			Return myCopy
		End Function

		''' <summary>
		''' オブジェクトが等しいかどうかを返す
		''' </summary>
		''' <param name="objInfo">対象のオブジェクト</param>
		''' <returns>true：等しい、false：異なる</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CCommonHorizontal) As Boolean
			With objInfo
				' Checks Enable, then Direction, then Value, returning at the first text that
				' differs.
				If Enable.Equals(.Enable) = False Then Return False
				If Direction.Equals(.Direction) = False Then Return False
				If Value.Equals(.Value) = False Then Return False
			End With
			Return True
		End Function
	End Class

	''' <summary>
	''' 共通要素なのでどこに配置したらよいかわからない。
	''' 共通要素のhorizontal2
	''' </summary>
	''' <remarks></remarks>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.Common")> _
	Public Class CCommonHorizontal2
		''' <summary>
		''' 方向
		''' </summary>
		''' <remarks></remarks>
		Private myDirection As String = ""
		''' <summary>
		''' Same shape as CCommonHorizontal without the Enable member.
		''' </summary>
		Public Property Direction() As String
			Get
				Return myDirection
			End Get
			Set(ByVal value As String)
				myDirection = value
			End Set
		End Property

		''' <summary>
		''' 値
		''' </summary>
		''' <remarks></remarks>
		Private myValue As String = ""
		Public Property Value() As String
			Get
				Return myValue
			End Get
			Set(ByVal value As String)
				myValue = value
			End Set
		End Property

		''' <summary>
		''' クラスのコピーを作成する
		''' </summary>
		''' <returns>コピー結果クラス</returns>
		''' <remarks></remarks>
		Public Function Copy() As CCommonHorizontal2
			Dim myCopy As New CCommonHorizontal2

			With myCopy
				' Both members are strings and are copied by plain assignment.
				.Direction = Direction
				.Value = Value
			End With

			Return myCopy
		End Function

		''' <summary>
		''' オブジェクトが等しいかどうかを返す
		''' </summary>
		''' <param name="objInfo">対象のオブジェクト</param>
		''' <returns>true：等しい、false：異なる</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CCommonHorizontal2) As Boolean
			With objInfo
				' Ordinal text comparison, so a difference in letter case alone makes the objects
				' unequal.
				If Direction.Equals(.Direction) = False Then Return False
				If Value.Equals(.Value) = False Then Return False
			End With
			Return True
		End Function
	End Class

	''' <summary>
	''' 共通要素なのでどこに配置したらよいかわからない。
	''' 共通要素のimplementVersion
	''' </summary>
	''' <remarks></remarks>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.Common")> _
	Public Class CCommonImplementVersion
		''' <summary>
		''' コアの実装バージョン
		''' </summary>
		''' <remarks></remarks>
		Private myCore As String = ""
		''' <summary>
		''' Version text is kept as entered; no parsing or ordering of versions happens here.
		''' </summary>
		Public Property Core() As String
			Get
				Return myCore
			End Get
			Set(ByVal value As String)
				myCore = value
			End Set
		End Property

		''' <summary>
		''' デバイスカスタマイズ部の実装バージョン
		''' </summary>
		''' <remarks></remarks>
		Private myDeviceCustomize As String = ""
		Public Property DeviceCustomize() As String
			Get
				Return myDeviceCustomize
			End Get
			Set(ByVal value As String)
				myDeviceCustomize = value
			End Set
		End Property

		''' <summary>
		''' クラスのコピーを作成する
		''' </summary>
		''' <returns>コピー結果クラス</returns>
		''' <remarks></remarks>
		Public Function Copy() As CCommonImplementVersion
			Dim myCopy As New CCommonImplementVersion

			With myCopy
				' Both version strings are copied by direct assignment.
				.Core = Core
				.DeviceCustomize = DeviceCustomize
			End With

			Return myCopy
		End Function

		''' <summary>
		''' オブジェクトが等しいかどうかを返す
		''' </summary>
		''' <param name="objInfo">対象のオブジェクト</param>
		''' <returns>true：等しい、false：異なる</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CCommonImplementVersion) As Boolean
			With objInfo
				' Versions are compared as exact text, so "1.0" and "1.00" count as different.
				If Core.Equals(.Core) = False Then Return False
				If DeviceCustomize.Equals(.DeviceCustomize) = False Then Return False
			End With
			Return True
		End Function
	End Class

	''' <summary>
	''' 共通要素なのでどこに配置したらよいかわからない。
	''' 共通要素のobtainCondition
	''' </summary>
	''' <remarks></remarks>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.Common")> _
	Public Class CCommonObtainCondition
		''' <summary>
		''' 種類
		''' </summary>
		''' <remarks></remarks>
		Private myType As String = ""
		''' <summary>
		''' Stored as free text; nothing in this class ties Type to which of the other members are
		''' filled in.
		''' </summary>
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal value As String)
				myType = value
			End Set
		End Property

		''' <summary>
		''' 取得開始
		''' </summary>
		''' <remarks></remarks>
		Private myOffsetRange As New CCommonOffsetRange
		''' <summary>
		''' OffsetRange and IndexRange both use CCommonOffsetRange but start as two separate
		''' instances, so changing one never changes the other unless the same object is assigned to
		''' both.
		''' </summary>
		Public Property OffsetRange() As CCommonOffsetRange
			Get
				Return myOffsetRange
			End Get
			Set(ByVal value As CCommonOffsetRange)
				myOffsetRange = value
			End Set
		End Property

		''' <summary>
		''' 指定番号
		''' </summary>
		''' <remarks></remarks>
        Private mySpecifiedNo As String = ""
		Public Property SpecifiedNo() As String
			Get
				Return mySpecifiedNo
			End Get
			Set(ByVal value As String)
				mySpecifiedNo = value
			End Set
		End Property

		''' <summary>
		''' 取得indexナンタラ
		''' </summary>
		''' <remarks></remarks>
		Private myIndexRange As New CCommonOffsetRange
		''' <summary>
		''' Holds a second CCommonOffsetRange, separate from OffsetRange by default.
		''' </summary>
		Public Property IndexRange() As CCommonOffsetRange
			Get
				Return myIndexRange
			End Get
			Set(ByVal value As CCommonOffsetRange)
				myIndexRange = value
			End Set
		End Property

		''' <summary>
		''' クラスのコピーを作成する
		''' </summary>
		''' <returns>コピー結果クラス</returns>
		''' <remarks></remarks>
		Public Function Copy() As CCommonObtainCondition
			Dim myCopy As New CCommonObtainCondition

			With myCopy
				.Type = Type
				' The two range objects are copied through CCommonOffsetRange.Copy while the
				' strings are assigned directly, so the copy shares no range instance with the
				' original.
				.OffsetRange = OffsetRange.Copy
				.SpecifiedNo = SpecifiedNo
				.IndexRange = IndexRange.Copy
			End With

			Return myCopy
		End Function

		''' <summary>
		''' オブジェクトが等しいかどうかを返す
		''' </summary>
		''' <param name="objInfo">対象のオブジェクト</param>
		''' <returns>true：等しい、false：異なる</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CCommonObtainCondition) As Boolean
			With objInfo
				If Type.Equals(.Type) = False Then Return False
				' Delegates to CCommonOffsetRange.Equals, which compares Start and Length as text.
				If OffsetRange.Equals(.OffsetRange) = False Then Return False
				If SpecifiedNo.Equals(.SpecifiedNo) = False Then Return False
				If IndexRange.Equals(.IndexRange) = False Then Return False
			End With
			Return True
		End Function
	End Class
	''' <summary>
	''' 共通要素なのでどこに配置したらよいかわからない。
	''' 共通要素のoffsetRange
	''' </summary>
	''' <remarks></remarks>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.Common")> _
	Public Class CCommonOffsetRange
		''' <summary>
		''' 開始
		''' </summary>
		''' <remarks></remarks>
		Private myStart As String = ""
		''' <summary>
		''' Start and Length are text, so range arithmetic, if any, has to parse them elsewhere.
		''' </summary>
		Public Property Start() As String
			Get
				Return myStart
			End Get
			Set(ByVal value As String)
				myStart = value
			End Set
		End Property

		''' <summary>
		''' 長さ
		''' </summary>
		''' <remarks></remarks>
		Private myLength As String = ""
		Public Property Length() As String
			Get
				Return myLength
			End Get
			Set(ByVal value As String)
				myLength = value
			End Set
		End Property

		''' <summary>
		''' クラスのコピーを作成する
		''' </summary>
		''' <returns>コピー結果クラス</returns>
		''' <remarks></remarks>
		Public Function Copy() As CCommonOffsetRange
			Dim myCopy As New CCommonOffsetRange

			With myCopy
				.Start = Start
				' Both strings are copied by direct assignment.
				.Length = Length
			End With

			Return myCopy
		End Function

		''' <summary>
		''' オブジェクトが等しいかどうかを返す
		''' </summary>
		''' <param name="objInfo">対象のオブジェクト</param>
		''' <returns>true：等しい、false：異なる</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CCommonOffsetRange) As Boolean
			With objInfo
				' Compared as text: Start "1", Length "10" against Start "1", Length "010" gives
				' False at the Length check.
				If Start.Equals(.Start) = False Then Return False
				If Length.Equals(.Length) = False Then Return False
			End With
			Return True
		End Function
	End Class

	''' <summary>
	''' 共通要素なのでどこに配置したらよいかわからない。
	''' 共通要素のdeleteFlg
	''' </summary>
	''' <remarks></remarks>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.Common")> _
	Public Class CCommonDeleteFlg
		''' <summary>
		''' 全削除
		''' </summary>
		''' <remarks></remarks>
		Private myDeleteAll As String = ""
		''' <summary>
		''' Both flags are free text with no fixed set of allowed values enforced here.
		''' </summary>
		Public Property DeleteAll() As String
			Get
				Return myDeleteAll
			End Get
			Set(ByVal value As String)
				myDeleteAll = value
			End Set
		End Property

		''' <summary>
		''' No共有データを削除しない
		''' </summary>
		''' <remarks></remarks>
		Private myDeleteNo As String = ""
		Public Property DeleteNo() As String
			Get
				Return myDeleteNo
			End Get
			Set(ByVal value As String)
				myDeleteNo = value
			End Set
		End Property

		''' <summary>
		''' クラスのコピーを作成する
		''' </summary>
		''' <returns>コピー結果クラス</returns>
		''' <remarks></remarks>
		Public Function Copy() As CCommonDeleteFlg
			Dim myCopy As New CCommonDeleteFlg

			With myCopy
				' Both flags are copied by direct assignment.
				.DeleteAll = DeleteAll
				.DeleteNo = DeleteNo
			End With

			Return myCopy
		End Function

		''' <summary>
		''' オブジェクトが等しいかどうかを返す
		''' </summary>
		''' <param name="objInfo">対象のオブジェクト</param>
		''' <returns>true：等しい、false：異なる</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CCommonDeleteFlg) As Boolean
			With objInfo
				' Returns False at the first flag whose text differs, checking DeleteAll before
				' DeleteNo.
				If DeleteAll.Equals(.DeleteAll) = False Then Return False
				If DeleteNo.Equals(.DeleteNo) = False Then Return False
			End With
			Return True
		End Function
	End Class

	''' <summary>
	''' 共通要素なのでどこに配置したらよいかわからない。
	''' 共通要素のcommonGUIFlg
	''' </summary>
	''' <remarks></remarks>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.Common")> _
	Public Class CCommonCommonGUIFlg
		''' <summary>
		''' 共通GUIでの処理を行う
		''' </summary>
		''' <remarks></remarks>
		Private myUsingCommonGui As String = ""
		''' <summary>
		''' All five members default to empty strings so that Equals can call each one's Equals on a
		''' fresh object.
		''' </summary>
		Public Property UsingCommonGui() As String
			Get
				Return myUsingCommonGui
			End Get
			Set(ByVal value As String)
				myUsingCommonGui = value
			End Set
		End Property

		''' <summary>
		''' 処理完了の問い合わせをするかどうか
		''' </summary>
		''' <remarks></remarks>
		Private myShowSaveCheck As String = ""
		Public Property ShowSaveCheck() As String
			Get
				Return myShowSaveCheck
			End Get
			Set(ByVal value As String)
				myShowSaveCheck = value
			End Set
		End Property

		''' <summary>
		''' 外部プロセスの保存情報をセットする
		''' </summary>
		''' <remarks></remarks>
		Private myUserChecked As String = ""
		Public Property UserChecked() As String
			Get
				Return myUserChecked
			End Get
			Set(ByVal value As String)
				myUserChecked = value
			End Set
		End Property

		''' <summary>
		''' 外部プロセスのタイトル
		''' </summary>
		''' <remarks></remarks>
		Private myTitle As String = ""
		Public Property Title() As String
			Get
				Return myTitle
			End Get
			Set(ByVal value As String)
				myTitle = value
			End Set
		End Property

		''' <summary>
		''' 外部プロセスの言語
		''' </summary>
		''' <remarks></remarks>
		Private myLanguage As String = ""
		Public Property Language() As String
			Get
				Return myLanguage
			End Get
			Set(ByVal value As String)
				myLanguage = value
			End Set
		End Property

		''' <summary>
		''' クラスのコピーを作成する
		''' </summary>
		''' <returns>コピー結果クラス</returns>
		''' <remarks></remarks>
		Public Function Copy() As CCommonCommonGUIFlg
			Dim myCopy As New CCommonCommonGUIFlg

			With myCopy
				' Every member is a string, so the copy is complete after these five assignments.
				.UsingCommonGui = UsingCommonGui
				.ShowSaveCheck = ShowSaveCheck
				.UserChecked = UserChecked
				.Title = Title
				.Language = Language
			End With

			Return myCopy
		End Function

		''' <summary>
		''' オブジェクトが等しいかどうかを返す
		''' </summary>
		''' <param name="objInfo">対象のオブジェクト</param>
		''' <returns>true：等しい、false：異なる</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CCommonCommonGUIFlg) As Boolean
			With objInfo
				' Compares the five strings in declaration order with ordinal, case-sensitive
				' matching, stopping at the first difference.
				If UsingCommonGui.Equals(.UsingCommonGui) = False Then Return False
				If ShowSaveCheck.Equals(.ShowSaveCheck) = False Then Return False
				If UserChecked.Equals(.UserChecked) = False Then Return False
				If Title.Equals(.Title) = False Then Return False
				If Language.Equals(.Language) = False Then Return False
			End With
			Return True
		End Function
	End Class

	''' <summary>
	''' 共通要素なのでどこに配置したらよいかわからない。
	''' 共通要素のcreateCondition
	''' </summary>
	''' <remarks></remarks>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.Common")> _
	Public Class CCommonCreateCondition
		''' <summary>
		''' 自動
		''' </summary>
		''' <remarks></remarks>
		Private myAuto As String = ""
        ''' <summary>
        ''' 自動／指定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AutoInfo() As String
            Get
                ' The field is named myAuto but is exposed as AutoInfo, so without an XML
                ' attribute the serialized element takes the name AutoInfo.
                Return myAuto
            End Get
            Set(ByVal value As String)
                myAuto = value
            End Set
		End Property

		''' <summary>
		''' 上書き
		''' </summary>
		''' <remarks></remarks>
		Private myOverWrite As String = ""
		Public Property OverWrite() As String
			Get
				Return myOverWrite
			End Get
			Set(ByVal value As String)
				myOverWrite = value
			End Set
		End Property

		''' <summary>
		''' クラスのコピーを作成する
		''' </summary>
		''' <returns>コピー結果クラス</returns>
		''' <remarks></remarks>
		Public Function Copy() As CCommonCreateCondition
			Dim myCopy As New CCommonCreateCondition

			With myCopy
				' Both values are strings and are copied by direct assignment.
				.AutoInfo = AutoInfo
				.OverWrite = OverWrite
			End With

			Return myCopy
		End Function

		''' <summary>
		''' オブジェクトが等しいかどうかを返す
		''' </summary>
		''' <param name="objInfo">対象のオブジェクト</param>
		''' <returns>true：等しい、false：異なる</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CCommonCreateCondition) As Boolean
			With objInfo
				' AutoInfo is compared first, then OverWrite; a Nothing value on this side throws.
				If AutoInfo.Equals(.AutoInfo) = False Then Return False
				If OverWrite.Equals(.OverWrite) = False Then Return False
			End With
			Return True
		End Function
	End Class
#End Region


End Namespace
