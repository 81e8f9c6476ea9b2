' Holds an on/off switch for a with-print option, stored as the text "On" or "Off" and starting as
' "Off". IsEnable, ignored by the serializer, maps that text to a Boolean and back. Copy copies
' the text, Equals compares it exactly, and SetDefault returns it to "Off".
Option Strict On

Imports System
Imports System.Xml.Serialization

Namespace Address.Parameter
	<XmlType(TypeName:="WithPrint")> _
	Public Class CWithPrint

		'■■■定数■■■
		' OnOff EnabledOff
		Public Const ComOnOffEnabledOff As String = "Off"
		' OnOff EnabledOn 
		Public Const ComOnOffEnabledOn As String = "On"

		'■■■メンバー変数■■■
		Private myEnable As String = ComOnOffEnabledOff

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
		Public Function Copy() As CWithPrint

			Dim objWithPrint As New CWithPrint
			With objWithPrint
				.Enable = Me.Enable
			End With
			Return objWithPrint

		End Function

		'--------------------------------------------------------------------------
		'	機能：比較
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Overloads Function Equals(ByVal objInfo As CWithPrint) As Boolean

			With objInfo

				' Compares the raw text, so a value outside "On"/"Off" is kept and compared as is
				' rather than mapped through IsEnable.
				If Me.Enable.Equals(.Enable) = False Then Return False

			End With

			Return True

		End Function


		'--------------------------------------------------------------------------
		'	機能：デフォルト設定
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Sub SetDefault()
			myEnable = ComOnOffEnabledOff
		End Sub

		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' Only text equal to "On" yields True; "Off", empty or any other text yields
				' False.
				If myEnable = ComOnOffEnabledOn Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				' Writes only the two constants, so setting through IsEnable always leaves Enable
				' as "On" or "Off".
				If Value = True Then
					myEnable = ComOnOffEnabledOn
				Else
					myEnable = ComOnOffEnabledOff
				End If
			End Set
		End Property
	End Class
End Namespace
