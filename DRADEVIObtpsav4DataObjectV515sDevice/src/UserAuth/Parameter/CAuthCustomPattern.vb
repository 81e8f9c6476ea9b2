' Holds the user-authentication customization setting as two strings, an On/Off switch and a
' pattern name, which the constructor starts at Off and Basic. Callers read or write the raw
' strings through Enable and CustomPattern, while IsEnable maps the switch to a Boolean and is
' kept out of XML by XmlIgnore. Copy builds a new instance field by field, and Equals compares the
' two strings in turn.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

	''' <summary>
	''' クラス：ユーザ認証カスタマイズ設定クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CAuthCustomPattern
		''' <summary>
		''' メンバ変数
		''' </summary>
		''' <remarks></remarks>
		Private myEnable As String
		''' <summary>
		''' Expected to hold one of the CustomPattern_ constants, though the setter accepts any
		''' string.
		''' </summary>
		Private myCustomPattern As String

		''' <summary>
		''' 定数定義
		''' </summary>
		''' <remarks></remarks>
		Public Const COMMON_ON As String = "On"
		Public Const COMMON_OFF As String = "Off"

		Public Const CustomPattern_Full As String = "Full"
		Public Const CustomPattern_Standard As String = "Standard"
		Public Const CustomPattern_Basic As String = "Basic"
		Public Const CustomPattern_Custom1 As String = "Custom1"
		Public Const CustomPattern_Custom2 As String = "Custom2"
		Public Const CustomPattern_Custom3 As String = "Custom3"

		''' <summary>
		''' カスタムパターン
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

		''' <summary>
		''' カスタムパターン
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property CustomPattern() As String
			Get
				Return myCustomPattern
			End Get
			Set(ByVal Value As String)
				myCustomPattern = Value
			End Set
		End Property


		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' A fresh instance serializes as Off and Basic until a caller sets other values.
			myEnable = COMMON_OFF
			myCustomPattern = CustomPattern_Basic
		End Sub

		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>複製したオブジェクト</returns>
		''' <remarks></remarks>
		Public Function Copy() As CAuthCustomPattern
			Dim objInfo As New CAuthCustomPattern()

			With objInfo
				.Enable = Enable
				.CustomPattern = CustomPattern
			End With
			Return objInfo
		End Function

		''' <summary>
		''' 内容比較
		''' </summary>
		''' <param name="objInfo">比較対象オブジェクト</param>
		''' <returns>True:一致,False:不一致</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CAuthCustomPattern) As Boolean
			With objInfo
				' String.Equals is ordinal and case-sensitive, so "on" and "On" count as different
				' here.
				If Not Me.Enable.Equals(.Enable) Then
					Return False
				End If
				If Not Me.CustomPattern.Equals(.CustomPattern) Then
					Return False
				End If
			End With
			Return True
		End Function

		''' <summary>
		''' カスタムパターンの使用
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlIgnoreAttribute()> _
		Public Property IsEnable() As Boolean
			Get
				' Reading normalizes a Nothing or empty switch to Off in the field itself, so
				' Enable returns Off after the first IsEnable read.
				If String.IsNullOrEmpty(myEnable) Then myEnable = COMMON_OFF
				If myEnable.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value = True Then
					myEnable = COMMON_ON
				Else
					myEnable = COMMON_OFF
				End If
			End Set
		End Property


	End Class

End Namespace
