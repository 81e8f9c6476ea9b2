' Holds the persisted system settings: a Parameter.CDeviceNameAddrSetting object, a key mode
' string and an integration-management flag stored as On/Off text. The constructor makes every
' member non-Nothing so Copy and Equals can call into each one, and IsIntegrationManagementAuth
' gives a Boolean view that is kept out of the XML form.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent
	Public Class CSystemPermanentSetting

		Private myDeviceNameAddrSetting As Parameter.CDeviceNameAddrSetting
		''' <summary>
		''' Starts empty, which matches none of the KEYMODE_ constants; the setter does not check
		''' values against them.
		''' </summary>
		Private myKeyMode As String
		Private myIntegrationManagementAuth As String


		Public Const KEYMODE_NONE As String = "None"
		Public Const KEYMODE_KEY_COUNTER As String = "KeyCounter"
		Public Const KEYMODE_ADMIN_MACHINE As String = "AdminMachine"
		Public Const KEYMODE_VENDOR As String = "Vendor"
		Public Const KEYMODE_ADMIN_MACHINE_KM As String = "AdminMachineKM"
		Public Const KEYMODE_VENDOR_KM As String = "VendorKM"
		Public Const KEYMODE_PAGEACCESS As String = "PageAccess"
		Public Const KEYMODE_KEY_COUNTER_IFVENDOR As String = "KeyCounterIFVendor"

		Public Const COMMON_ON As String = "On"
		Public Const COMMON_OFF As String = "Off"

		''' <summary>
		''' デバイス名・設置場所　設定
		''' </summary>
		Public Property DeviceNameAddrSetting() As Parameter.CDeviceNameAddrSetting
			Get
				Return myDeviceNameAddrSetting
			End Get
			Set(ByVal Value As Parameter.CDeviceNameAddrSetting)
				myDeviceNameAddrSetting = Value
			End Set
		End Property

		''' <summary>
		''' パスワードモード
		''' </summary>
		Public Property KeyMode() As String
			Get
				Return myKeyMode
			End Get
			Set(ByVal Value As String)
				myKeyMode = Value
			End Set
		End Property

		''' <summary>
		''' Integration Management Auth
		''' </summary>
		Public Property IntegrationManagementAuth() As String
			Get
				Return myIntegrationManagementAuth
			End Get
			Set(ByVal Value As String)
				myIntegrationManagementAuth = Value
			End Set
		End Property


		Public Sub New()
			Me.myDeviceNameAddrSetting = New Parameter.CDeviceNameAddrSetting
			Me.myKeyMode = ""
			Me.myIntegrationManagementAuth = COMMON_OFF
		End Sub


		''' <summary>
		''' DeviceNameAddrSetting goes through its own Copy, so the copy does not share that object.
		''' </summary>
		Public Function Copy() As CSystemPermanentSetting
			Dim obj As New CSystemPermanentSetting
			With obj
				.DeviceNameAddrSetting = Me.DeviceNameAddrSetting.Copy
				.KeyMode = Me.KeyMode
				.IntegrationManagementAuth = Me.IntegrationManagementAuth
			End With
			Return obj
		End Function


		''' <summary>
		''' Stops at the first difference; objInfo and each member of this instance must not be
		''' Nothing, and the strings compare case-sensitively.
		''' </summary>
		Public Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
			With objInfo
				If Not Me.DeviceNameAddrSetting.Equals(.DeviceNameAddrSetting) Then Return False
				If Not Me.KeyMode.Equals(.KeyMode) Then Return False
				If Not Me.IntegrationManagementAuth.Equals(.IntegrationManagementAuth) Then Return False
			End With

			Return True
		End Function


		''' <summary>
		''' Reading this rewrites an empty or Nothing IntegrationManagementAuth to Off, so the
		''' getter changes what is persisted and compared.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsIntegrationManagementAuth() As Boolean
			Get
				If String.IsNullOrEmpty(Me.myIntegrationManagementAuth) Then
					Me.myIntegrationManagementAuth = COMMON_OFF
				End If

				' Only exact On gives True; on or ON gives False.
				If Me.myIntegrationManagementAuth.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value Then
					Me.myIntegrationManagementAuth = COMMON_ON
				Else
					Me.myIntegrationManagementAuth = COMMON_OFF
				End If
			End Set
		End Property
	End Class

End Namespace
