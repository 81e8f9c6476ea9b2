' Holds a language string, a list of middle-server controls and the screen details, serialized as
' XML type CMiddleServerInf in the DataObjectV711.Device.UserAuth namespace. Copy builds a new
' instance whose list and screen come from their own Copy methods. Equals compares the three parts
' in turn.
Imports System.Xml.Serialization
Namespace UserAuth
	<XmlType(Namespace:="DataObjectV711.Device.UserAuth")>
	Public Class CMiddleServerInf
		Private myLanguage As String = ""
		Public Property Language As String
			Get
				Return myLanguage
			End Get
			Set
				myLanguage = Value
			End Set
		End Property
		Private myMiddleServerList As CMiddleServerList = New CMiddleServerList ()
		Public Property MiddleServerList As CMiddleServerList
			Get
				Return myMiddleServerList
			End Get
			Set
				myMiddleServerList = Value
			End Set
		End Property
		Private myScreenInf As CScreenInf = New CScreenInf ()
		Public Property ScreenInf As CScreenInf
			Get
				Return myScreenInf
			End Get
			Set
				myScreenInf = Value
			End Set
		End Property

		Public Function Copy() As CMiddleServerInf
			Return New CMiddleServerInf With {.Language = Me.Language, .MiddleServerList = Me.MiddleServerList.Copy(), .ScreenInf = Me.ScreenInf.Copy()}
		End Function

		''' <summary>
		''' Returns False at the first differing part. objInfo and this instance's three parts must
		''' not be Nothing, because members are called on them without checks.
		''' </summary>
		Public Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean
			With objInfo
				If Me.Language.Equals(.Language) = False Then Return False
				If Me.MiddleServerList.Equals(.MiddleServerList) = False Then Return False
				If Me.ScreenInf.Equals(.ScreenInf) = False Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
