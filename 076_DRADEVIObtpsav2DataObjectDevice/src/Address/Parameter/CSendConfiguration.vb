Imports PSLibrary.Constant
Imports DRADEVIO.bt.psa.v2.DataObject.Enums
Imports System
Imports System.Xml
Imports System.Xml.Serialization

Namespace Address.Parameter
	''' <summary>
	''' Send job settings: group, notification, e-mail, address type and destination. Child objects
	''' exist from construction, so Copy and Equals can call into them directly.
	''' </summary>
	<Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject.Device.Address.Parameter")>
	Public Class CSendConfiguration
		''' <summary>
		''' Send Group using for Fax
		''' Value indicates Service Name
		'''  e.g. Fax
		''' </summary>
		''' <remarks></remarks>
		Public Const SendGroup_Scan = "Scan"
		Public Const SendGroup_Fax = "Fax"
		Public Const SendGroup_DoNotCare = "DoNotCare"
		''' <summary>
		''' Both the initial value and SetDefault use "Scan".
		''' </summary>
		Private mySendGroup As String = SendGroup_Scan
		Public Property SendGroup() As String
			Get
				Return mySendGroup
			End Get
			Set(ByVal Value As String)
				mySendGroup = Value
			End Set
		End Property

		''' <summary>
		''' NotificationMode Object (Not for FAX)
		''' </sumnary>
		''' <remarks></remarks>
		Private myNotificationMode As CNotificationMode = New CNotificationMode()
		Public Property NotificationMode() As CNotificationMode
			Get
				Return myNotificationMode
			End Get
			Set(ByVal Value As CNotificationMode)
				myNotificationMode = Value
			End Set
		End Property

		''' <summary>
		''' EmailInfo Object (Not for FAX)
		''' </sumnary>
		''' <remarks></remarks>
		Private myEmailInfo As CEmailInfo = New CEmailInfo()
		Public Property EmailInfo() As CEmailInfo
			Get
				Return myEmailInfo
			End Get
			Set(ByVal Value As CEmailInfo)
				myEmailInfo = Value
			End Set
		End Property

		''' <summary>
		''' TargetAddressType setting for Send
		''' </summary>
		''' <remarks></remarks>
		Private myTargetAddressType As String = "Single"
		''' <summary>
		''' Starts as "Single". SetDefault does not touch this field, so a reset keeps the current
		''' address type.
		''' </summary>
		Public Property TargetAddressType() As String
			Get
				Return myTargetAddressType
			End Get
			Set(ByVal Value As String)
				myTargetAddressType = Value
			End Set
		End Property

		''' <summary>
		''' Destination Address
		''' </summary>
		''' <remarks></remarks>
		Private myAddressInfo As New CAddressInfo()
		Public Property AddressInfo() As CAddressInfo
			Get
				Return myAddressInfo
			End Get
			Set(ByVal Value As CAddressInfo)
				myAddressInfo = Value
			End Set
		End Property


		''' <summary>
		''' CSendConfiguration constructor
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' Clone
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CSendConfiguration
			' Children are cloned through their own Copy; a child set to Nothing makes this throw
			' NullReferenceException.
			Dim objInfo As New CSendConfiguration()

			With objInfo
				.SendGroup = SendGroup
				.NotificationMode = NotificationMode.Copy()
				.EmailInfo = EmailInfo.Copy()
				.TargetAddressType = TargetAddressType
				.AddressInfo = AddressInfo.Copy()
			End With

			Return objInfo
		End Function

		''' <summary>
		''' Equals function
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CSendConfiguration) As Boolean
			' Fields are compared in declaration order, children through their own Equals. A
			' Nothing argument throws NullReferenceException.
			With objInfo
				If Not SendGroup.Equals(.SendGroup) Then
					Return False
				End If
				If Not NotificationMode.Equals(.NotificationMode) Then
					Return False
				End If
				If Not EmailInfo.Equals(.EmailInfo) Then
					Return False
				End If
				If Not TargetAddressType.Equals(.TargetAddressType) Then
					Return False
				End If
				If Not AddressInfo.Equals(.AddressInfo) Then
					Return False
				End If
			End With

			Return True
		End Function

		''' <summary>
		''' Set to default value
		''' </summary>
		''' <remarks></remarks>
		Public Sub SetDefault()
			mySendGroup = SendGroup_Scan
			' Children are reset in place, so holders of the same references see the reset.
			myNotificationMode.SetDefault()
			myEmailInfo.SetDefault()
			myAddressInfo.SetDefault()
		End Sub

	End Class
End Namespace
