' Groups the device's per-protocol network settings into one object that XmlSerializer can read
' and write. Each sub-setting is created by its property initializer, so a new instance never
' starts with a Nothing member. Copy builds a fresh instance and fills every property from that
' sub-setting's own Copy. Equals walks the same properties in the same order and delegates to each
' sub-setting's Equals. A property added here needs a matching line in both methods, or copies
' will carry only its default value and comparisons will ignore it.
Imports System.Xml.Serialization

Namespace AdminSetting
	Public Class CDeviceNetworkSetting
		Public Property Snmp As Network.CSnmp = New Network.CSnmp()

		Public Property TcpipGeneral As Network.CTcpipGeneral = New Network.CTcpipGeneral()

		Public Property Lpr As Network.CLpr = New Network.CLpr()

		Public Property RawPort As Network.CRawPort = New Network.CRawPort()

		Public Property Ipp As Network.CIpp = New Network.CIpp()

		Public Property FtpClient As Network.CFtpClient = New Network.CFtpClient()

		Public Property Http As Network.CHttp = New Network.CHttp()

		Public Property MailSend As Network.CMailSend = New Network.CMailSend()

		Public Property MailReceive As Network.CMailReceive = New Network.CMailReceive()

		Public Property Slp As Network.CSlp = New Network.CSlp()

		Public Property Ldap As Network.CLdap = New Network.CLdap()

		Public Property Ssl As Network.CSsl = New Network.CSsl()

		Public Property NetWare As Network.CNetWare = New Network.CNetWare()

		Public Property AppleTalk As Network.CAppleTalk = New Network.CAppleTalk()

		Public Property WindowsNetwork As Network.CWindowsNetwork = New Network.CWindowsNetwork()

		Public Property Ftpd As Network.CFtpd = New Network.CFtpd()

		Public Property OpenApiSetting As Network.COpenAPISetting = New Network.COpenAPISetting()

		Public Property IPFiltering As Network.CIPFiltering = New Network.CIPFiltering()

		Public Property Ntp As Network.CNtp = New Network.CNtp()

		Public Property TcpSocket As Network.CTcpSocket = New Network.CTcpSocket()

		Public Property Bonjour As Network.CBonjour = New Network.CBonjour()

		Public Property NetworkFax As Network.CNetworkFax = New Network.CNetworkFax()

		Public Property MailReceiveSmtp As Network.CMailReceiveSmtp = New Network.CMailReceiveSmtp()

		Public Property Smime As Network.CSmimeSetting = New Network.CSmimeSetting()

		Public Property WebService As Network.CWebServiceSetting = New Network.CWebServiceSetting()

		''' <summary>
		''' XmlSerializer writes and reads this property under the element name WebDavSetting rather
		''' than its property name, so stored XML must use that tag. Every other property, including
		''' WebDavSever below, is serialized under its own property name.
		''' </summary>
		<XmlElement(ElementName:="WebDavSetting")>
		Public Property WebDav As Network.CWebDavSetting = New Network.CWebDavSetting()

		Public Property WebDavSever As Network.Parameter.CWebDavServerSetting = New Network.Parameter.CWebDavServerSetting()

		Public Function Copy() As CDeviceNetworkSetting
			' The constructor already creates default sub-settings, and each one is overwritten
			' below. The result therefore holds whatever the sub-settings' Copy methods return,
			' and how deep the copy goes depends on those methods.
			Dim objNew As CDeviceNetworkSetting = New CDeviceNetworkSetting()
			With objNew
				.Snmp = Snmp.Copy()
				.TcpipGeneral = TcpipGeneral.Copy()
				.Lpr = Lpr.Copy()
				.RawPort = RawPort.Copy()
				.Ipp = Ipp.Copy()
				.FtpClient = FtpClient.Copy()
				.Http = Http.Copy()
				.MailSend = MailSend.Copy()
				.MailReceive = MailReceive.Copy()
				.Slp = Slp.Copy()
				.Ldap = Ldap.Copy()
				.Ssl = Ssl.Copy()
				.NetWare = NetWare.Copy()
				.AppleTalk = AppleTalk.Copy()
				.WindowsNetwork = WindowsNetwork.Copy()
				.Ftpd = Ftpd.Copy()
				.OpenApiSetting = OpenApiSetting.Copy()
				.IPFiltering = IPFiltering.Copy()
				.Ntp = Ntp.Copy()
				.TcpSocket = TcpSocket.Copy()
				.Bonjour = Bonjour.Copy()
				.NetworkFax = NetworkFax.Copy()
				.MailReceiveSmtp = MailReceiveSmtp.Copy()
				.Smime = Smime.Copy()
				.WebService = WebService.Copy()
				.WebDav = WebDav.Copy()
				.WebDavSever = WebDavSever.Copy()
			End With
			Return objNew
		End Function

		''' <summary>
		''' This overloads Object.Equals rather than overriding it, so it runs only when the
		''' argument's static type is CDeviceNetworkSetting; an Object-typed argument goes to
		''' Object.Equals instead. Passing Nothing throws NullReferenceException at the first member
		''' access inside the With block.
		''' </summary>
		Public Function Equals(objInfo As CDeviceNetworkSetting) As Boolean
			With objInfo
				' The checks stop at the first mismatch, so the Equals methods of later
				' sub-settings are not called. For example, if only Snmp differs, this returns
				' False before TcpipGeneral is compared.
				If Not Snmp.Equals(.Snmp) Then
					Return False
				End If

				If Not TcpipGeneral.Equals(.TcpipGeneral) Then
					Return False
				End If

				If Not Lpr.Equals(.Lpr) Then
					Return False
				End If

				If Not RawPort.Equals(.RawPort) Then
					Return False
				End If

				If Not Ipp.Equals(.Ipp) Then
					Return False
				End If

				If Not FtpClient.Equals(.FtpClient) Then
					Return False
				End If

				If Not Http.Equals(.Http) Then
					Return False
				End If

				If Not MailSend.Equals(.MailSend) Then
					Return False
				End If

				If Not MailReceive.Equals(.MailReceive) Then
					Return False
				End If

				If Not Slp.Equals(.Slp) Then
					Return False
				End If

				If Not Ldap.Equals(.Ldap) Then
					Return False
				End If

				If Not Ssl.Equals(.Ssl) Then
					Return False
				End If

				If Not NetWare.Equals(.NetWare) Then
					Return False
				End If

				If Not AppleTalk.Equals(.AppleTalk) Then
					Return False
				End If

				If Not WindowsNetwork.Equals(.WindowsNetwork) Then
					Return False
				End If

				If Not Ftpd.Equals(.Ftpd) Then
					Return False
				End If

				If Not OpenApiSetting.Equals(.OpenApiSetting) Then
					Return False
				End If

				If Not IPFiltering.Equals(.IPFiltering) Then
					Return False
				End If

				If Not Ntp.Equals(.Ntp) Then
					Return False
				End If

				If Not TcpSocket.Equals(.TcpSocket) Then
					Return False
				End If

				If Not Bonjour.Equals(.Bonjour) Then
					Return False
				End If

				If Not NetworkFax.Equals(.NetworkFax) Then
					Return False
				End If

				If Not MailReceiveSmtp.Equals(.MailReceiveSmtp) Then
					Return False
				End If

				If Not Smime.Equals(.Smime) Then
					Return False
				End If

				If Not WebService.Equals(.WebService) Then
					Return False
				End If

				If Not WebDav.Equals(.WebDav) Then
					Return False
				End If

				If Not WebDavSever.Equals(.WebDavSever) Then
					Return False
				End If
			End With

			' Reached only when every sub-setting, from Snmp through WebDavSever, reported equal.
			Return True
		End Function
	End Class
End Namespace
