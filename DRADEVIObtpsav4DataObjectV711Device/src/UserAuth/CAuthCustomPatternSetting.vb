' Holds the custom pattern configuration: a selection object, separate pattern settings for copy
' and scan, and a per-user pattern flag kept as the string "On" or "Off". Copy builds a new
' instance by calling Copy on each nested object and carrying the flag string over. Equals
' compares the same four members in order and stops at the first difference.
' IsEveryUserPatternEnable gives a Boolean view of the flag string and is left out of XML
' serialization, so only the string form is written.
Option Explicit On 
Option Strict On

Namespace UserAuth
	''' <summary>
	''' カスタムパターン 設定定義クラス
	''' </summary>
	Public Class CAuthCustomPatternSetting
		''' <summary>
		''' Select
		''' </summary>
		<System.Xml.Serialization.XmlElement(ElementName:="Select")> _
		Public Property SelectData() As v4.DataObjectV711.Device.UserAuth.Parameter.CPatternSettingSelect
			Get
				Return mySelect
			End Get
			Set(ByVal Value As v4.DataObjectV711.Device.UserAuth.Parameter.CPatternSettingSelect)
				mySelect = Value
			End Set
		End Property
		''' <summary>
		''' Created when the object is constructed, so a new instance never returns Nothing from
		''' SelectData; Copy and Equals call members on it without a null check.
		''' </summary>
		Private mySelect As New v4.DataObjectV711.Device.UserAuth.Parameter.CPatternSettingSelect

		''' <summary>
		''' CopyCustomPattern
		''' </summary>
		<System.Xml.Serialization.XmlElement(ElementName:="CopyCustomPattern")> _
		Public Property CopyCustomPattern() As v4.DataObjectV711.Device.UserAuth.Parameter.CCustomPatternSetting
			Get
				Return myCopyCustomPattern
			End Get
			Set(ByVal Value As v4.DataObjectV711.Device.UserAuth.Parameter.CCustomPatternSetting)
				myCopyCustomPattern = Value
			End Set
		End Property
		Private myCopyCustomPattern As New v4.DataObjectV711.Device.UserAuth.Parameter.CCustomPatternSetting

		''' <summary>
		''' ScanCustomPattern
		''' </summary>
		<System.Xml.Serialization.XmlElement(ElementName:="ScanCustomPattern")> _
		Public Property ScanCustomPattern() As v4.DataObjectV711.Device.UserAuth.Parameter.CCustomPatternSetting
			Get
				Return myScanCustomPattern
			End Get
			Set(ByVal Value As v4.DataObjectV711.Device.UserAuth.Parameter.CCustomPatternSetting)
				myScanCustomPattern = Value
			End Set
		End Property
		Private myScanCustomPattern As New v4.DataObjectV711.Device.UserAuth.Parameter.CCustomPatternSetting

		''' <summary>
		''' ユーザ毎パターン設定 可否
		''' </summary>
		Public Property EveryUserPatternEnable() As String
			Get
				Return myEveryUserPatternEnable
			End Get
			Set(ByVal Value As String)
				myEveryUserPatternEnable = Value
			End Set
		End Property
		''' <summary>
		''' Defaults to "Off"; this string is what XML serialization writes, while
		''' IsEveryUserPatternEnable reads and writes it as a Boolean.
		''' </summary>
		Private myEveryUserPatternEnable As String = COMMON_OFF

		Public Const COMMON_ON As String = "On"

		Public Const COMMON_OFF As String = "Off"

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
			MyBase.New()
		End Sub

		''' <summary>
		''' オブジェクトコピー
		''' </summary>
		Public Function Copy() As CAuthCustomPatternSetting
			Dim objSet As CAuthCustomPatternSetting
			objSet = New CAuthCustomPatternSetting With { _
				.SelectData = Me.SelectData.Copy, _
				.CopyCustomPattern = Me.CopyCustomPattern.Copy, _
				.ScanCustomPattern = Me.ScanCustomPattern.Copy, _
				.EveryUserPatternEnable = Me.EveryUserPatternEnable _
				}

			Return objSet
		End Function

		''' <summary>
		''' オブジェクト比較
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CAuthCustomPatternSetting) As Boolean
			With objInfo
				If Not Me.SelectData.Equals(.SelectData) Then Return False
				If Not Me.CopyCustomPattern.Equals(.CopyCustomPattern) Then Return False
				If Not Me.ScanCustomPattern.Equals(.ScanCustomPattern) Then Return False
				' String.Equals is ordinal and case-sensitive, so "on" and "On" differ; a Nothing
				' flag on this instance throws here, and a Nothing objInfo throws at the first
				' member access.
				If Not Me.EveryUserPatternEnable.Equals(.EveryUserPatternEnable) Then Return False
			End With

			Return True
		End Function

		''' <summary>
		''' ユーザ毎パターン設定 可否による、オブジェクト比較
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsEveryUserPatternEnable() As Boolean
			Get
				' Only the exact value "On" counts as enabled; "Off", "on", Nothing or any other
				' text reads as False.
				If Me.myEveryUserPatternEnable = COMMON_ON Then
					Return True
				End If
				Return False
			End Get
			Set(ByVal Value As Boolean)
				' The setter always stores one of the two constants, so a round trip through this
				' property turns any unexpected text into "On" or "Off".
				If Value Then
					Me.myEveryUserPatternEnable = COMMON_ON
				Else
					Me.myEveryUserPatternEnable = COMMON_OFF
				End If
			End Set
		End Property

	End Class
End Namespace
