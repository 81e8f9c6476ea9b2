' Describes a zoom setting: a MagType string, an automatic flag stored as Boolean text and
' serialized as the element "Auto", and a nested CXYZoom with the X and Y factors. IsAutoInfo
' gives the flag as a Boolean and is not serialized. Copy deep-copies the nested factors, and
' Equals compares the strings and then delegates to CXYZoom.Equals. SetDefault resets the object
' in place.
Option Strict On

Imports System
Imports System.Xml.Serialization

Namespace Address.Parameter
	<XmlType(TypeName:="Zoom")> _
	Public Class CZoom

		'■■■メンバー変数■■■
		Private myMagType As String = ""
		Private myAutoInfo As String = CType(False, String)
		Private myXYZoom As CXYZoom = New CXYZoom

		'■■■プロパティ■■■
		Public Property MagType() As String
			Get
				Return myMagType
			End Get
			Set(ByVal Value As String)
				myMagType = Value
			End Set
		End Property

		<XmlElement(ElementName:="Auto")> _
		Public Property AutoInfo() As String
			Get
				Return myAutoInfo
			End Get
			Set(ByVal Value As String)
				myAutoInfo = Value
			End Set
		End Property

		Public Property XYZoom() As CXYZoom
			Get
				Return myXYZoom
			End Get
			Set(ByVal Value As CXYZoom)
				myXYZoom = Value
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
		Public Function Copy() As CZoom

			Dim objZoom As New CZoom
			With objZoom
				.MagType = Me.MagType
				.AutoInfo = Me.AutoInfo
				.XYZoom = Me.XYZoom.Copy()
			End With
			Return objZoom

		End Function

		'--------------------------------------------------------------------------
		'	機能：比較
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Overloads Function Equals(ByVal objInfo As CZoom) As Boolean

			With objInfo
				If Me.MagType.Equals(.MagType) = False Then Return False

				' Compared as text, so "True" and "true" differ here even though IsAutoInfo reads
				' both as True.
				If Me.AutoInfo.Equals(.AutoInfo) = False Then Return False

				If Me.XYZoom.Equals(.XYZoom) = False Then Return False

			End With

			Return True

		End Function

		'--------------------------------------------------------------------------
		'	機能：デフォルト設定
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Sub SetDefault()
			myMagType = ""
			myAutoInfo = CType(False, String)
			' Resets the existing CXYZoom rather than creating a new one, so anyone holding that
			' instance sees its factors return to "1".
			myXYZoom.SetDefault()
		End Sub

		<XmlIgnore()> _
		Public Property IsAutoInfo() As Boolean
			Get
				' Throws if the stored text is not a Boolean string, such as the empty string.
				Return CType(myAutoInfo, Boolean)
			End Get
			Set(ByVal Value As Boolean)
				myAutoInfo = CType(Value, String)
			End Set
		End Property

	End Class
End Namespace
