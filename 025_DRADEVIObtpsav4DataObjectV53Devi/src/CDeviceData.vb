' Gathers a device's whole data set into one object: authentication, address book, admin settings
' and the CDeviceBox box data. That object can be copied, compared and asked for its panel unit.
' Copy and Equals follow the same four children in the same order and delegate to each child, and
' Equals stops at the first mismatch. WhatIsMyUnitType reads the unit string from the admin
' settings and maps it onto the UnitType enum.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

''' <summary>デバイスデータ全体情報</summary>
<Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device")> _
Public Class CDeviceData
#Region "メンバー変数"
	''' <summary>デバイス共通部分(機能共通データ)のみの内容</summary>
	Private myAuthentication As CAuthentication
	Private myAddress As CAddress
#End Region

#Region "メンバー変数"
	''' <summary>デバイス設定情報</summary>
	Private myDeviceAdminSetting As CDeviceAdminSetting
	''' <summary>デバイスボックス情報</summary>
	Private myDeviceBox As CDeviceBox
#End Region

#Region "コンストラクタ"
	'''' <summary>コンストラクタ</summary>
	Public Sub New()
		'初期化
		myAuthentication = New CAuthentication
		myAddress = New CAddress

		' Creating every child up front lets Copy, Equals and WhatIsMyUnitType follow the
		' properties without checks, as long as no setter is given Nothing.
		myDeviceAdminSetting = New CDeviceAdminSetting
		myDeviceBox = New CDeviceBox
	End Sub 'New
#End Region

	'''' <summary>オブジェクトのディープコピーの作成</summary>
	'''' <returns>コピーされたオブジェクト</returns>
	Public Function Copy() As CDeviceData
		'非SerializeなのでDeepCopy 
		Dim objResult As New CDeviceData

		With objResult
			.Authentication = Me.Authentication.Copy
			.Address = Me.Address.Copy

			.DeviceAdminSetting = Me.DeviceAdminSetting.Copy
			.DeviceBox = Me.DeviceBox.Copy
		End With

		'戻り値
		Copy = objResult
	End Function 'Copy


	'''' <summary>オブジェクトの等価比較</summary>
	'''' <param name="objInfo">比較したいオブジェクト</param>
	'''' <returns>比較結果</returns>
	Public Overloads Function Equals(ByVal objInfo As CDeviceData) As Boolean
		' objInfo must not be Nothing. The result is True only when all four children report
		' equal, and the first child that differs ends the comparison.
		With objInfo
			If Me.Authentication.Equals(.Authentication) = False Then
				Return False
			End If
			If Me.Address.Equals(.Address) = False Then
				Return False
			End If

			'デバイス設定情報
			If Me.DeviceAdminSetting.Equals(.DeviceAdminSetting) = False Then
				Return False
			End If
			'デバイスボックス情報
			If Me.DeviceBox.Equals(.DeviceBox) = False Then
				Return False
			End If
		End With

		'戻り値
		Equals = True
	End Function 'Equals

#Region "プロパティ"
	''' <summary>認証情報</summary>
	Public Property Authentication() As CAuthentication
		Get
			Return myAuthentication
		End Get
		Set(ByVal value As CAuthentication)
			myAuthentication = value
		End Set
	End Property
	''' <summary>アドレスブック情報</summary>
	Public Property Address() As CAddress
		Get
			Return myAddress
		End Get
		Set(ByVal value As CAddress)
			myAddress = value
		End Set
	End Property

	''' <summary>デバイス設定情報</summary>
	Public Property DeviceAdminSetting() As CDeviceAdminSetting
		Get
			Return myDeviceAdminSetting
		End Get
		Set(ByVal value As CDeviceAdminSetting)
			myDeviceAdminSetting = value
		End Set
	End Property
	''' <summary>デバイスボックス情報</summary>
	Public Property DeviceBox() As CDeviceBox
		Get
			Return myDeviceBox
		End Get
		Set(ByVal value As CDeviceBox)
			myDeviceBox = value
		End Set
	End Property

#End Region

	''' <summary>
	''' Example: a Unit of "Inch" returns UnitType.Inch. The Select Case string match follows the
	''' project's Option Compare setting, and any other text, including an empty string, falls to
	''' the last branch.
	''' </summary>
	Public Function WhatIsMyUnitType() As Common.CEnumDefine.UnitType
		' Reaches through PermanentSetting and Panel, so both must be non-Nothing on the admin
		' setting when this is called.
		Select Case myDeviceAdminSetting.PermanentSetting.Panel.Unit
			Case "Metric"
				Return Common.CEnumDefine.UnitType.Metric
			Case "Inch"
				Return Common.CEnumDefine.UnitType.Inch
			Case "InchFraction"
				Return Common.CEnumDefine.UnitType.InchFraction
			Case Else
				' Debug.Assert only takes effect in debug builds; a release build returns Metric
				' silently for an unrecognised unit.
				Debug.Assert(False, "WhatIsMyUnitType 予期しない戻り値です")
				Return Common.CEnumDefine.UnitType.Metric
		End Select
	End Function
End Class 'CDeviceData
