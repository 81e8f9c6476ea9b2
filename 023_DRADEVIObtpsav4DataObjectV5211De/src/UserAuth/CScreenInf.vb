' Holds one screen entry: ID, Message and Type strings, a link-button list and a middle-server
' authentication parameter object, none of them Nothing by default. Copy duplicates the entry, and
' Equals compares the five members in turn and stops at the first mismatch.
Namespace UserAuth
	<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObjectV5211.Device.UserAuth")> _
	Public Class CScreenInf

		Dim myID As String = ""
		Public Property ID() As String
			Get
				Return Me.myID
			End Get
			Set(ByVal Value As String)
				Me.myID = Value
			End Set
		End Property
		Dim myMessage As String = ""
		Public Property Message() As String
			Get
				Return Me.myMessage
			End Get
			Set(ByVal Value As String)
				Me.myMessage = Value
			End Set
		End Property
		Dim myType As String = ""
		Public Property Type() As String
			Get
				Return Me.myType
			End Get
			Set(ByVal Value As String)
				Me.myType = Value
			End Set
		End Property
		Dim myLinkButtonList As Parameter.CLinkButtonList = New Parameter.CLinkButtonList
		Public Property LinkButtonList() As Parameter.CLinkButtonList
			Set(ByVal value As Parameter.CLinkButtonList)
				Me.myLinkButtonList = value
			End Set
			Get
				Return Me.myLinkButtonList
			End Get
		End Property
		Dim myAutheintication As Parameter.CMiddleServerAuthentication = New Parameter.CMiddleServerAuthentication
		Public Property Autheintication() As Parameter.CMiddleServerAuthentication
			Set(ByVal Value As Parameter.CMiddleServerAuthentication)
				Me.myAutheintication = Value
			End Set
			Get
				Return Me.myAutheintication
			End Get
		End Property

		''' <summary>
		''' The strings are assigned directly because strings are immutable; the two parameter
		''' objects are duplicated through their own Copy.
		''' </summary>
		Public Shadows Function Copy() As CScreenInf
			Dim retObj As New CScreenInf
			With retObj
				.ID = Me.ID
				.Message = Me.Message
				.Type = Me.Type
				.LinkButtonList = Me.LinkButtonList.Copy
				.Autheintication = Me.Autheintication.Copy
			End With
			Return retObj
		End Function

		''' <summary>
		''' Shadows hides Object.Equals by name, so only CScreenInf-typed calls reach this overload.
		''' String comparison is ordinal and case-sensitive. A Nothing argument, or a string
		''' property set to Nothing on this instance, throws NullReferenceException.
		''' </summary>
		Public Shadows Function Equals(ByVal objInfo As CScreenInf) As Boolean
			With objInfo
				If Me.ID.Equals(.ID) = False Then
					Return False
				End If
				If Me.Message.Equals(.Message) = False Then
					Return False
				End If
				If Me.Type.Equals(.Type) = False Then
					Return False
				End If
				If Me.LinkButtonList.Equals(.LinkButtonList) = False Then
					Return False
				End If
				If Me.Autheintication.Equals(.Autheintication) = False Then
					Return False
				End If
			End With
			Return True
		End Function
	End Class
End Namespace
