' Holds the device power settings as one XML-serializable object named Power: nested objects for
' low power, sleep mode, auto power-off and deep sleep, plus string-coded flags. The constructor
' gives every member a default, and Copy and Equals call methods on each member without a Nothing
' check, so every member must stay non-Nothing. Copy builds a deep copy by calling each nested
' object's own Copy. Equals walks the members and returns at the first mismatch. The Boolean Is*
' properties are kept out of XML and translate to and from the On/Off strings that the serialized
' properties carry.
Namespace AdminSetting.Permanent

	''' <summary>本体電源情報クラス </summary>
	<System.Xml.Serialization.XmlTypeAttribute(TypeName:="Power")> _
	Public Class CPower
		''' <summary>節電(LowPower)設定(コピー)</summary>
		Private myLowPower As Parameter.CLowPower
		''' <summary>スリープモード設定(Copy)</summary>
		Private mySleepMode As Parameter.CSleepMode
		''' <summary>自動節電設定</summary>
		Private mySavePowerKey As String
		''' <summary>FAXTX自動節電設定</summary>
		Private myFaxPowerSave As String
		''' <summary>自動電源OFF設定</summary>
		Private myAutoPowerOff As Parameter.CAutoPowerOff
		''' <summary>FAXスキャンTX自動節電設定の取得</summary>
		Private myFaxScanPowerSave As String
		''' <summary>電源ボタンスイッチ設定</summary>
		Private myPowerKeySwitch As String
		''' <summary>スキャン時用スリープモード自動センシング設定</summary>
		Private myDeepSleep As Parameter.CDeepSleep
		''' <summary>”電⼦ｾﾝｻｰ”設定</summary>
		Private myElectrostaticSensor As String


		''' <summary>
		''' 節電(コピー)設定の取得または設定を行います
		''' </summary>
		Public Property LowPower() As Parameter.CLowPower
			Get
				Return Me.myLowPower
			End Get
			Set(ByVal value As Parameter.CLowPower)
				Me.myLowPower = value
			End Set
		End Property

		''' <summary>
		''' スリープモード(コピー)設定の取得または設定を行います
		''' </summary>
		Public Property SleepMode() As Parameter.CSleepMode
			Get
				Return Me.mySleepMode
			End Get
			Set(ByVal value As Parameter.CSleepMode)
				Me.mySleepMode = value
			End Set
		End Property

		''' <summary>
		''' 自動節電設定の取得または設定を行います
		''' </summary>
		Public Property SavePowerKey() As String
			Get
				Return Me.mySavePowerKey
			End Get
			Set(ByVal value As String)
				Me.mySavePowerKey = value
			End Set
		End Property

		''' <summary>
		''' FAXTX自動節電設定の取得または設定を行います
		''' </summary>
		Public Property FaxPowerSave() As String
			Get
				Return Me.myFaxPowerSave
			End Get
			Set(ByVal value As String)
				Me.myFaxPowerSave = value
			End Set
		End Property

		''' <summary>
		''' 自動電源OFF設定の取得または設定を行います
		''' </summary>
		Public Property AutoPowerOff() As Parameter.CAutoPowerOff
			Get
				Return Me.myAutoPowerOff
			End Get
			Set(ByVal value As Parameter.CAutoPowerOff)
				Me.myAutoPowerOff = value
			End Set
		End Property

		''' <summary>
		''' FAXスキャンTX自動節電設定の取得または設定を行います
		''' </summary>
		Public Property FaxScanPowerSave() As String
			Get
				Return Me.myFaxScanPowerSave
			End Get
			Set(ByVal value As String)
				Me.myFaxScanPowerSave = value
			End Set
		End Property

		''' <summary>
		''' 電源ボタンスイッチ設定の取得または設定を行います
		''' </summary>
		Public Property PowerKeySwitch() As String
			Get
				Return Me.myPowerKeySwitch
			End Get
			Set(ByVal value As String)
				Me.myPowerKeySwitch = value
			End Set
		End Property

		''' <summary>
		''' スキャン時用スリープモード自動センシング設定の取得または設定を行います
		''' </summary>
		Public Property DeepSleep() As Parameter.CDeepSleep
			Get
				Return Me.myDeepSleep
			End Get
			Set(ByVal value As Parameter.CDeepSleep)
				Me.myDeepSleep = value
			End Set
		End Property

		''' <summary>
		''' 電⼦ｾﾝｻｰの取得または設定を行います
		''' </summary>
		Public Property ElectrostaticSensor() As String
			Get
				Return Me.myElectrostaticSensor
			End Get
			Set(ByVal value As String)
				Me.myElectrostaticSensor = value
			End Set
		End Property

		''' <summary>自動節電設定　節電(コピー)設定</summary>
		Public Const SavePowerKey_LowPower As String = "LowPower"
		''' <summary>自動節電設定　スリープモード設定</summary>
		Public Const SavePowerKey_SleepMode As String = "SleepMode"

		''' <summary>共通設定　有効</summary>
		Public Const COMMON_ON As String = "On"
		''' <summary>共通設定　無効</summary>
		Public Const COMMON_OFF As String = "Off"

		''' <summary>
		''' 電源ボタンスイッチ設定 ボタンを押すと状態に応じて、OFFまたはスリープモードに移行する
		''' </summary>
		Public Const PowerKeySwitch_SubPowerOff As String = "SubPowerOff"

		''' <summary>
		''' 電源ボタンスイッチ設定 クイックスリープモードに移行する
		''' </summary>
		Public Const PowerKeySwitch_Sleep As String = "Sleep"

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
			' Every reference member gets an object here, because Copy and Equals dereference each
			' member directly.
			Me.myLowPower = New Parameter.CLowPower()
			Me.mySleepMode = New Parameter.CSleepMode()
			' String defaults are as follows: auto power save uses the LowPower key, both FAX
			' power-save flags and the sensor are Off, and the power key uses SubPowerOff.
			Me.mySavePowerKey = SavePowerKey_LowPower
			Me.myFaxPowerSave = COMMON_OFF
			Me.myAutoPowerOff = New Parameter.CAutoPowerOff()
			Me.myFaxScanPowerSave = COMMON_OFF
			Me.myPowerKeySwitch = PowerKeySwitch_SubPowerOff
			Me.myDeepSleep = New Parameter.CDeepSleep()
			Me.myElectrostaticSensor = COMMON_OFF
		End Sub

		''' <summary>
		''' クローン作成メソッド
		''' </summary>
		Public Function Copy() As CPower
			' The new object's constructor first creates default members, and the assignments
			' below then replace them.
			Dim objCopy As New CPower
			' Nested settings go through their own Copy, so the clone shares no nested object with
			' the source. Strings are assigned directly because .NET strings are immutable.
			objCopy.LowPower = Me.LowPower.Copy()
			objCopy.SleepMode = Me.SleepMode.Copy()
			objCopy.SavePowerKey = Me.SavePowerKey
			objCopy.FaxPowerSave = Me.FaxPowerSave
			objCopy.AutoPowerOff = Me.AutoPowerOff.Copy()
			objCopy.FaxScanPowerSave = Me.FaxScanPowerSave
			objCopy.PowerKeySwitch = Me.PowerKeySwitch
			' Written without parentheses, but VB still calls the Copy method here.
			objCopy.DeepSleep = Me.DeepSleep.Copy
			objCopy.ElectrostaticSensor = Me.ElectrostaticSensor
			Return objCopy
		End Function

		''' <summary>
		''' 同値比較メソッド
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>True：一致　False：不一致</returns>
		Public Function Equals(ByVal objInfo As CPower) As Boolean
			' objInfo and its members must be non-Nothing, and so must this object's members.
			' String members compare with String.Equals, which is ordinal and case-sensitive, so
			' "on" does not match "On".
			With objInfo
				If Not (Me.LowPower.Equals(.LowPower)) Then
					Return False
				End If
				If Not (Me.SleepMode.Equals(.SleepMode)) Then
					Return False
				End If
				If Not (Me.SavePowerKey.Equals(.SavePowerKey)) Then
					Return False
				End If
				If Not (Me.FaxPowerSave.Equals(.FaxPowerSave)) Then
					Return False
				End If
				If Not (Me.AutoPowerOff.Equals(.AutoPowerOff)) Then
					Return False
				End If
				If Not (Me.FaxScanPowerSave.Equals(.FaxScanPowerSave)) Then
					Return False
				End If
				If Not (Me.PowerKeySwitch.Equals(.PowerKeySwitch)) Then
					Return False
				End If
				If Not (Me.DeepSleep.Equals(.DeepSleep)) Then
					Return False
				End If
				If Not (Me.ElectrostaticSensor.Equals(.ElectrostaticSensor)) Then
					Return False
				End If
			End With
			' Reached only when all nine members matched.
			Return True
		End Function

		''' <summary>
		''' FAXTX自動節電設定の取得または設定を行います
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsFaxPowerSave() As Boolean
			Get
				' A Nothing or empty value is rewritten to Off before the test, so reading this
				' property can change the stored string. For example, a field holding "" becomes
				' "Off" and the getter returns False. After that, Equals against an object still
				' holding "" returns False on this member.
				If Me.myFaxPowerSave Is Nothing OrElse Me.myFaxPowerSave.Length = 0 Then
					Me.myFaxPowerSave = COMMON_OFF
				End If
				' Only the exact text On gives True; "on", "Off" or any other text reads as False.
				If Me.myFaxPowerSave.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				' Writing always stores one of the two constants, which the serialized
				' FaxPowerSave property then carries.
				If Value Then
					Me.myFaxPowerSave = COMMON_ON
				Else
					Me.myFaxPowerSave = COMMON_OFF
				End If
			End Set
		End Property

		''' <summary>
		''' FAXスキャンTX自動節電設定の取得または設定を行います
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsFaxScanPowerSave() As Boolean
			Get
				' Uses the same normalize-then-test steps as IsFaxPowerSave, applied to the FAX
				' scan TX flag, and has the same side effect of writing Off into an empty field on
				' read.
				If Me.myFaxScanPowerSave Is Nothing OrElse Me.myFaxScanPowerSave.Length = 0 Then
					Me.myFaxScanPowerSave = COMMON_OFF
				End If
				If Me.myFaxScanPowerSave.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value Then
					Me.myFaxScanPowerSave = COMMON_ON
				Else
					Me.myFaxScanPowerSave = COMMON_OFF
				End If
			End Set
		End Property

		''' <summary>
		''' 電⼦ｾﾝｻｰの取得または設定を行います
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsElectrostaticSensor() As Boolean
			Get
				' Uses the same normalization for the electrostatic sensor flag: Nothing or ""
				' becomes Off and is stored back, and only the exact text On reads as True.
				If Me.myElectrostaticSensor Is Nothing OrElse Me.myElectrostaticSensor.Length = 0 Then
					Me.myElectrostaticSensor = COMMON_OFF
				End If
				If Me.myElectrostaticSensor.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				' The setter stores COMMON_ON or COMMON_OFF, so after any write the field holds
				' one of those two strings.
				If Value Then
					Me.myElectrostaticSensor = COMMON_ON
				Else
					Me.myElectrostaticSensor = COMMON_OFF
				End If
			End Set
		End Property
	End Class
End Namespace
