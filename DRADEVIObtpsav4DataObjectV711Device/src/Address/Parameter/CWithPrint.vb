' Holds a single On/Off print flag as text, defaulting to Off in both the constructor and
' SetDefault. IsEnable is a Boolean view left out of XML, and its setter writes only the two
' constants.
Namespace Address.Parameter
	''' <summary>オブジェクトの構造および変更の管理</summary>
	<System.Xml.Serialization.XmlType("WithPrint")> _
	Public Class CWithPrint
#Region "宣言"
		'===========================================================
		'定数宣言
		'===========================================================
		''オンオフEnabled(Off)
		Public Const ComOnOffEnabledOff As String = "Off"
		''オンオフEnabled(On)
		Public Const ComOnOffEnabledOn As String = "On"

		Private myEnable As String
#End Region
#Region "Public Property"
		Public Property Enable() As String
			'===========================================================
			'機能：有効かを取得する
			'引数：なし
			'戻値：有効
			'機能説明：有効かを取得する
			'備考：
			'===========================================================
			Get
				Return myEnable
			End Get
			'===========================================================
			'機能：有効を設定する
			'引数：有効
			'戻値：なし
			'機能説明：有効を設定する
			'備考：
			'===========================================================
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property
#End Region
#Region "Public Method"
		''' <summary>コンストラクタ</summary>
		Public Sub New()
			' Starts at Off rather than empty, so IsEnable reads False and Equals has a
			' non-Nothing string to compare.
			myEnable = ComOnOffEnabledOff

		End Sub
		''' <summary>このオブジェクトのコピーを作成します</summary>
		''' <returns>新規に作成されたコピー オブジェクト</returns>
		Public Function Copy() As CWithPrint
			Dim objInfo As New CWithPrint
			' Copies the raw text, so a value outside On/Off survives the copy.
			objInfo.Enable = Me.Enable
			Return (objInfo)
		End Function
		''' <summary>
		''' オブジェクトを比較する
		''' </summary>
		''' <param name="objInfo">比較するオブジェクト</param>
		''' <returns>比較結果を返す</returns>
		Public Overloads Function Equals(ByVal objInfo As CWithPrint) As Boolean
			With objInfo
				' Compares the raw text ordinally, so two objects whose IsEnable both read False
				' can still differ, for example Off against an empty string.
				If Me.Enable.Equals(.Enable) = False Then Return False
			End With
			Return True
		End Function

		''' <summary>デフォルト値をセットする</summary>
		Public Sub SetDefault()
			myEnable = ComOnOffEnabledOff
		End Sub
#End Region
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsEnable() As Boolean
			'===========================================================
			'機能：有効かを取得する
			'引数：なし
			'戻値：有効
			'機能説明：有効かを取得する
			'備考：
			'===========================================================
			Get
				' True only for text equal to On; any other value, including empty, reads False.
				Return (myEnable = ComOnOffEnabledOn)
			End Get
			'===========================================================
			'機能：有効をセットする
			'引数：有効
			'戻値：なし
			'機能説明：有効をセットする
			'備考：
			'===========================================================
			Set(ByVal Value As Boolean)
				' Normalizes the stored text to one of the two constants, whatever it held before.
				If Value Then
					myEnable = ComOnOffEnabledOn
				Else
					myEnable = ComOnOffEnabledOff
				End If
			End Set
		End Property
	End Class
End Namespace
