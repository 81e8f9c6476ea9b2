' Holds certificate verification settings as text fields plus a nested proxy object. Copy and
' Equals walk the same four members, and IsEnable turns the On/Off text into a Boolean. Reading
' IsEnable can write back to the Enable text, so a read may change what Equals later sees.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	<XmlType(TypeName:="CertificateVerification")> _
	Public Class CCertificateVerification
		#Region "Constants"
		Public Const COMMON_ON As String = "On"
		Public Const COMMON_OFF As String = "Off"
		#End Region

		#Region "Member variant"
		''' <summary>
		''' Starts empty rather than On or Off; only IsEnable fills it in.
		''' </summary>
		Private myEnable As String = ""
		Private myTimeOut As String = ""
		Private myServiceAddress As String = ""
		Private myProxy As New CProxy
		#End Region

		#Region "Properties"
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal value As String)
				myEnable = value
			End Set
		End Property

		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set(ByVal value As String)
				myTimeOut = value
			End Set
		End Property

		Public Property ServiceAddress() As String
			Get
				Return myServiceAddress
			End Get
			Set(ByVal value As String)
				myServiceAddress = value
			End Set
		End Property

		Public Property Proxy() As CProxy
			Get
				Return myProxy
			End Get
			Set(ByVal value As CProxy)
				myProxy = value
			End Set
		End Property

		#End Region

		Public Function Copy() As CCertificateVerification
			Dim objInfo As New CCertificateVerification
			With objInfo
				.Enable = Enable
				.TimeOut = TimeOut
				.ServiceAddress = ServiceAddress
				' The proxy comes from its own Copy, while the strings are assigned directly
				' because they are immutable.
				.Proxy = Proxy.Copy()
			End With

			Return objInfo
		End Function

		''' <summary>
		''' Compares the members in order with case-sensitive String.Equals and stops at the first
		''' mismatch; objInfo and each compared member must not be Nothing.
		''' </summary>
		Public Function Equals(ByVal objInfo As CCertificateVerification) As Boolean
			With objInfo
				If Enable.Equals(.Enable) = False Then
					Return False
				End If
				If TimeOut.Equals(.TimeOut) = False Then
					Return False
				End If
				If ServiceAddress.Equals(.ServiceAddress) = False Then
					Return False
				End If
				If Proxy.Equals(.Proxy) = False Then
					Return False
				End If
			End With

			Return True
		End Function

		#Region "Conversion of member between external and internal values"

		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' An empty or Nothing value is rewritten to Off. For example, Enable "" becomes
				' "Off" and the read returns False, so Equals against an object still holding ""
				' now returns False.
				If myEnable Is Nothing OrElse myEnable.Length = 0 Then myEnable = COMMON_OFF
				If myEnable.Equals(COMMON_ON) Then Return True Else Return False
			End Get
			Set(ByVal value As Boolean)
				If value Then
					myEnable = COMMON_ON
				Else
					myEnable = COMMON_OFF
				End If
			End Set
		End Property
		#End Region
	End Class
End Namespace
