' Holds a single Enable string for a user track name setting. Copy duplicates it into a new object
' and Equals compares it as exact text, so "True" and "true" count as different values.
Option Strict On

Imports System
Imports System.Xml.Serialization

Namespace Address.Parameter
	<XmlType(TypeName:="UserTrackName")> _
	Public Class CUserTrackName

		'■■■メンバー変数■■■
		Private myEnable As String = ""

		'■■■プロパティ■■■
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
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
		Public Function Copy() As CUserTrackName

			' There is no SetDefault here, so resetting means assigning Enable directly; a new
			' object starts with an empty Enable.
			Dim objUserTrackName As New CUserTrackName
			With objUserTrackName
				.Enable = Me.Enable
			End With
			Return objUserTrackName

		End Function

		'--------------------------------------------------------------------------
		'	機能：比較
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Overloads Function Equals(ByVal objInfo As CUserTrackName) As Boolean

			With objInfo

				' The argument must not be Nothing, because reading .Enable through the With block
				' would throw a NullReferenceException instead of returning False.
				If Me.Enable.Equals(.Enable) = False Then Return False

			End With

			Return True

		End Function

	End Class
End Namespace
