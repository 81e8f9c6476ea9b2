' Holds a user-authentication pattern setting made of four members. These are a selection object,
' separate custom patterns for copy and for scan/FAX/box, and an On/Off flag for the shared
' pattern. The constructor creates each nested object and sets the flag to "Off", so Copy and
' Equals can call into every member of a new instance. Copy builds a new instance from each nested
' object's own Copy plus the flag string. Equals checks the four members in order and stops at the
' first difference.
Namespace UserAuth
	Public Class CAuthCustomPatternSetting
		''' <summary>
		''' Exposed through SelectData, which the XmlElement attribute serializes as an element
		''' named Select rather than SelectData.
		''' </summary>
		Private mySelect As Parameter.CPatternSettingSelect
		Private myCopyCustomPattern As Parameter.CCustomPatternSetting
		Private myScanCustomPattern As Parameter.CCustomPatternSetting
		Private myEveryUserPatternEnable As String

		Public Const COMMON_ON As String = "On"
		Public Const COMMON_OFF As String = "Off"

		''' <summary>
		''' パターン設定(シンプル/カスタム)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<Xml.Serialization.XmlElement(ElementName:="Select")> _
		Public Property SelectData() As Parameter.CPatternSettingSelect
			Get
				Return Me.mySelect
			End Get
			Set(ByVal value As Parameter.CPatternSettingSelect)
				Me.mySelect = value
			End Set
		End Property

		''' <summary>
		''' コピーのカスタムパターン設定
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<Xml.Serialization.XmlElement(ElementName:="CopyCustomPattern")> _
		Public Property CopyCustomPattern() As Parameter.CCustomPatternSetting
			Get
				Return Me.myCopyCustomPattern
			End Get
			Set(ByVal value As Parameter.CCustomPatternSetting)
				Me.myCopyCustomPattern = value
			End Set
		End Property

		''' <summary>
		''' スキャン/FAX/ボックスのカスタムパターン設定
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<Xml.Serialization.XmlElement(ElementName:="ScanCustomPattern")> _
		Public Property ScanCustomPattern() As Parameter.CCustomPatternSetting
			Get
				Return Me.myScanCustomPattern
			End Get
			Set(ByVal value As Parameter.CCustomPatternSetting)
				Me.myScanCustomPattern = value
			End Set
		End Property

		''' <summary>
		''' 共通パターン設定の利用
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property EveryUserPatternEnable() As String
			Get
				Return Me.myEveryUserPatternEnable
			End Get
			Set(ByVal value As String)
				Me.myEveryUserPatternEnable = value
			End Set
		End Property

		Public Sub New()
			Me.mySelect = New Parameter.CPatternSettingSelect()
			Me.myCopyCustomPattern = New Parameter.CCustomPatternSetting()
			Me.myScanCustomPattern = New Parameter.CCustomPatternSetting()
			Me.myEveryUserPatternEnable = COMMON_OFF
		End Sub

		''' <summary>
		''' コピーを生成する
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CAuthCustomPatternSetting
			Dim objCustomPattern As New CAuthCustomPatternSetting()

			With objCustomPattern
				' Nested objects go through their own Copy methods, while the flag string is
				' assigned as it is.
				.SelectData = Me.SelectData.Copy()
				.CopyCustomPattern = Me.CopyCustomPattern.Copy()
				.ScanCustomPattern = Me.ScanCustomPattern.Copy()
				.EveryUserPatternEnable = Me.EveryUserPatternEnable
			End With

			Return objCustomPattern
		End Function

		''' <summary>
		'''  等価比較を行う
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>比較結果(true:等価)</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CAuthCustomPatternSetting) As Boolean
			With objInfo
				' objInfo must not be Nothing. Each nested comparison uses that class's own
				' Equals. The flag at the end is compared with String.Equals, which is
				' case-sensitive, so "on" and "On" differ.
				If Not Me.SelectData.Equals(.SelectData) Then
					Return False
				End If

				If Not Me.CopyCustomPattern.Equals(.CopyCustomPattern) Then
					Return False
				End If

				If Not Me.ScanCustomPattern.Equals(.ScanCustomPattern) Then
					Return False
				End If

				If Not Me.EveryUserPatternEnable.Equals(.EveryUserPatternEnable) Then
					Return False
				End If
			End With

			'一致した場合
			Return True
		End Function

		''' <summary>
		''' 変換プロパティ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<Xml.Serialization.XmlIgnore()> _
		Public Property IsEveryUserPatternEnable() As Boolean
			Get
				' The = operator treats Nothing as an empty string, so a Nothing flag reads as
				' False without an exception. Unlike IsMiddleServerUse in CAuthCapability, the
				' field is not rewritten.
				If Me.myEveryUserPatternEnable = COMMON_ON Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				' Only the two constants are written here, so a value set through this property
				' always matches COMMON_ON or COMMON_OFF.
				If value = True Then
					Me.myEveryUserPatternEnable = COMMON_ON
				Else
					Me.myEveryUserPatternEnable = COMMON_OFF
				End If
			End Set
		End Property
	End Class
End Namespace
