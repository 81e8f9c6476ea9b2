' Holds the authentication-device part of the permanent admin settings as an XML-serializable
' object: the selected authentication method string, nested card and biometric settings, a printer
' job store mode string and a load device name. The Is checks compare DeviceAuthMethod and the
' card type string against the constants at the top of the class. AuthDataType and
' AuthDataCardType2 run those checks in a fixed order to map the strings onto one AuthDataTypeEnum
' value. Copy and the Equals overload walk the same five stored values, so a newly stored field
' has to be added to both.
Namespace AdminSetting.Permanent
	''' <summary>
	''' XmlSerializer writes and reads this type under the XML name AuthDevice rather than the class
	''' name.
	''' </summary>
	<System.Xml.Serialization.XmlType("AuthDevice")> _
	Public Class CAuthDeviceSetting

		'----------------------------------------------------------------------------------------
		'DeviceAuthMethodのパラメータ
		''' <summary>CardAuth</summary>
		Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"
		''' <summary>BiometricAuth</summary>
		Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth"
		''' <summary>None</summary>
		Public Const DeviceAuthMethod_None As String = "None"
		'CardTypeのパラメータ
		''' <summary>Felica</summary>
		Public Const CardType_Felica As String = "Felica"
		''' <summary>Mifare</summary>
		Public Const CardType_Mifare As String = "Mifare"
		''' <summary>Hid</summary>
		Public Const CardType_Hid As String = "Hid"
		''' <summary>MifarePid</summary>
		Public Const CardType_MifarePid As String = "MifarePid"
		''' <summary>LegicPid</summary>
		Public Const CardType_LegicPid As String = "LegicPid"
		''' <summary>Ssfc</summary>
		Public Const CardType_Ssfc As String = "Ssfc"
		''' <summary>FcfGeneral</summary>
		Public Const CardType_FcfGeneral As String = "FcfGeneral"
		''' <summary>FcfCampus</summary>
		Public Const CardType_FcfCampus As String = "FcfCampus"
		''' <summary>HidIClass</summary>
		Public Const CardType_HidIClass As String = "HidIClass"
		'----------------------------------------------------------------------------------------

		Private myDeviceAuthMethod As String = ""
		''' <summary>
		''' Both nested settings are created with the instance so Copy, Equals and AuthDataType can
		''' call into them without a guard; a setter that assigns Nothing makes those calls throw.
		''' </summary>
		Private myCardAuthSetting As New Parameter.CCardAuthSetting
		Private myBiometricAuthSetting As New Parameter.CBiometricAuthSetting
		''' <summary>
		''' Defaults to On, so a fresh instance reports IsPrinterJobStoreMode as True.
		''' </summary>
		Private myPrinterJobStoreMode As String = "On"

		'理由：コメントスクランブラーと認証動作するように設定するため
		Private myLoadAuthDeviceName As String = ""

		''' <summary>
		''' Meant to hold one of the DeviceAuthMethod_ constants, but the setter stores any string
		''' as given. The Is checks match only exact, case-sensitive values, so "cardauth" counts as
		''' neither card nor biometric.
		''' </summary>
		Public Property DeviceAuthMethod() As String
			Get
				Return myDeviceAuthMethod
			End Get
			Set(ByVal Value As String)
				myDeviceAuthMethod = Value

			End Set
		End Property

		''' <summary>
		''' Replacing this object replaces the card configuration that IsFelica through IsHidIClass
		''' and both AuthDataType properties read.
		''' </summary>
		Public Property CardAuthSetting() As Parameter.CCardAuthSetting
			Get
				Return myCardAuthSetting
			End Get
			Set(ByVal Value As Parameter.CCardAuthSetting)
				myCardAuthSetting = Value

			End Set
		End Property

		''' <summary>
		''' Only Copy and Equals use this object here; the Biometric result of AuthDataType depends
		''' on DeviceAuthMethod alone.
		''' </summary>
		Public Property BiometricAuthSetting() As Parameter.CBiometricAuthSetting
			Get
				Return myBiometricAuthSetting
			End Get
			Set(ByVal Value As Parameter.CBiometricAuthSetting)
				myBiometricAuthSetting = Value

			End Set
		End Property

		''' <summary>
		''' Writes through IsPrinterJobStoreMode leave this as "On" or "Off", but a direct set or
		''' deserialization can store any string.
		''' </summary>
		Public Property PrinterJobStoreMode() As String
			Get
				Return myPrinterJobStoreMode
			End Get
			Set(ByVal Value As String)
				myPrinterJobStoreMode = Value

			End Set
		End Property

		Public Property LoadAuthDeviceName() As String
			Get
				Return myLoadAuthDeviceName
			End Get
			Set(ByVal Value As String)
				myLoadAuthDeviceName = Value

			End Set
		End Property

		''' <summary>
		''' Strings are assigned as references, which is enough because .NET strings are immutable.
		''' The two nested settings are handed to their own Copy methods, and both must be
		''' non-Nothing or the call throws a NullReferenceException.
		''' </summary>
		Public Function Copy() As CAuthDeviceSetting

			Dim objAuthDevice As New CAuthDeviceSetting

			With objAuthDevice
				.DeviceAuthMethod = Me.DeviceAuthMethod
				.CardAuthSetting = Me.CardAuthSetting.Copy
				.BiometricAuthSetting = Me.BiometricAuthSetting.Copy
				.PrinterJobStoreMode = Me.PrinterJobStoreMode
				.LoadAuthDeviceName = Me.LoadAuthDeviceName
			End With

			Return objAuthDevice


		End Function

		''' <summary>
		''' Overloads, not Overrides. objInfo must not be Nothing, and neither may the string
		''' properties on this instance, since .Equals is called on them. A Nothing on objInfo's
		''' side just gives False.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CAuthDeviceSetting) As Boolean

			' Checks run in declaration order and return False at the first mismatch, so True is
			' reached only when all five values match.
			With objInfo

				If DeviceAuthMethod.Equals(.DeviceAuthMethod) = False Then
					Return False
				End If

				' What counts as equal card or biometric settings is decided by the nested types'
				' own Equals.
				If CardAuthSetting.Equals(.CardAuthSetting) = False Then
					Return False
				End If

				If BiometricAuthSetting.Equals(.BiometricAuthSetting) = False Then
					Return False
				End If

				If PrinterJobStoreMode.Equals(.PrinterJobStoreMode) = False Then
					Return False
				End If

				' The shared String.Equals accepts Nothing on either side and treats two Nothing
				' values as equal, so LoadAuthDeviceName is the one string here that may be
				' Nothing on this instance.
				If String.Equals(LoadAuthDeviceName, .LoadAuthDeviceName) = False Then
					Return False
				End If

			End With

			Return True

		End Function

		''' <summary>
		''' XmlIgnore keeps this Boolean out of the XML, so the job store state is serialized only
		''' through PrinterJobStoreMode. The getter is True only for the exact string On: a stored
		''' "ON" or "" reads as False, and setting True then rewrites it to "On".
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsPrinterJobStoreMode() As Boolean
			Get
				If Me.myPrinterJobStoreMode = "On" Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				If value = False Then
					Me.myPrinterJobStoreMode = "Off"
				Else
					Me.myPrinterJobStoreMode = "On"
				End If
			End Set
		End Property

		'----------------------------------------------------------------------------------------
		''' <summary>
		'''  ユーザー認証データ情報
		''' </summary>
		Public Enum AuthDataTypeEnum
			''' <summary>
			''' Biometric is pinned to 0 and the others count up from it, so FelicaPrivate is 10 and
			''' None is 11; inserting a member shifts the number of every later one. FelicaPrivate
			''' has no CardType_ constant in this class and is reached only through
			''' CCardAuthSetting's own checks.
			''' </summary>
			Biometric = 0
			Felica
			Mifare
			Hid
			MifarePid
			LegicPid
			Ssfc
			FcfGeneral
			FcfCampus
			HidIClass
			FelicaPrivate
			None
		End Enum

		''' <summary>
		'''  ユーザー認証データ情報
		''' </summary>
		Public ReadOnly Property AuthDataType() As AuthDataTypeEnum
			Get
				'ユーザー認証データ（生体認証）
				If IsBiometric() = True Then
					' The first test that passes decides the result, so a biometric method wins
					' over every card test and Felica wins over Mifare.
					Return AuthDataTypeEnum.Biometric
				End If

				'ユーザー認証データ（FeliCaカード）
				If IsFelica() = True Then
					Return AuthDataTypeEnum.Felica
				End If

				'ユーザー認証データ（Mifareカード)
				If IsMifare() = True Then
					Return AuthDataTypeEnum.Mifare
				End If

				'ユーザー認証データ（Hidカード）
				If CardAuthSetting.IsHid Then
					' From here on, except for HidIClass, the test is made by CCardAuthSetting's
					' own members rather than by this class's IsHid family, so this class's IsCard
					' is not consulted for these branches.
					Return AuthDataTypeEnum.Hid
				End If

				'ユーザー認証データ（MifarePIDカード）
				If CardAuthSetting.IsMifarePid Then
					Return AuthDataTypeEnum.MifarePid
				End If

				'ユーザー認証データ（LegicPIDカード）
				If CardAuthSetting.IsLegicPid Then
					Return AuthDataTypeEnum.LegicPid
				End If

				'ユーザー認証データ（サーバーレス認証方式(SSFC)対応カード）
				If CardAuthSetting.IsSsfc Then
					Return AuthDataTypeEnum.Ssfc
				End If

				'ユーザー認証データ（FCFカード共通）
				If CardAuthSetting.IsFcfGeneral Then
					Return AuthDataTypeEnum.FcfGeneral
				End If

				'ユーザー認証データ（FCFカード個別）
				If CardAuthSetting.IsFcfCampus Then
					Return AuthDataTypeEnum.FcfCampus
				End If

				'ユーザー認証データ（Hid iClass カード）
				If IsHidIClass() Then
					Return AuthDataTypeEnum.HidIClass
				End If

				If CardAuthSetting.IsFelicaPrivate Then
					Return AuthDataTypeEnum.FelicaPrivate
				End If

				' Reached when no test passes, for example with the default empty
				' DeviceAuthMethod, provided none of CCardAuthSetting's own checks reports a card
				' type.
				Return AuthDataTypeEnum.None
			End Get
		End Property

		''' <summary>
		'''  ユーザー認証データ情報
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public ReadOnly Property AuthDataCardType2() As AuthDataTypeEnum
			Get
				'ユーザー認証データ（カード）
				If IsCard() Then
					' The second card type is read only when the method is CardAuth and
					' CanUseCardType2 is True. When CanUseCardType2 is False, the If ends without
					' returning and control falls to the final None.
					If CardAuthSetting.CanUseCardType2 Then

						'ユーザー認証データ（FeliCaカード）
						If CardAuthSetting.IsFelica2 Then
							' Each branch asks one of CCardAuthSetting's checks ending in 2, and
							' the first that passes wins, from Felica through FelicaPrivate.
							Return AuthDataTypeEnum.Felica

							'ユーザー認証データ（Mifareカード)
						ElseIf CardAuthSetting.IsMifare2 Then
							Return AuthDataTypeEnum.Mifare

							'ユーザー認証データ（Hidカード)
						ElseIf CardAuthSetting.IsHid2 Then
							Return AuthDataTypeEnum.Hid

							'ユーザー認証データ（MifarePIDカード）
						ElseIf CardAuthSetting.IsMifarePid2 Then
							Return AuthDataTypeEnum.MifarePid

							'ユーザー認証データ（LegicPIDカード）
						ElseIf CardAuthSetting.IsLegicPid2 Then
							Return AuthDataTypeEnum.LegicPid

							'ユーザー認証データ（サーバーレス認証方式(SSFC)対応カード）
						ElseIf CardAuthSetting.IsSsfc2 Then
							Return AuthDataTypeEnum.Ssfc

							'ユーザー認証データ（FCFカード共通）
						ElseIf CardAuthSetting.IsFcfGeneral2 Then
							Return AuthDataTypeEnum.FcfGeneral

							'ユーザー認証データ（FCFカード個別）
						ElseIf CardAuthSetting.IsFcfCampus2 Then
							Return AuthDataTypeEnum.FcfCampus

							'ユーザー認証データ（Hid iClass カード）
						ElseIf CardAuthSetting.IsHidIClass2 Then
							Return AuthDataTypeEnum.HidIClass

						ElseIf CardAuthSetting.IsFelicaPrivate2 Then
							Return AuthDataTypeEnum.FelicaPrivate

						Else
							Return AuthDataTypeEnum.None
						End If
					End If
				ElseIf IsBiometric() Then
					' Biometric is considered only when the method is not card, so a card method
					' whose CanUseCardType2 is False yields None, never Biometric.
					Return AuthDataTypeEnum.Biometric
				End If

				' Example: a DeviceAuthMethod of "None" or "" passes neither IsCard nor
				' IsBiometric and ends here.
				Return AuthDataTypeEnum.None
			End Get
		End Property


		''' <summary>
		'''  ユーザー認証データ(生体認証)
		''' </summary>
		Public Function IsBiometric() As Boolean

			' Nothing is tested first because calling Equals on a Nothing string throws. The
			' empty-string branch gives the same False as the final Else, so only the exact string
			' BiometricAuth returns True.
			If DeviceAuthMethod Is Nothing Then
				Return False
			ElseIf DeviceAuthMethod.Equals("") Then
				Return False
			ElseIf DeviceAuthMethod.Equals(DeviceAuthMethod_BiometricAuth) Then
				Return True
			Else
				Return False
			End If

		End Function
		''' <summary>
		'''  ユーザー認証データ(FeliCaカード)
		''' </summary>
		Public Function IsFelica() As Boolean
			' Every card-type check follows this chain: the method must be CardAuth, and
			' CardAuthSetting and its CardType must be non-Nothing before Equals is called on
			' CardType. Only an exact, case-sensitive match with the constant returns True, so a
			' CardType of "felica" returns False.
			If IsCard() = False Then
				Return False
			ElseIf CardAuthSetting Is Nothing Then
				Return False
			ElseIf CardAuthSetting.CardType Is Nothing Then
				Return False
			ElseIf CardAuthSetting.CardType.Equals("") Then
				Return False
			ElseIf CardAuthSetting.CardType.Equals(CardType_Felica) Then
				Return True
			Else
				Return False
			End If
		End Function

		''' <summary>
		'''  ユーザー認証データ(Mifareカード)
		''' </summary>
		Public Function IsMifare() As Boolean
			' Same chain as IsFelica, matching CardType_Mifare.
			If IsCard() = False Then
				Return False
			ElseIf CardAuthSetting Is Nothing Then
				Return False
			ElseIf CardAuthSetting.CardType Is Nothing Then
				Return False
			ElseIf CardAuthSetting.CardType.Equals("") Then
				Return False
			ElseIf CardAuthSetting.CardType.Equals(CardType_Mifare) Then
				Return True
			Else
				Return False
			End If
		End Function

		''' <summary>
		'''  ユーザー認証データ(Hidカード)
		''' </summary>
		Public Function IsHid() As Boolean
			' Same chain, matching CardType_Hid; AuthDataType asks CardAuthSetting.IsHid instead
			' of this method.
			If IsCard() = False Then
				Return False
			ElseIf CardAuthSetting Is Nothing Then
				Return False
			ElseIf CardAuthSetting.CardType Is Nothing Then
				Return False
			ElseIf CardAuthSetting.CardType.Equals("") Then
				Return False
			ElseIf CardAuthSetting.CardType.Equals(CardType_Hid) Then
				Return True
			Else
				Return False
			End If
		End Function

		''' <summary>
		'''  ユーザー認証データ(MifarePIDカード)
		''' </summary>
		Public Function IsMifarePid() As Boolean
			' Same chain, matching CardType_MifarePid.
			If IsCard() = False Then
				Return False
			ElseIf CardAuthSetting Is Nothing Then
				Return False
			ElseIf CardAuthSetting.CardType Is Nothing Then
				Return False
			ElseIf CardAuthSetting.CardType.Equals("") Then
				Return False
			ElseIf CardAuthSetting.CardType.Equals(CardType_MifarePid) Then
				Return True
			Else
				Return False
			End If
		End Function

		''' <summary>
		'''  ユーザー認証データ(LegicPIDカード)
		''' </summary>
		Public Function IsLegicPid() As Boolean
			' Same chain, matching CardType_LegicPid.
			If IsCard() = False Then
				Return False
			ElseIf CardAuthSetting Is Nothing Then
				Return False
			ElseIf CardAuthSetting.CardType Is Nothing Then
				Return False
			ElseIf CardAuthSetting.CardType.Equals("") Then
				Return False
			ElseIf CardAuthSetting.CardType.Equals(CardType_LegicPid) Then
				Return True
			Else
				Return False
			End If
		End Function

		''' <summary>
		'''  ユーザー認証データ(サーバーレス認証方式(SSFC)対応カード)
		''' </summary>
		Public Function IsSsfc() As Boolean
			' Same chain, matching CardType_Ssfc.
			If IsCard() = False Then
				Return False
			ElseIf CardAuthSetting Is Nothing Then
				Return False
			ElseIf CardAuthSetting.CardType Is Nothing Then
				Return False
			ElseIf CardAuthSetting.CardType.Equals("") Then
				Return False
			ElseIf CardAuthSetting.CardType.Equals(CardType_Ssfc) Then
				Return True
			Else
				Return False
			End If
		End Function

		''' <summary>
		'''  ユーザー認証データ(FCFカード共通)
		''' </summary>
		Public Function IsFcfGeneral() As Boolean
			' Same chain, matching CardType_FcfGeneral.
			If IsCard() = False Then
				Return False
			ElseIf CardAuthSetting Is Nothing Then
				Return False
			ElseIf CardAuthSetting.CardType Is Nothing Then
				Return False
			ElseIf CardAuthSetting.CardType.Equals("") Then
				Return False
			ElseIf CardAuthSetting.CardType.Equals(CardType_FcfGeneral) Then
				Return True
			Else
				Return False
			End If
		End Function

		''' <summary>
		'''  ユーザー認証データ(FCFカード個別)
		''' </summary>
		Public Function IsFcfCampus() As Boolean
			' Same chain, matching CardType_FcfCampus.
			If IsCard() = False Then
				Return False
			ElseIf CardAuthSetting Is Nothing Then
				Return False
			ElseIf CardAuthSetting.CardType Is Nothing Then
				Return False
			ElseIf CardAuthSetting.CardType.Equals("") Then
				Return False
			ElseIf CardAuthSetting.CardType.Equals(CardType_FcfCampus) Then
				Return True
			Else
				Return False
			End If
		End Function

		''' <summary>
		'''  ユーザー認証データ(Hid iClass カード)
		''' </summary>
		Public Function IsHidIClass() As Boolean
			' Here the Nothing guard on CardAuthSetting runs before IsCard. IsCard does not read
			' CardAuthSetting, so the result is the same as with the order used in the other
			' checks.
			If CardAuthSetting Is Nothing Then Return False
			If Me.IsCard = False Then
				Return False
			ElseIf CardAuthSetting.CardType Is Nothing Then
				Return False
			ElseIf CardAuthSetting.CardType.Equals("") Then
				Return False
			ElseIf CardAuthSetting.CardType.Equals(CardType_HidIClass) Then
				Return True
			Else
				Return False
			End If
		End Function

		''' <summary>
		'''  ユーザー認証データ(カード)
		''' </summary>
		Public Function IsCard() As Boolean

			' IsFelica through IsHidIClass and AuthDataCardType2 all start from this test; as in
			' IsBiometric, Nothing and "" give False, and only the exact string CardAuth gives
			' True.
			If DeviceAuthMethod Is Nothing Then
				Return False
			ElseIf DeviceAuthMethod.Equals("") Then
				Return False
			ElseIf DeviceAuthMethod.Equals(DeviceAuthMethod_CardAuth) Then
				Return True
			Else
				Return False
			End If

		End Function

		''' <summary>
		'''  ADMINデバイス管理・認証デバイス：認証デバイス方法がカードⅠまたはカード２の検査
		''' </summary>
		''' <returns> True : 認証デバイス方法はカードⅠまたはカード２</returns>
		''' <remarks>False : 認証デバイス方法はカード以外</remarks>
		Public Function IsCardAuth() As Boolean
			' Select Case on a String uses Visual Basic string comparison, which treats Nothing as
			' an empty string, so Nothing falls to Case Else without a guard of its own. Under
			' Option Compare Binary the answer is the same as IsCard.
			Select Case DeviceAuthMethod
				Case DeviceAuthMethod_CardAuth
					Return (True)

				Case Else
					Return (False)
			End Select
		End Function
		'----------------------------------------------------------------------------------------
	End Class


End Namespace
