' Stores a vertical offset as three strings: Enable, Direction and Value. IsEnable gives a Boolean
' view of Enable for code and is left out of XML, so only the string form is serialized. Copy
' duplicates the raw strings, while Equals is looser: it compares Enable through its Boolean
' meaning and compares Value as a number when both sides parse as numbers. The constructor and
' SetDefault set the same defaults, with Enable holding the text False.
Namespace Address.Parameter
	''' <summary>オブジェクトの構造および変更の管理</summary>
	<System.Xml.Serialization.XmlType("Vertical")> _
	Public Class CVertical
#Region "宣言"
		'===========================================================
		'定数宣言
		'===========================================================
		Public Const ComComVerticalDirectionTop As String = "Top"
		Public Const ComComVerticalDirectionBottom As String = "Bottom"

		'===========================================================
		'変数宣言
		'===========================================================
		Private myEnable As String
		Private myDirection As String
		Private myValue As String
#End Region
#Region "Public Property"
		Public Property Enable() As String
			'===========================================================
			'機能：有効を取得する
			'引数：なし
			'戻値：有効
			'機能説明：有効を取得する
			'備考：
			'===========================================================
			Get
				Return myEnable
			End Get
			'===========================================================
			'機能：有効をセットする
			'引数：有効
			'戻値：なし
			'機能説明：有効をセットする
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
			' Assigning the Boolean False to a String stores the text "False", which IsEnable
			' reads back as False.
			myEnable = False
			myDirection = ""
			myValue = ""
		End Sub
		''' <summary>このオブジェクトのコピーを作成します</summary>
		''' <returns>新規に作成されたコピー オブジェクト</returns>
		Public Function Copy() As CVertical
			Dim objInfo As New CVertical
			objInfo.Enable = Me.Enable
			objInfo.Direction = Me.Direction
			objInfo.Value = Me.Value
			Return (objInfo)
		End Function
		''' <summary>
		''' オブジェクトを比較する
		''' </summary>
		''' <param name="objInfo">比較するオブジェクト</param>
		''' <returns>比較結果を返す</returns>
		Public Overloads Function Equals(ByVal objInfo As CVertical) As Boolean
			With objInfo
				' Comparing through IsEnable requires both Enable strings to convert with CBool,
				' otherwise this line throws. "True", "true" and "1" all count as equal here.
				If Me.IsEnable.Equals(.IsEnable) = False Then Return False
				If Me.Direction.Equals(.Direction) = False Then Return False
				' And, unlike AndAlso, evaluates both IsNumeric calls. The numeric path is taken
				' only when both values parse: for example "05" and "5" both become 5 and compare
				' equal. "5" against "" falls through to the ordinal string comparison and
				' differs. Both IsNumeric and CDbl follow the current culture.
				If IsNumeric(Me.Value) And IsNumeric(.Value) Then
					If Not CDbl(Me.Value).ToString.Equals(CDbl(.Value).ToString) Then
						Return False
					End If
				ElseIf Me.Value.Equals(.Value) = False Then
					Return False
				End If
			End With
			Return True
		End Function
		''' <summary>
		''' デフォルト値をセットする
		''' </summary>
		Public Sub SetDefault()
			myEnable = False
			myDirection = ""
			myValue = ""
		End Sub
#End Region
		Public Property Direction() As String
			''' <summary>
			''' 機能：オフセット方向(0:上/1:下)を取得する
			''' 引数：なし
			''' 戻値：オフセット方向
			''' 機能説明：オフセット方向(0:上/1:下)を取得する
			''' 備考：
			''' </summary>
			Get
				Return myDirection
			End Get
			''' <summary>
			''' 機能：オフセット方向(0:上/1:下)をセットする
			''' 引数：オフセット方向
			''' 戻値：なし
			''' 機能説明：オフセット方向(0:上/1:下)をセットする
			''' 備考：
			''' </summary>
			Set(ByVal Value As String)
				myDirection = Value
			End Set
		End Property
		Public Property Value() As String
			''' <summary>
			''' 機能：値を取得する
			''' 引数：なし
			''' 戻値：値
			''' 機能説明：値を取得する
			''' 備考：
			''' </summary>
			Get
				Return myValue
			End Get
			''' <summary>
			''' 機能：値をセットする
			''' 引数：値
			''' 戻値：なし
			''' 機能説明：値をセットする
			''' 備考：
			''' </summary>
			Set(ByVal Value As String)
				myValue = Value
			End Set
		End Property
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
				' CBool accepts True/False text or numeric text, where non-zero means True. Any
				' other text, including an empty Enable, raises InvalidCastException.
				Return CBool(myEnable)
			End Get
			'===========================================================
			'機能：有効をセットする
			'引数：有効
			'戻値：なし
			'機能説明：有効をセットする
			'備考：
			'===========================================================
			Set(ByVal Value As Boolean)
				' Stores the text "True" or "False", so the Enable string stays readable by the
				' getter above.
				myEnable = CStr(Value)
			End Set
		End Property
	End Class
End Namespace
