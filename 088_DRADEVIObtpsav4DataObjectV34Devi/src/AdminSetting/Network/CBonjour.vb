' Keeps the Bonjour on/off flag and Bonjour name as text for XML serialization. Copy returns a new
' instance with both strings carried over. Equals compares the flag and then the name, and returns
' False at the first difference. IsEnable is a Boolean view of the same field as Enable and is
' left out of the XML, so the two views never drift apart.
Namespace AdminSetting.Network
	''' <summary>
	''' BonJour設定情報
	''' </summary>
	<System.Xml.Serialization.XmlType("Bonjour")> _
	Public Class CBonjour
		Private myEnable As String = "False"
		Private myBonjourName As String = ""

		''' <summary>
		''' Bonjourの有効/無効が指定される
		''' </summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property
		''' <summary>
		''' Bonjour名が指定される
		''' </summary>
		Public Property BonjourName() As String
			Get
				Return myBonjourName
			End Get
			Set(ByVal Value As String)
				myBonjourName = Value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' この属性を含む親クラスからコピー
		''' </summary>
		Public Function Copy() As CBonjour
			Dim objInfo As New CBonjour

			With objInfo
				.Enable = Me.Enable
				.BonjourName = Me.BonjourName
			End With
			Return objInfo
		End Function

		''' <summary>
		''' このクラスを比較
		''' </summary>
		Public Function Equals(ByVal objInfo As CBonjour) As Boolean
			With objInfo
				' String.Equals is ordinal and case-sensitive, so Enable "True" against "true"
				' gives False here even though IsEnable reads both as True. objInfo must not be
				' Nothing.
				If Not (Me.Enable.Equals(.Enable)) Then Return False
				If Not (Me.BonjourName.Equals(.BonjourName)) Then Return False
			End With

			Return True
		End Function

		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' VB conversion reads "True" or "False" in any letter case, and the "False"
				' default keeps a new instance readable. An empty or unreadable string throws
				' InvalidCastException.
				Return CType(CType(myEnable, String), Boolean)
			End Get
			Set(ByVal value As Boolean)
				myEnable = CType(value, String)
			End Set
		End Property
	End Class
End Namespace
