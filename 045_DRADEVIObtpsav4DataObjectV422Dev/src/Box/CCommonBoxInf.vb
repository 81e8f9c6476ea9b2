' Pairs a box name with a CBoxAttribute and offers the same Copy and Equals pattern as CBoxInfo,
' which holds one of these as its ComInf.
Imports System

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common

Namespace Box
	''' <summary>
	''' BOX属性
	''' </summary>
	<Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.Box")> _
	Public Class CCommonBoxInf

#Region " プライベート変数 "
		Private myBoxName As String = ""
		''' <summary>
		''' Created at construction so Copy and Equals can call into it without a Nothing check.
		''' </summary>
		Private myBoxAttribute As New CBoxAttribute()
#End Region

#Region " コンストラクタ "
		''' <summary>
		''' コンストラクタです。
		''' </summary>
		Public Sub New()
		End Sub
#End Region

#Region " パブリックプロパティ "

		''' <summary>
		''' BOX名を取得/設定します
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


		''' <summary>
		''' BOX属性を取得/設定します
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property BoxAttribute() As CBoxAttribute
			Get
				Return myBoxAttribute
			End Get
			Set(ByVal Value As CBoxAttribute)
				Me.myBoxAttribute = Value
			End Set
		End Property

#End Region

		''' <summary>
		''' コピー処理を行います。
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CCommonBoxInf
			Dim objCopy As New CCommonBoxInf()

			With objCopy
				.BoxName = Me.BoxName
				' The attribute gets its own Copy call, so the new instance does not share the
				' attribute object with this one.
				.BoxAttribute = Me.BoxAttribute.Copy()
			End With
			Return objCopy
		End Function

		''' <summary>
		''' 同一性の比較を行います。
		''' </summary>
		''' <param name="objInfo">比較を行うクラス</param>
		''' <returns>true:一致,false:不一致</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean
			' objInfo must not be Nothing. BoxName is compared ordinally first, and the attribute
			' is compared only if the names match.
			Dim obj As CCommonBoxInf = objInfo

			If Not Me.BoxName.Equals(obj.BoxName) Then
				Return False
			End If
			If Not Me.BoxAttribute.Equals(obj.BoxAttribute) Then
				Return False
			End If
			obj = Nothing
			Return True
		End Function

	End Class
End Namespace
