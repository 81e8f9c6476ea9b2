Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Namespace UserAuth
	''' <summary>
	''' Structure class of user authentication capability
	''' </summary>
	<XmlType(Namespace:="DataObjectV54.Device.UserAuth")> _
	Public Class CAuthCapability
		''' <summary>
		''' Kept as text, not a number. The default is 0 and nothing in this class parses it.
		''' </summary>
		Private myMaxEntry As String = "0"	' Maximum number of registration user
		Private myAuthData As Parameter.CAuthData = New Parameter.CAuthData()	' Setting of the user authentication information
		Private myDefaultAuthType As String	' Default type

		''' <summary>
		''' The initializer may name Const_OFF before its declaration because constants are resolved
		''' at compile time.
		''' </summary>
		Private myMiddleServerUse As String = Const_OFF	' Use middleware server
		' Common constant
		Public Const Const_ON As String = "On"		' Common value that means validity
		Public Const Const_OFF As String = "Off"	' Common value that means invalidity

		Public Const DefaultAuthType_Device As String = "Device"	' Type that means Device
		Public Const DefaultAuthType_Server As String = "Server"	' Type that means server

		''' <summary>Maximum number of registration user</summary>
		Public Property MaxEntry() As String
			Get
				Return myMaxEntry
			End Get
			Set(ByVal Value As String)
				myMaxEntry = Value
			End Set
		End Property
		''' <summary>User authentication information</summary>
		Public Property AuthData() As Parameter.CAuthData
			Get
				Return myAuthData
			End Get
			Set(ByVal Value As Parameter.CAuthData)
				myAuthData = Value
			End Set
		End Property
		''' <summary>Default type </summary>
		Public Property DefaultAuthType() As String
			Get
				Return Me.myDefaultAuthType
			End Get
			Set(ByVal Value As String)
				Me.myDefaultAuthType = Value
			End Set
		End Property
		''' <summary>Availability of middleware server use</summary>
		Public Property MiddleServerUse() As String
			Get
				Return Me.myMiddleServerUse
			End Get
			Set(ByVal Value As String)
				Me.myMiddleServerUse = Value
			End Set
		End Property
		''' <summary>
		''' Standard Constructor
		''' </summary> 
		''' <remarks>Maximum of sign-in user: 0</remarks>
		Public Sub New()
			' DefaultAuthType starts as Device. MaxEntry and MiddleServerUse take their values
			' from their initializers.
			myDefaultAuthType = DefaultAuthType_Device
		End Sub
		''' <summary>
		''' Duplicate user authentication capability
		''' </summary>
		''' <returns>It is replica of one self such as CAuthCapability</returns>
		Public Function Copy() As CAuthCapability
			Dim Inf As New CAuthCapability()
			With Inf
				.MaxEntry = Me.MaxEntry
				.AuthData = Me.AuthData.Copy()
				.DefaultAuthType = Me.DefaultAuthType
				.MiddleServerUse = Me.MiddleServerUse
			End With
			Return Inf
		End Function
		''' <summary>
		''' Compare value of all Properties
		''' </summary>
		''' <param name="objInfo">Object of compared</param>
		''' <returns>True: all of the same value,  False:Others</returns>
		Public Overloads Function Equals(ByVal objInfo As CAuthCapability) As Boolean
			' objInfo must not be Nothing, and neither may the string properties on this side, or
			' the comparison throws.
			With objInfo
				If Not Me.MaxEntry.Equals(.MaxEntry) Then Return False
				If Not Me.AuthData.Equals(.AuthData) Then Return False
				If Not Me.DefaultAuthType.Equals(.DefaultAuthType) Then Return False
				If Not Me.MiddleServerUse.Equals(.MiddleServerUse) Then Return False
			End With
			Return True
		End Function
		''' <summary>
		''' Availability of middleware server (It does not occur in the XML file)
		''' </summary>
		<XmlIgnore()> _
		Public Property IsMiddleServerUse() As Boolean
			Get
				' Reading this property writes Off into an empty or Nothing field. After a read,
				' MiddleServerUse, Equals and the serialized output can differ from before.
				If String.IsNullOrEmpty(Me.myMiddleServerUse) Then
					Me.myMiddleServerUse = Const_OFF
				End If

				' String.Equals is ordinal and case-sensitive, so only exactly On returns True.
				If Me.myMiddleServerUse.Equals(Const_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value = True Then
					Me.myMiddleServerUse = Const_ON
				Else
					Me.myMiddleServerUse = Const_OFF
				End If
			End Set
		End Property


	End Class
End Namespace
