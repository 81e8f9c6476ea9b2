' Holds the power-saving admin settings as an XML-serializable object, written under the XML type
' name Power. String settings store the literal values given by the constants, with defaults set
' in the field initializers, and the nested Parameter objects are created with New when the class
' is constructed. Copy and Equals walk the same nine members, so any member added to the class
' must be added to both. The Is* properties give Boolean views over three On/Off strings and are
' excluded from XML, so only the string form is serialized.
Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace AdminSetting.Permanent
	''' <summary>
	''' クラス		：CPower
	''' </summary>
	<System.Xml.Serialization.XmlTypeAttribute(TypeName:="Power")> _
	Public Class CPower

#Region "定数定義"
		''' <summary>
		''' Allowed values for SavePowerKey; the field initializer makes LowPower the default.
		''' </summary>
		Public Const SavePowerKey_LowPower As String = "LowPower"
		Public Const SavePowerKey_SleepMode As String = "SleepMode"
		''' <summary>
		''' Shared On/Off literals for FaxPowerSave, FaxScanPowerSave and ElectrostaticSensor; the
		''' Is* properties compare against exactly these strings and write only these strings.
		''' </summary>
		Public Const COMMON_ON As String = "On"
		Public Const COMMON_OFF As String = "Off"
		''' <summary>
		''' Allowed values for PowerKeySwitch; the field initializer makes SubPowerOff the default.
		''' </summary>
		Public Const PowerKeySwitch_SubPowerOff As String = "SubPowerOff"
		Public Const PowerKeySwitch_Sleep As String = "Sleep"
#End Region

#Region "Private変数定義"
		'省電力設定
		Public Property LowPower() As Parameter.CLowPower
			Get
				Return myLowPower
			End Get
			Set(ByVal Value As Parameter.CLowPower)
				myLowPower = Value
			End Set
		End Property
		Private myLowPower As New Parameter.CLowPower

		'スリープモード
		Public Property SleepMode() As Parameter.CSleepMode
			Get
				Return mySleepMode
			End Get
			Set(ByVal Value As Parameter.CSleepMode)
				mySleepMode = Value
			End Set
		End Property
		Private mySleepMode As New Parameter.CSleepMode

		'省電力中のセービングキーの有効化
		Public Property SavePowerKey() As String
			Get
				Return mySavePowerKey
			End Get
			Set(ByVal Value As String)
				mySavePowerKey = Value
			End Set
		End Property
		Private mySavePowerKey As String = CPower.SavePowerKey_LowPower

		'FAX省電力設定
		Public Property FaxPowerSave() As String
			Get
				Return myFaxPowerSave
			End Get
			Set(ByVal Value As String)
				myFaxPowerSave = Value
			End Set
		End Property
		Private myFaxPowerSave As String = CPower.COMMON_OFF

		'自動電源OFF
		Public Property AutoPowerOff() As Parameter.CAutoPowerOff
			Get
				Return myAutoPowerOff
			End Get
			Set(ByVal Value As Parameter.CAutoPowerOff)
				myAutoPowerOff = Value
			End Set
		End Property
		Private myAutoPowerOff As New Parameter.CAutoPowerOff

		'FAX/スキャン中電源OFF無効化設定
		Public Property FaxScanPowerSave() As String
			Get
				Return myFaxScanPowerSave
			End Get
			Set(ByVal Value As String)
				myFaxScanPowerSave = Value
			End Set
		End Property
		Private myFaxScanPowerSave As String = CPower.COMMON_OFF

		'電源ボタンの機能設定
		Public Property PowerKeySwitch() As String
			Get
				Return myPowerKeySwitch
			End Get
			Set(ByVal Value As String)
				myPowerKeySwitch = Value
			End Set
		End Property
		Private myPowerKeySwitch As String = CPower.PowerKeySwitch_SubPowerOff

		'ディープスリープ
		Public Property DeepSleep() As Parameter.CDeepSleep
			Get
				Return myDeepSleep
			End Get
			Set(ByVal Value As Parameter.CDeepSleep)
				myDeepSleep = Value
			End Set
		End Property
		Private myDeepSleep As New Parameter.CDeepSleep

		'静電センサーの使用
		Public Property ElectrostaticSensor() As String
			Get
				Return myElectrostaticSensor
			End Get
			Set(ByVal Value As String)
				myElectrostaticSensor = Value
			End Set
		End Property
		Private myElectrostaticSensor As String = CPower.COMMON_OFF

#End Region

#Region "コンストラクタ"
		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		Public Sub New()
		End Sub
#End Region

#Region "Copy"
		''' <summary>
		''' コピーメソッド
		''' </summary>
		Public Function Copy() As CPower
			' Each nested setting is replaced by the result of its own Copy instead of sharing
			' Me's reference; the strings are assigned directly, which is enough because .NET
			' strings are immutable.
			Dim dest As New CPower
			With dest
				.LowPower = Me.LowPower.Copy()
				.SleepMode = Me.SleepMode.Copy()
				.SavePowerKey = Me.SavePowerKey
				.FaxPowerSave = Me.FaxPowerSave
				.AutoPowerOff = Me.AutoPowerOff.Copy()
				.FaxScanPowerSave = Me.FaxScanPowerSave
				.PowerKeySwitch = Me.PowerKeySwitch
				.DeepSleep = Me.DeepSleep.Copy()
				.ElectrostaticSensor = Me.ElectrostaticSensor
			End With
			Return dest
		End Function
#End Region

#Region "Equalsメソッド"
		''' <summary>
		''' 値の比較を行う
		''' </summary>
		''' <param name="objInfo">比較対象のオブジェクト</param>
		''' <returns>True:一致、False:不一致</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CPower) As Boolean
			' objInfo must not be Nothing, and neither may any member on Me, because each check
			' calls Equals on it. String members use String.Equals, which is ordinal and
			' case-sensitive, so "on" and "On" differ. The first mismatch returns False without
			' checking the rest.
			With objInfo
				If Me.LowPower.Equals(.LowPower) = False Then Return False
				If Me.SleepMode.Equals(.SleepMode) = False Then Return False
				If Me.SavePowerKey.Equals(.SavePowerKey) = False Then Return False
				If Me.FaxPowerSave.Equals(.FaxPowerSave) = False Then Return False
				If Me.AutoPowerOff.Equals(.AutoPowerOff) = False Then Return False
				If Me.FaxScanPowerSave.Equals(.FaxScanPowerSave) = False Then Return False
				If Me.PowerKeySwitch.Equals(.PowerKeySwitch) = False Then Return False
				If Me.DeepSleep.Equals(.DeepSleep) = False Then Return False
				If Me.ElectrostaticSensor.Equals(.ElectrostaticSensor) = False Then Return False
			End With
			Return True
		End Function
#End Region

#Region "個々のコンポーネント"
		'FAX省電力設定
		<XmlIgnore()> _
		Public Property IsFaxPowerSave() As Boolean
			Get
				' Reading has a side effect: a Nothing or empty FaxPowerSave is rewritten to "Off"
				' before the test, so after the read the string property also reports "Off".
				If myFaxPowerSave Is Nothing OrElse myFaxPowerSave.Length = 0 Then Me.myFaxPowerSave = CPower.COMMON_OFF
				' Only the exact string "On" yields True; any other value, such as "on" or "ON",
				' yields False.
				If (myFaxPowerSave.Equals(CPower.COMMON_ON) = True) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				' The setter always stores one of the two constants, so a value set here reads
				' back unchanged through both this property and FaxPowerSave.
				If Value = True Then
					Me.myFaxPowerSave = CPower.COMMON_ON
				Else
					Me.myFaxPowerSave = CPower.COMMON_OFF
				End If
			End Set
		End Property

		'FAX/スキャン中電源OFF無効化設定
		<XmlIgnore()> _
		Public Property IsFaxScanPowerSave() As Boolean
			Get
				' Same normalization as IsFaxPowerSave: Nothing or empty is stored back as "Off"
				' before comparing, so this read can change FaxScanPowerSave.
				If Me.myFaxScanPowerSave Is Nothing OrElse Me.myFaxScanPowerSave.Length = 0 Then Me.myFaxScanPowerSave = CPower.COMMON_OFF
				If (Me.myFaxScanPowerSave.Equals(CPower.COMMON_ON) = True) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value = True Then
					Me.myFaxScanPowerSave = CPower.COMMON_ON
				Else
					Me.myFaxScanPowerSave = CPower.COMMON_OFF
				End If
			End Set
		End Property

		'静電センサーの使用
		<XmlIgnore()> _
		Public Property IsElectrostaticSensor() As Boolean
			Get
				' Nothing or empty is stored back as "Off", then only an exact "On" reads as True;
				' for example "ON" reads as False.
				If Me.myElectrostaticSensor Is Nothing OrElse Me.myElectrostaticSensor.Length = 0 Then Me.myElectrostaticSensor = CPower.COMMON_OFF
				If Me.myElectrostaticSensor.Equals(CPower.COMMON_ON) = True Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				If value = True Then
					Me.myElectrostaticSensor = CPower.COMMON_ON
				Else
					Me.myElectrostaticSensor = CPower.COMMON_OFF
				End If
			End Set
		End Property
#End Region

	End Class

End Namespace
