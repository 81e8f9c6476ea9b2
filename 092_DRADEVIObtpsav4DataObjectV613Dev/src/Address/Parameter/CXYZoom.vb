' Holds X and Y zoom factors as strings, each starting at "1". Copy copies both, SetDefault puts
' both back to "1", and Equals compares them as text.
Option Strict On

Imports System
Imports System.Xml.Serialization

Namespace Address.Parameter
	<XmlType(TypeName:="XYZoom")> _
	Public Class CXYZoom

		'■■■メンバー変数■■■
		Private myX As String = "1"
		Private myY As String = "1"

		'■■■プロパティ■■■
		Public Property X() As String
			Get
				Return myX
			End Get
			Set(ByVal Value As String)
				myX = Value
			End Set
		End Property

		Public Property Y() As String
			Get
				Return myY
			End Get
			Set(ByVal Value As String)
				myY = Value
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
		Public Function Copy() As CXYZoom

			' Builds a new object and overwrites both of its defaults, so the copy carries this
			' object's factors.
			Dim objXYZoom As New CXYZoom
			With objXYZoom
				.X = Me.X
				.Y = Me.Y
			End With
			Return objXYZoom

		End Function

		'--------------------------------------------------------------------------
		'	機能：比較
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Overloads Function Equals(ByVal objInfo As CXYZoom) As Boolean

			With objInfo
				' This is a plain string comparison with no numeric parsing, so "1" and "1.0"
				' count as different factors; X and Y must not be Nothing.
				If Me.X.Equals(.X) = False Then Return False

				If Me.Y.Equals(.Y) = False Then Return False

			End With

			Return True

		End Function

		'--------------------------------------------------------------------------
		'	機能：デフォルト設定
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Sub SetDefault()
			' Matches the field initialisers, so a reset object equals a newly constructed one.
			myX = "1"
			myY = "1"
		End Sub

	End Class
End Namespace
