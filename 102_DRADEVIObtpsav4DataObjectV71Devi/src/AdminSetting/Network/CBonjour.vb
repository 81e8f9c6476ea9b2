#Region "CBonjour"


	''' <summary>情報クラス/無し</summary>
	''' <remarks></remarks>
Namespace AdminSetting.Network
	''' <summary>
	''' The XML type name is fixed to Bonjour rather than the class name.
	''' </summary>
	<System.Xml.Serialization.XmlTypeAttribute(TypeName:="Bonjour")> _
	Public Class CBonjour
#Region " Declaration "
		''' <summary> Off </summary>
		Public Const Common_Off As String = "Off"
		''' <summary> On </summary>
		Public Const Common_On As String = "On"
#End Region

#Region " Variable "
		''' <summary>Bonjour設定値</summary>
		Private myEnable As String = "False"
		''' <summary>Bonjour名</summary>
		Private myBonjourName As String = String.Empty
		''' <summary> 広域Bonjourの設定 </summary>
		Private myWideAreaBonjourSetting As String = String.Empty
#End Region
#Region " Property "
		''' <summary>Bonjour設定値</summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				' Holds the text that IsEnable parses. The default "False" is the same text
				' IsEnable's setter writes, so the string and Boolean forms round-trip.
				myEnable = Value
			End Set
		End Property
		''' <summary>Bonjour名</summary>
		Public Property BonjourName() As String
			Get
				Return myBonjourName
			End Get
			Set(ByVal Value As String)
				myBonjourName = Value
			End Set
		End Property
		''' <summary> 広域Bonjourの設定 </summary>
		Public Property WideAreaBonjourSetting() As String
			Get
				Return myWideAreaBonjourSetting
			End Get
			Set(ByVal Value As String)
				' IsWideAreaBonjourSetting reads this field as "On" or "Off"; the field starts
				' empty.
				myWideAreaBonjourSetting = Value
			End Set
		End Property

#End Region
#Region " Constructor "
		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
		End Sub
#End Region
#Region " ToString "
		''' <summary>
		''' このインスタンスの複製を作成する
		''' </summary>
		''' <returns>複製したインスタンス</returns>
		''' <remarks></remarks>
		Public Function Copy() As CBonjour
			' All three members are strings, so copying them field by field already gives a fully
			' independent instance.
			Dim cInfo As New CBonjour

			cInfo.Enable = Me.Enable
			cInfo.BonjourName = Me.BonjourName
			cInfo.WideAreaBonjourSetting = Me.WideAreaBonjourSetting
			Return cInfo
		End Function
		''' <summary>
		''' The comparison is ordinal, so case differences count. objInfo must not be Nothing.
		''' </summary>
		Public Function Equals(ByVal objInfo As CBonjour) As Boolean
			With objInfo
				If Me.Enable.Equals(.Enable) = False Then Return False
				If Me.BonjourName.Equals(.BonjourName) = False Then Return False
				If Me.WideAreaBonjourSetting.Equals(.WideAreaBonjourSetting) = False Then Return False
			End With
			Return True
		End Function
#End Region

#Region "Property"
		''' <summary>Bonjour設定値</summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' CType from String to Boolean accepts "True" or "False" in any case, and numeric
				' text where non-zero is True; any other text, including empty, throws
				' InvalidCastException.
				Return CType(myEnable, Boolean)
			End Get
			Set(ByVal Value As Boolean)
				' Converting a Boolean to String writes "True" or "False".
				myEnable = CType(Value, String)
			End Set
		End Property
		''' <summary> 広域Bonjourの設定 </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsWideAreaBonjourSetting() As Boolean
			Get
				' Reading the property rewrites an empty or Nothing field to "Off" in place, so a
				' later Equals, Copy or serialization sees "Off" instead of empty.
				If String.IsNullOrEmpty(myWideAreaBonjourSetting) Then
					myWideAreaBonjourSetting = Common_Off
				End If

				' Only the exact ordinal text "On" gives True; "on" or "True" both give False.
				If myWideAreaBonjourSetting.Equals(Common_On) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				If value Then
					myWideAreaBonjourSetting = Common_On
				Else
					myWideAreaBonjourSetting = Common_Off
				End If
			End Set
		End Property
#End Region
	End Class
End Namespace
#End Region
