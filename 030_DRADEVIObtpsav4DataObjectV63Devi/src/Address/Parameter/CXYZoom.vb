' Holds X and Y magnifications as text, both "1" in the field initializers and in SetDefault. Copy
' puts the two strings into a new instance, and Equals compares them ordinally, X first.
Imports System.Xml.Serialization
Namespace Address.Parameter


	''' <summary>
	''' 倍率情報を処理するクラス
	''' </summary>
	''' <remarks>X/Y倍率</remarks>
    <XmlType(TypeName:="XYZoom")> _
    Public Class CXYZoom
		''' <summary>
		''' Ｘ倍率
		''' </summary>
        Public Property X() As String
			Get
				Return myX
			End Get
			Set(ByVal Value As String)
				myX = Value
			End Set
		End Property
		Private myX As String = "1"

		''' <summary>
		''' Ｙ倍率
		''' </summary>
        Public Property Y() As String
			Get
				Return myY
			End Get
			Set(ByVal Value As String)
				myY = Value
			End Set
		End Property
		Private myY As String = "1"

		Public Sub New()
		End Sub

		Public Function Copy() As CXYZoom
			Dim XYRatioInfo As New CXYZoom
			With XYRatioInfo
				.X = Me.X
				.Y = Me.Y
			End With
			Copy = XYRatioInfo
		End Function

		''' <summary>
		''' 倍率情報等価比較関数
		''' </summary>
		''' <param name="objInfo">比較対象倍率情報オブジェクト</param>
		''' <returns>True:等価、False:非等価</returns>
		Public Function Equals(ByVal objInfo As CXYZoom) As Boolean
			With objInfo
				' This is a text comparison, not a numeric one, so "1" and "1.0" are unequal.
				' objInfo must be non-Nothing.
				If Me.X.Equals(.X) = False Then
					Return False
				End If
				If Me.Y.Equals(.Y) = False Then
					Return False
				End If
			End With
			Return True
		End Function
		Public Sub SetDefault()
			' プロパティデフォルト値設定
			myX = "1"
			myY = "1"
		End Sub
	End Class
End Namespace
