Imports System.Xml.Serialization

Namespace UserAuth.Parameter

	''' <summary>
	''' クラス：AuthData
	''' </summary>
	''' <remarks></remarks>
	<XmlType(TypeName:="AuthData")> _
	Public Class CAuthData

		''' <summary>
		''' メンバ変数
		''' </summary>
		''' <remarks></remarks>
		Private myMaxAuthData As String
		Private myExistAuthData As String

		''' <summary>
		''' AuthData作成可能な最大数
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property MaxAuthData() As String
			Get
				Return myMaxAuthData
			End Get
			Set(ByVal Value As String)
				myMaxAuthData = Value
			End Set
		End Property

		''' <summary>
		''' 現在のAuthData作成数
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ExistAuthData() As String
			Get
				Return myExistAuthData
			End Get
			Set(ByVal Value As String)
				myExistAuthData = Value
			End Set
		End Property
		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' Both counts start at the text "0". They are strings, and this class never parses
			' them or checks that ExistAuthData stays within MaxAuthData.
			myMaxAuthData = "0"
			myExistAuthData = "0"
		End Sub

		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>複製したオブジェクト</returns>
		''' <remarks></remarks>
		Public Function Copy() As CAuthData

			Dim objInfo As CAuthData
			objInfo = New CAuthData()
			With objInfo
				.MaxAuthData = MaxAuthData
				.ExistAuthData = ExistAuthData
			End With
			Return objInfo
		End Function

		''' <summary>
		''' 内容比較
		''' </summary>
		''' <param name="objInfo">比較対象オブジェクト</param>
		''' <returns>True:一致,False:不一致</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CAuthData) As Boolean
			With objInfo
				' Compares the text exactly, so "0" and "00" differ; a Nothing argument or a
				' Nothing count on this object raises NullReferenceException.
				If Not Me.MaxAuthData.Equals(.MaxAuthData) Then
					Return False
				End If
				If Not Me.ExistAuthData.Equals(.ExistAuthData) Then
					Return False
				End If
			End With
			Return True
		End Function
	End Class

End Namespace
