' Holds one key entry as four strings, all starting empty, so the XML serializer can round-trip
' it. Copy makes an independent instance, and Equals compares every field with ordinal,
' case-sensitive string equality; CKeyList relies on that comparison for its own
' element-by-element check.
Namespace AdminSetting.InterfaceSetting
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.AdminSetting.InterfaceSetting")> _
	Public Class CKey
		Private myIndex As String = ""
		Private myType As String = ""
		Private myLength As String = ""
		Private myString As String = ""

		''' <summary>KeyList.Key.Index</summary>
		Public Property Index() As String
			Get
				Return myIndex
			End Get
			Set(ByVal Value As String)
				myIndex = Value
			End Set
		End Property
		''' <summary>KeyList.Key.Type</summary>
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property
		''' <summary>KeyList.Key.Length</summary>
		Public Property Length() As String
			Get
				Return myLength
			End Get
			Set(ByVal Value As String)
				myLength = Value
			End Set
		End Property
		''' <summary>KeyList.Key</summary>
		Public Property StringInfo() As String
			Get
				Return myString
			End Get
			Set(ByVal Value As String)
				myString = Value
			End Set
		End Property
		Public Sub New()

		End Sub
		Public Function Copy() As CKey
			Dim objInfo As New CKey
			With objInfo
				.Index = Me.Index
				.Type = Me.Type
				.Length = Me.Length
				.StringInfo = Me.StringInfo
			End With
			Return objInfo
		End Function
		''' <summary>
		''' Returns False at the first differing field, checked in the order Index, Type, Length,
		''' StringInfo. objInfo and this instance's fields must not be Nothing, while a Nothing
		''' field on objInfo just yields False.
		''' </summary>
		Public Function Equals(ByVal objInfo As CKey) As Boolean
			With objInfo
				If Not (Me.Index.Equals(.Index)) Then Return False
				If Not (Me.Type.Equals(.Type)) Then Return False
				If Not (Me.Length.Equals(.Length)) Then Return False
				If Not (Me.StringInfo.Equals(.StringInfo)) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
