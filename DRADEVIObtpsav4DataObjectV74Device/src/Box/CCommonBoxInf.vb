Imports System.Xml.Serialization

Namespace Box
	''' <summary>
	''' ボックス共通情報
	''' </summary>
	''' <remarks></remarks>
	<XmlType(Namespace:="DataObjectV74.Device.Box")> _
	Public Class CCommonBoxInf

		''' <summary>ボックス名</summary>
		Private myBoxName As String = ""

		''' <summary>
		''' ボックス名
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property BoxName() As String
			Get
				Return myBoxName
			End Get
			Set(ByVal Value As String)
				myBoxName = Value
			End Set
		End Property

		''' <summary>ボックス属性情報</summary>
		Private myBoxAttribute As New CBoxAttribute

		''' <summary>
		''' ボックス属性情報
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property BoxAttribute() As CBoxAttribute
			Get
				Return myBoxAttribute
			End Get
			Set(ByVal Value As CBoxAttribute)
				' Nothing is accepted, but Copy and Equals then throw.
				myBoxAttribute = Value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' 規定値
		End Sub

		''' <summary>
		''' コピー
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CCommonBoxInf
			Dim objTmp As CCommonBoxInf = Nothing
			objTmp = New CCommonBoxInf()
			objTmp.BoxName = BoxName
			' The attribute is copied through its own Copy, so the result never shares it with
			' this object.
			objTmp.BoxAttribute = BoxAttribute.Copy
			Return objTmp
		End Function

		''' <summary>
		''' 等値比較メソッド
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>等しければtrue</returns>
		Public Overloads Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean

			' objInfo, BoxName and BoxAttribute must not be Nothing. BoxName is compared ordinally
			' and case-sensitively.
			With objInfo
				If Me.BoxName.Equals(.BoxName) = False Then
					Return False
				End If
				If Me.BoxAttribute.Equals(.BoxAttribute) = False Then
					Return False
				End If
			End With

			Return True

		End Function

	End Class
End Namespace
