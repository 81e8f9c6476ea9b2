' Carries a transmit mode setting as two strings, Enable and Mode, for XML serialization. Copy
' puts both values into a new object, Equals compares them with exact string equality, and
' SetDefault clears both back to the empty strings the fields start with.
Option Strict On

Imports System
Imports System.Xml.Serialization

Namespace Address.Parameter
	''' <summary>
	''' With no TypeName given, the serializer uses the class name as the XML type name within this
	''' namespace.
	''' </summary>
	<XmlType(Namespace:="DataObjectV613.Device.Address.Parameter")> _
	Public Class CTxMode

		'■■■メンバー変数■■■
		Private myEnable As String = ""
		Private myMode As String = ""

		'■■■プロパティ■■■
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

		Public Property Mode() As String
			Get
				Return myMode
			End Get
			Set(ByVal Value As String)
				myMode = Value
			End Set
		End Property

		'■■■メソッド■■■
		'--------------------------------------------------------------------------
		'	機能：コンストラクタ
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Sub New()
		End Sub

		'--------------------------------------------------------------------------
		'	機能：メモリコピー
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Function Copy() As CTxMode

			Dim objTxMode As New CTxMode
			With objTxMode
				.Enable = Me.Enable
				.Mode = Me.Mode
			End With
			Return objTxMode

		End Function

		'--------------------------------------------------------------------------
		'	機能：比較
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Overloads Function Equals(ByVal objInfo As CTxMode) As Boolean

			With objInfo
				' Both Enable values must be non-null, since calling Equals on a null string
				' throws rather than returning False.
				If Me.Enable.Equals(.Enable) = False Then Return False
				If Me.Mode.Equals(.Mode) = False Then Return False
			End With

			Return True

		End Function

		'--------------------------------------------------------------------------
		'	機能：デフォルト設定
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Sub SetDefault()
			myEnable = ""
			myMode = ""
		End Sub

	End Class
End Namespace
