' Holds FTP client settings as text plus a nested proxy object. Copy and Equals walk the same five
' members, and IsEnable maps Enable to a Boolean by language conversion of its text.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	<XmlType(TypeName:="FtpClient")> _
	Public Class CFtpClient

		#Region "Member variant"
		''' <summary>
		''' Starts as "False" so that IsEnable can convert it with CBool before anything is set.
		''' </summary>
		Private myEnable As String = "False"
		Private myProxy As New CFtpClientProxy
		Private myTimeOut As String = ""
		Private myPassiveMode As String = ""
		Private myPortNo As String = ""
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

		Public Property Proxy() As CFtpClientProxy
			Get
				Return myProxy
			End Get
			Set(ByVal value As CFtpClientProxy)
				myProxy = value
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

		Public Property PassiveMode() As String
			Get
				Return myPassiveMode
			End Get
			Set(ByVal value As String)
				myPassiveMode = value
			End Set
		End Property

		Public Property PortNo() As String
			Get
				Return myPortNo
			End Get
			Set(ByVal value As String)
				myPortNo = value
			End Set
		End Property

		#End Region

		Public Function Copy() As CFtpClient
			Dim objInfo As New CFtpClient
			With objInfo
				.Enable = Enable
				.Proxy = Proxy.Copy()
				.TimeOut = TimeOut
				.PassiveMode = PassiveMode
				.PortNo = PortNo
			End With

			Return objInfo
		End Function

		''' <summary>
		''' Stops at the first differing member and compares strings case-sensitively, so "False"
		''' and "false" count as different.
		''' </summary>
		Public Function Equals(ByVal objInfo As CFtpClient) As Boolean
			With objInfo
				If Enable.Equals(.Enable) = False Then
					Return False
				End If
				If Proxy.Equals(.Proxy) = False Then
					Return False
				End If
				If TimeOut.Equals(.TimeOut) = False Then
					Return False
				End If
				If PassiveMode.Equals(.PassiveMode) = False Then
					Return False
				End If
				If PortNo.Equals(.PortNo) = False Then
					Return False
				End If
			End With
			Return True
		End Function

		#Region "Conversion of member between external and internal values"

		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' CBool accepts "True" or "False" in any case, but text such as "On" or "" throws
				' InvalidCastException.
				Return CBool(myEnable)
			End Get
			Set(ByVal value As Boolean)
				' CStr writes "True" or "False", which reads back unchanged through the getter.
				myEnable = CStr(value)
			End Set
		End Property

		#End Region

	End Class
End Namespace
