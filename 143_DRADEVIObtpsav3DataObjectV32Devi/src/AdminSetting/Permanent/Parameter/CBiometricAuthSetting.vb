' Holds biometric authentication settings as strings: an action setting, an alarm-sound value and
' a security level. The five public constants give the level values "1" to "5", and the level
' starts at "3", the same text as SecurityLevel_Middle. Copy and Equals cover the three stored
' strings, while IsAlarmSound is an XmlIgnore Boolean view over the alarm-sound string.
Namespace AdminSetting.Permanent.Parameter
	<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
	Public Class CBiometricAuthSetting


#Region "Const"


		''' <summary> セキュリティレベル（最高） </summary>
		Public Const SecurityLevel_Highest As String = "5"
		''' <summary> セキュリティレベル（高） </summary>
		Public Const SecurityLevel_High As String = "4"
		''' <summary> セキュリティレベル（中） </summary>
		Public Const SecurityLevel_Middle As String = "3"
		''' <summary> セキュリティレベル（低） </summary>
		Public Const SecurityLevel_Low As String = "2"
		''' <summary> セキュリティレベル（最低） </summary>
		Public Const SecurityLevel_Lowest As String = "1"

#End Region

#Region "Member"

		''' <summary>バイオ認証時の設定</summary>
		Private myBioActionSetting As String = ""
		''' <summary>警告音</summary>
		Private myAlarmSound As String = ""
		''' <summary>セキュリティレベル</summary>
		Private mySecurityLevel As String = "3"

#End Region

#Region "プロパティ"

		''' <summary>バイオ認証時の設定</summary>
		Public Property BioActionSetting() As String
			Get
				Return myBioActionSetting
			End Get
			Set(ByVal Value As String)
				myBioActionSetting = Value
			End Set
		End Property

		''' <summary>警告音</summary>
		Public Property AlarmSound() As String
			Get
				Return myAlarmSound
			End Get
			Set(ByVal Value As String)
				myAlarmSound = Value
			End Set
		End Property

		''' <summary>セキュリティレベル</summary>
		Public Property SecurityLevel() As String
			Get
				Return mySecurityLevel
			End Get
			Set(ByVal Value As String)
				' The setter does not check the value against the constants, so any string is
				' stored as given.
				mySecurityLevel = Value
			End Set
		End Property


#End Region

#Region "Method"

		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>自身のコピー</returns>
		''' <remarks></remarks>
		Public Function Copy() As CBiometricAuthSetting
			Dim Info As New CBiometricAuthSetting
			With Info
				.BioActionSetting = Me.BioActionSetting
				.AlarmSound = Me.AlarmSound
				.SecurityLevel = Me.SecurityLevel

			End With
			Return Info

		End Function

		''' <summary>
		''' 等しいかどうか比較する
		''' </summary>
		''' <param name="objInfo">比較対象オブジェクト</param>
		''' <returns>等しいかどうか</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CBiometricAuthSetting) As Boolean

			With objInfo
				If BioActionSetting.Equals(.BioActionSetting) = False Then Return False
				If AlarmSound.Equals(.AlarmSound) = False Then Return False
				If SecurityLevel.Equals(.SecurityLevel) = False Then Return False
			End With
			Return True

		End Function

		''' <summary>警告音設定がONであるか</summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsAlarmSound() As Boolean
			Get
				' Nothing or an empty string is treated as off; for example, a newly created
				' object, whose alarm string is empty, reports False.
				If myAlarmSound Is Nothing OrElse "".Equals(myAlarmSound) Then
					Return False
				Else
					' Only "On" reads as on; "Off" and every other value give False.
					If myAlarmSound = "On" Then
						Return True
					Else
						Return False
					End If
				End If
			End Get
			Set(ByVal Value As Boolean)
				' Writing the flag always leaves "On" or "Off", so after setting False the empty
				' default becomes "Off", and Equals against an untouched object then returns
				' False.
				If Value = True Then
					myAlarmSound = "On"
				Else
					myAlarmSound = "Off"
				End If
			End Set
		End Property


#End Region

	End Class

End Namespace
