' Holds device authentication settings: the chosen method, a card setting, a biometric setting and
' a printer job store mode. The constants name three method values, but the field defaults to "",
' which matches none of them, and values are stored without any check. IsPrinterJobStoreMode maps
' the mode text to a Boolean, while XmlSerializer keeps only the text.
Namespace AdminSetting.Permanent
	<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV30.Device.AdminSetting.Permanent")> _
	Public Class CAuthDeviceSetting
		Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"
		Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth"
		Public Const DeviceAuthMethod_None As String = "None"

		' Filed
		Private myDeviceAuthMethod As String = ""
		Private myCardAuthSetting As New Parameter.CCardAuthSetting
		Private myBiometricAuthSetting As New Parameter.CBiometricAuthSetting
		''' <summary>
		''' Defaults to "On", so a new object reads IsPrinterJobStoreMode as True.
		''' </summary>
		Private myPrinterJobStoreMode As String = "On"


		' Class Property
		Public Property DeviceAuthMethod() As String
			Get
				Return (myDeviceAuthMethod)
			End Get
			Set(ByVal Value As String)
				myDeviceAuthMethod = Value
			End Set
		End Property
		Public Property CardAuthSetting() As Parameter.CCardAuthSetting
			Get
				Return (myCardAuthSetting)
			End Get
			Set(ByVal Value As Parameter.CCardAuthSetting)
				myCardAuthSetting = Value
			End Set
		End Property
		Public Property BiometricAuthSetting() As Parameter.CBiometricAuthSetting
			Get
				Return (myBiometricAuthSetting)
			End Get
			Set(ByVal Value As Parameter.CBiometricAuthSetting)
				myBiometricAuthSetting = Value
			End Set
		End Property

		Public Property PrinterJobStoreMode() As String
			Get
				Return (myPrinterJobStoreMode)
			End Get
			Set(ByVal Value As String)
				myPrinterJobStoreMode = Value
			End Set
		End Property


		' Method
		Public Sub New()

		End Sub

		' Support Function
		Public Function Copy() As CAuthDeviceSetting
			Dim cp As CAuthDeviceSetting
			cp = New CAuthDeviceSetting
			With cp
				.DeviceAuthMethod = Me.DeviceAuthMethod
				' Both nested settings come from their own Copy rather than being assigned by
				' reference.
				.CardAuthSetting = Me.CardAuthSetting.Copy
				.BiometricAuthSetting = Me.BiometricAuthSetting.Copy
				.PrinterJobStoreMode = Me.PrinterJobStoreMode

			End With
			Copy = cp
		End Function

		Public Overloads Function Equals(ByVal objInfo As CAuthDeviceSetting) As Boolean
			With objInfo
				If Me.DeviceAuthMethod.Equals(.DeviceAuthMethod) = False Then
					Return (False)
				End If
				If Me.CardAuthSetting.Equals(.CardAuthSetting) = False Then
					Return (False)
				End If
				If Me.BiometricAuthSetting.Equals(.BiometricAuthSetting) = False Then
					Return (False)
				End If
				If Me.PrinterJobStoreMode.Equals(.PrinterJobStoreMode) = False Then
					Return (False)
				End If
			End With
			Return (True)
		End Function

		' Not Serialize
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsPrinterJobStoreMode() As Boolean
			Get
				' Only text equal to "On" reads as True; "Off", "" and any other text read as
				' False. The = operator follows Option Compare, so "on" counts as "On" only under
				' Option Compare Text.
				If myPrinterJobStoreMode = "On" Then
					Return True
				End If
				Return False
			End Get
			Set(ByVal Value As Boolean)
				' The setter writes only "On" or "Off". For example, a mode of "" reads as False;
				' setting False then stores "Off", and the object no longer Equals one still
				' holding "".
				If Value = False Then
					myPrinterJobStoreMode = "Off"
				Else
					myPrinterJobStoreMode = "On"
				End If
			End Set
		End Property

	End Class
End Namespace
