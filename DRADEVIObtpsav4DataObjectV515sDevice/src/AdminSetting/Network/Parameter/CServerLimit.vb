' Holds a size limit and an Enable flag as strings for XML serialization, with IsEnable converting
' the flag text through CBool.
Namespace AdminSetting.Network.Parameter
	<System.Xml.Serialization.XmlType(TypeName := "ServerLimit")> _
	Public Class CServerLimit
		Private myEnable As String
		Private myLimitSize As String

		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

		Public Property LimitSize() As String
			Get
				Return myLimitSize
			End Get
			Set(ByVal Value As String)
				myLimitSize = Value
			End Set
		End Property

		''' <summary>
		''' Enable starts as the text False so IsEnable can parse it; LimitSize starts empty and
		''' stays free text.
		''' </summary>
		Public Sub New()
			myEnable = "False"
			myLimitSize = ""
		End Sub

		Public Function Copy() As CServerLimit
			Dim retInfo As New CServerLimit
			With retInfo
				.Enable = Me.Enable
				.LimitSize = Me.LimitSize
			End With
			Return retInfo
		End Function

		Public Function Equals(ByVal objInfo As CServerLimit) As Boolean
			With objInfo
				If Me.Enable.Equals(.Enable) = False Then
					Return False
				End If
				If Me.LimitSize.Equals(.LimitSize) = False Then
					Return False
				End If
			End With
			Return True
		End Function

		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' CBool accepts "True" or "False" in any case; On, Off or an empty string raise
				' InvalidCastException. The setter writes True or False text.
				Return CBool(myEnable)
			End Get
			Set(ByVal value As Boolean)
				myEnable = value.ToString
			End Set
		End Property

	End Class
End Namespace
