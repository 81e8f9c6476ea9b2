' Describes a vertical position setting: an Enable flag, a Direction that the constants name as
' "Top" or "Bottom", and a Value. Enable is stored as the text of a Boolean and exposed typed
' through IsEnable, which the serializer skips. Copy copies all three strings, SetDefault restores
' "False" and empty strings, and Equals compares the flag as a Boolean and the value numerically
' when both sides parse as numbers.
Option Strict On

Imports System
Imports System.Xml.Serialization

Namespace Address.Parameter
	<XmlType(TypeName:="Vertical")> _
	Public Class CVertical

		'■■■定数■■■
		' 縦位置方向　上
		Public Const ComComVerticalDirectionTop As String = "Top"
		' 縦位置方向　下
		Public Const ComComVerticalDirectionBottom As String = "Bottom"

		'■■■メンバー変数■■■
		Private myEnable As String = CType(False, String)
		Private myDirection As String = ""
		Private myValue As String = ""

		'■■■プロパティ■■■
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

		Public Property Direction() As String
			Get
				Return myDirection
			End Get
			Set(ByVal Value As String)
				myDirection = Value
			End Set
		End Property

		Public Property Value() As String
			Get
				Return myValue
			End Get
			Set(ByVal Value As String)
				myValue = Value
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
		Public Function Copy() As CVertical

			Dim objVertical As New CVertical
			With objVertical
				.Enable = Me.Enable
				.Direction = Me.Direction
				.Value = Me.Value
			End With
			Return objVertical

		End Function

		'--------------------------------------------------------------------------
		'	機能：比較
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Overloads Function Equals(ByVal objInfo As CVertical) As Boolean

			With objInfo
				' Compares parsed Booleans, so "True" and "true" match; an Enable that is not
				' Boolean text, such as the empty string, makes the conversion throw.
				If Me.IsEnable.Equals(.IsEnable) = False Then Return False
				If Me.Direction.Equals(.Direction) = False Then Return False
				' The = binds before And, so this is true when both values are numeric, and And
				' evaluates both sides. Numeric values go through Double, e.g. "10" and "10.0"
				' both become 10 and match, while "abc" and "ABC" fall to the exact comparison
				' below and differ.
				If IsNumeric(Me.Value) And IsNumeric(.Value) = True Then
					If CType(Me.Value, Double).ToString.Equals(CType(.Value, Double).ToString) = False Then Return False
				Else
					If Me.Value.Equals(.Value) = False Then Return False
				End If
			End With

			Return True
		End Function

		'--------------------------------------------------------------------------
		'	機能：デフォルト設定
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Sub SetDefault()
			myEnable = CType(False, String)
			myDirection = ""
			myValue = ""
		End Sub

		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				Return CType(myEnable, Boolean)
			End Get
			Set(ByVal Value As Boolean)
				myEnable = CType(Value, String)
			End Set
		End Property

	End Class
End Namespace
