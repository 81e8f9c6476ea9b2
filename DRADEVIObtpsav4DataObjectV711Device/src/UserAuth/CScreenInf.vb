' Carries a screen's ID, message and type text together with a link-button list and a
' middle-server authentication object, shaped for XML serialization. Copy sends the two object
' parts through their own Copy methods and takes the three strings as they are. Equals checks all
' five parts and returns False at the first mismatch.
Imports System.Xml.Serialization
Namespace UserAuth
	<XmlType(Namespace:="DataObjectV711.Device.UserAuth")>
	Public Class CScreenInf
		Private myID As String = ""
		Public Property ID As String
			Get
				Return myID
			End Get
			Set
				myID = Value
			End Set
		End Property
		Private myMessage As String = ""
		Public Property Message As String
			Get
				Return myMessage
			End Get
			Set
				myMessage = Value
			End Set
		End Property
		Private myType As String = ""
		Public Property Type As String
			Get
				Return myType
			End Get
			Set
				myType = Value
			End Set
		End Property
		''' <summary>
		''' Both object-typed properties start as new instances, so a freshly built screen can be
		''' copied and compared without setting them first.
		''' </summary>
		Private myLinkButtonList As Parameter.CLinkButtonList = New Parameter.CLinkButtonList ()
		Public Property LinkButtonList As Parameter.CLinkButtonList
			Get
				Return myLinkButtonList
			End Get
			Set
				myLinkButtonList = Value
			End Set
		End Property
		Private myAutheintication As Parameter.CMiddleServerAuthentication = New Parameter.CMiddleServerAuthentication ()
		Public Property Autheintication As Parameter.CMiddleServerAuthentication
			Get
				Return myAutheintication
			End Get
			Set
				myAutheintication = Value
			End Set
		End Property

		Public Function Copy() As CScreenInf
			Return New CScreenInf With {.ID = Me.ID, .Message = Me.Message, .Type = Me.Type, .LinkButtonList = Me.LinkButtonList.Copy(), .Autheintication = Me.Autheintication.Copy()}
		End Function

		''' <summary>
		''' objInfo must not be Nothing, since the With block reads its members without a check.
		''' </summary>
		Public Function Equals(ByVal objInfo As CScreenInf) As Boolean
			With objInfo
				If Me.ID.Equals(.ID) = False Then Return False
				If Me.Message.Equals(.Message) = False Then Return False
				If Me.Type.Equals(.Type) = False Then Return False
				If Me.LinkButtonList.Equals(.LinkButtonList) = False Then Return False
				If Me.Autheintication.Equals(.Autheintication) = False Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
