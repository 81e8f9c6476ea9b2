' Holds power-saving settings as an XML type named "Power": nested low-power, sleep-mode and
' auto-power-off objects plus two string settings. Copy builds a new instance by calling Copy on
' each nested object and assigning the strings, while Equals compares the same five members in the
' same order. IsFaxPowerSave gives a Boolean view of the FaxPowerSave string and is excluded from
' XML, so only the string form is written or read.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
	<XmlType(TypeName:="Power")> _
	Public Class CPower

		Private myLowPower As New CLowPower '32
		Private mySleepMode As New CSleepMode '32
		''' <summary>
		''' Starts as the LowPower key. The two SavePowerKey constants name its values, but the
		''' setter accepts any string.
		''' </summary>
		Private mySavePowerKey As String = SavePowerKey_LowPower '0
		''' <summary>
		''' Holds COMMON_ON or COMMON_OFF as text, and IsFaxPowerSave reads and writes it.
		''' </summary>
		Private myFaxPowerSave As String = COMMON_OFF
		Private myAutoPowerOff As New CAutoPowerOff

		Public Const SavePowerKey_LowPower As String = ("LowPower")
		Public Const SavePowerKey_SleepMode As String = ("SleepMode")

		Public Const COMMON_ON As String = "On"
		Public Const COMMON_OFF As String = "Off"

		Public Property LowPower() As CLowPower
			Get
				Return myLowPower
			End Get
			Set(ByVal Value As CLowPower)
				myLowPower = Value
			End Set
		End Property

		Public Property SleepMode() As CSleepMode
			Get
				Return mySleepMode
			End Get
			Set(ByVal Value As CSleepMode)
				mySleepMode = Value
			End Set
		End Property

		Public Property SavePowerKey() As String
			Get
				Return mySavePowerKey
			End Get
			Set(ByVal Value As String)
				mySavePowerKey = Value
			End Set
		End Property

		Public Property FaxPowerSave() As String
			Get
				Return myFaxPowerSave
			End Get
			Set(ByVal Value As String)
				myFaxPowerSave = Value
			End Set
		End Property

		Public Property AutoPowerOff() As CAutoPowerOff
			Get
				Return myAutoPowerOff
			End Get
			Set(ByVal value As CAutoPowerOff)
				myAutoPowerOff = value
			End Set
		End Property

		''' <summary>
		''' Nested objects are replaced with the result of their own Copy. Strings are immutable, so
		''' assigning them shares nothing that can change.
		''' </summary>
		Public Function Copy() As CPower
			Dim objInfo As New CPower
			With objInfo
				.LowPower = LowPower.Copy
				.SleepMode = SleepMode.Copy
				.SavePowerKey = SavePowerKey
				.FaxPowerSave = FaxPowerSave
				.AutoPowerOff = AutoPowerOff.Copy
			End With
			Return objInfo
		End Function

		''' <summary>
		''' Stops at the first member that differs. Every member of this instance and objInfo itself
		''' must be non-Nothing, since each check calls Equals on them. String checks are ordinal
		''' and case-sensitive.
		''' </summary>
		Public Function Equals(ByVal objInfo As CPower) As Boolean
			With objInfo
				If Not LowPower.Equals(.LowPower) Then Return False
				If Not SleepMode.Equals(.SleepMode) Then Return False
				If Not SavePowerKey.Equals(.SavePowerKey) Then Return False
				If Not FaxPowerSave.Equals(.FaxPowerSave) Then Return False
				If Not AutoPowerOff.Equals(.AutoPowerOff) Then Return False
			End With
			Return True
		End Function

		'V3L34-346 Add private variable as bool
		<XmlIgnore()> _
		Public Property IsFaxPowerSave() As Boolean
			Get
				' A Nothing or empty value is written back as "Off", so reading this property can
				' change FaxPowerSave.
				If myFaxPowerSave Is Nothing OrElse myFaxPowerSave.Length = 0 Then myFaxPowerSave = COMMON_OFF

				' Only the exact text "On" gives True. "on" or any other value reads as False.
				If (myFaxPowerSave.Equals(COMMON_ON)) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				If value = True Then
					myFaxPowerSave = COMMON_ON
				Else
					myFaxPowerSave = COMMON_OFF
				End If
			End Set
		End Property

	End Class
End Namespace
