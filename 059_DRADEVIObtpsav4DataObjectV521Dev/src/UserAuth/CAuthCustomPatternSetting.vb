' Groups a custom access-control selection, separate copy and scan pattern settings, and a
' per-user enable flag held as the text On or Off. The nested objects are created up front so that
' Copy and Equals can call through them on a new instance. Copy rebuilds each nested object with
' its own Copy and carries the flag string over, while Equals checks the members in declaration
' order and stops at the first difference. IsEveryUserPatternEnable gives a Boolean view of the
' flag that XmlSerializer ignores, so only the string is written.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter

Namespace UserAuth
	''' <summary>
	'''カスタムアクセス制御設定クラス
	''' </summary>
	Public Class CAuthCustomPatternSetting

		Public Const COMMON_ON As String = "On"
		Public Const COMMON_OFF As String = "Off"

#Region "プロパティ定義"
		''' <summary>
		'''カスタムアクセス制御選択
		''' </summary>
		Private mySelect As CPatternSettingSelect = New CPatternSettingSelect
		''' <summary>
		''' The property is named SelectData but serialized as the element Select, so renaming the
		''' property leaves the XML unchanged; changing ElementName would change it.
		''' </summary>
		<XmlElement(ElementName:="Select")> _
		Public Property SelectData() As CPatternSettingSelect
			Get
				Return mySelect
			End Get
			Set(ByVal value As CPatternSettingSelect)
				mySelect = value
			End Set
		End Property

		''' <summary>
		'''コピーカスタムアクセス制御設定
		''' </summary>
		Private myCopyCustomPattern As CCustomPatternSetting = New CCustomPatternSetting
		<XmlElement(ElementName:="CopyCustomPattern")> _
		Public Property CopyCustomPattern() As CCustomPatternSetting
			Get
				Return myCopyCustomPattern
			End Get
			Set(ByVal value As CCustomPatternSetting)
				myCopyCustomPattern = value
			End Set
		End Property

		''' <summary>
		'''スキャンカスタムアクセス制御設定
		''' </summary>
		Private myScanCustomPattern As CCustomPatternSetting = New CCustomPatternSetting
		<XmlElement(ElementName:="ScanCustomPattern")> _
		Public Property ScanCustomPattern() As CCustomPatternSetting
			Get
				Return myScanCustomPattern
			End Get
			Set(ByVal value As CCustomPatternSetting)
				myScanCustomPattern = value
			End Set
		End Property

		''' <summary>
		'''ユーザー別アクセス制御有効
		''' </summary>
		Private myEveryUserPatternEnable As String = COMMON_OFF
		''' <summary>
		''' Defaults to Off; the setter stores any string unchanged, and only the exact text On
		''' counts as enabled.
		''' </summary>
		Public Property EveryUserPatternEnable() As String
			Get
				Return myEveryUserPatternEnable
			End Get
			Set(ByVal value As String)
				myEveryUserPatternEnable = value
			End Set
		End Property
#End Region

#Region "Shared/New"
		''' <summary>
		'''初期構築
		''' </summary>
		Public Sub New()
		End Sub
#End Region 'Shared/New

		''' <summary>
		''' 値のコピー
		''' </summary>
		Public Function Copy() As CAuthCustomPatternSetting
			Dim Result As New CAuthCustomPatternSetting
			With DirectCast(Result, CAuthCustomPatternSetting)
				.SelectData = Me.SelectData.Copy
				.CopyCustomPattern = Me.CopyCustomPattern.Copy
				.ScanCustomPattern = Me.ScanCustomPattern.Copy
				.EveryUserPatternEnable = Me.EveryUserPatternEnable
			End With

			Return Result
		End Function

		''' <summary>
		''' 2つのリストの内容を比較します
		''' </summary>
		''' <param name="objInfo">比較対象のリスト</param>
		''' <returns>True：同じ内容, False：異なる内容</returns>
		Public Function Equals(ByVal objInfo As CAuthCustomPatternSetting) As Boolean
			With DirectCast(objInfo, CAuthCustomPatternSetting)
				If Not Me.SelectData.Equals(.SelectData) Then Return False

				If Not Me.CopyCustomPattern.Equals(.CopyCustomPattern) Then Return False

				If Not Me.ScanCustomPattern.Equals(.ScanCustomPattern) Then Return False

				If Not Me.EveryUserPatternEnable.Equals(.EveryUserPatternEnable) Then Return False

			End With

			Return True
		End Function

		''' <summary>
		''' ユーザー別アクセス制御が有効か 
		''' </summary>
		''' <value>True=有効/False=無効</value>
		<XmlIgnore()> _
		Public Property IsEveryUserPatternEnable() As Boolean
			Get
				'定数と同値か比較
				If Me.myEveryUserPatternEnable = COMMON_ON Then
					' Unlike the similar flag in CAuthCapability, Nothing or empty text is not
					' rewritten here; VB's = treats it as not equal to On, so the getter returns
					' False and has no side effect.
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				'値に応じて定数代入
				If value Then
					Me.myEveryUserPatternEnable = COMMON_ON
				Else
					Me.myEveryUserPatternEnable = COMMON_OFF
				End If
			End Set
		End Property

	End Class
End Namespace
