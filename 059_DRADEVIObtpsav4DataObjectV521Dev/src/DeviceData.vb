' Defines two colour-type enumerations and the CDeviceData class, which bundles authentication,
' address, admin settings and box data for one device under the DataObjectV521.Device XML
' namespace. Copy and Equals pass through the four members in the same order, delegating to each
' one's own Copy and Equals. WhatIsMyUnitType reads the panel unit from the admin settings.
Option Strict On
Option Explicit On


Public Enum eCOLOR_TYPE As Integer
	RGB = 0
	''' <summary>
	''' Without an explicit value, CMYK follows RGB as 1.
	''' </summary>
	CMYK
End Enum
Public Enum eOUTPUT_COLOR_TYPE As Integer
	RGB
	CMYK
	''' <summary>
	''' Values run 0, 1, 2 from RGB, so RGB and CMYK here carry the same numbers as in eCOLOR_TYPE.
	''' </summary>
	GRAY
End Enum
Namespace Common

End Namespace
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device")> Public Class CDeviceData
#Region "Constructor "
	Public Sub New()

	End Sub
#End Region
	Private myAuthentication As New CAuthentication
	Public Property Authentication() As CAuthentication
		Get
			Return myAuthentication
		End Get
		Set(ByVal Value As CAuthentication)
			myAuthentication = Value
		End Set
	End Property

	Private myAddress As New CAddress
	Public Property Address() As CAddress
		Get
			Return myAddress
		End Get
		Set(ByVal Value As CAddress)
			myAddress = Value
		End Set
	End Property

	Private myDeviceAdminSetting As New CDeviceAdminSetting
	Public Property DeviceAdminSetting() As CDeviceAdminSetting
		Get
			Return myDeviceAdminSetting
		End Get
		Set(ByVal Value As CDeviceAdminSetting)
			myDeviceAdminSetting = Value
		End Set
	End Property

	Private myDeviceBox As New CDeviceBox
	Public Property DeviceBox() As CDeviceBox
		Get
			Return myDeviceBox
		End Get
		Set(ByVal Value As CDeviceBox)
			myDeviceBox = Value
		End Set
	End Property

#Region " Function "

#Region " Copy "
	Public Function Copy() As CDeviceData
		Dim objInfo As New CDeviceData
		With objInfo
			.Authentication = Me.Authentication.Copy
			.Address = Me.Address.Copy
			.DeviceAdminSetting = Me.DeviceAdminSetting.Copy
			.DeviceBox = Me.DeviceBox.Copy
		End With
		Return objInfo
	End Function
#End Region

#Region " Equals "
	Public Overloads Function Equals(ByVal objInfo As CDeviceData) As Boolean

		With objInfo

			If Not Me.Authentication.Equals(.Authentication) Then
				Return False
			End If

			If Not Me.Address.Equals(.Address) Then
				Return False
			End If

			If Not Me.DeviceAdminSetting.Equals(.DeviceAdminSetting) Then
				Return False
			End If

			If Not Me.DeviceBox.Equals(.DeviceBox) Then
				Return False
			End If

		End With
		Return True
	End Function

#End Region

#End Region

#Region "Method"

	''' <summary>
	''' Maps the panel Unit string to the unit enum: "Inch" gives Inch and "InchFraction" gives
	''' InchFraction. Any text matching none of the three cases falls back to Metric, the same
	''' result as "Metric". PermanentSetting and Panel must be non-Nothing, because the chain is
	''' read without checks.
	''' </summary>
	Public Function WhatIsMyUnitType() As Common.CEnumDefine.UnitType
		Select Case myDeviceAdminSetting.PermanentSetting.Panel.Unit
			Case "Metric"
				Return Common.CEnumDefine.UnitType.Metric
			Case "Inch"
				Return Common.CEnumDefine.UnitType.Inch
			Case "InchFraction"
				Return Common.CEnumDefine.UnitType.InchFraction
			Case Else
				Return Common.CEnumDefine.UnitType.Metric
		End Select
	End Function
#End Region

End Class
