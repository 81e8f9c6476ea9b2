' Gathers a device's network admin settings into one object that holds one sub-setting object per
' protocol or service. Each sub-setting sits in a private field created with New, so a fresh
' instance, including one built by XML deserialization, starts with no Nothing members. Copy
' builds a new instance and fills each property from that sub-object's own Copy. Equals walks the
' same members in the same order and returns False at the first sub-object that differs. Both
' methods call a method on every property, so they need every property to be non-Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network

Namespace AdminSetting


	''' -----------------------------------------------------------------------------
	''' Project	 : DataObjectV52
	''' Class	 : CDeviceNetworkSetting
	''' 
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Network詳細設定情報
	''' </summary>
	''' 
	''' <remarks>
	''' </remarks>
	Public Class CDeviceNetworkSetting

#Region "Property"
		'2009/04/27 ポート追加対応 SNMP IPSec Start
		Private mySnmp As New CSnmp
		''' <summary>
		''' Each property below returns and replaces its field directly, with no checks. The getter
		''' hands out the stored instance itself, so edits made through it change this setting. The
		''' setter accepts Nothing, but a Nothing value makes Copy and Equals throw when they reach
		''' that member.
		''' </summary>
		Public Property Snmp() As CSnmp
			Get
				Return Me.mySnmp
			End Get
			Set(ByVal value As CSnmp)
				Me.mySnmp = value
			End Set
		End Property
		'2009/04/27 ポート追加対応 SNMP IPSec End

        'TcpIpGeneral追加 2012/05/14
        Private myTcpipGeneral As New CTcpipGeneral
        ''' <summary>
        ''' Like every other object-typed property here, this one has no XML attribute, so
        ''' XmlSerializer writes it under its property name. Renaming any such property changes the
        ''' XML it reads and writes.
        ''' </summary>
        Public Property TcpipGeneral() As CTcpipGeneral
            Get
                Return Me.myTcpipGeneral
            End Get
            Set(ByVal value As CTcpipGeneral)
                Me.myTcpipGeneral = value
            End Set
        End Property

		' 2012/12/05 対応 協業 追加開始
		Private myLpr As New CLpr
		''' <summary>
		''' Copy and Equals each handle this block of protocol settings in declaration order.
		''' Keeping the three lists aligned makes a member that is missing from one of them easy to
		''' spot.
		''' </summary>
		Public Property Lpr() As CLpr
			Get
				Return Me.myLpr
			End Get
			Set(ByVal value As CLpr)
				Me.myLpr = value
			End Set
		End Property

		Private myRawPort As New CRawPort
		Public Property RawPort() As CRawPort
			Get
				Return Me.myRawPort
			End Get
			Set(ByVal value As CRawPort)
				Me.myRawPort = value
			End Set
		End Property

		Private myIpp As New CIpp
		Public Property Ipp() As CIpp
			Get
				Return Me.myIpp
			End Get
			Set(ByVal value As CIpp)
				Me.myIpp = value
			End Set
		End Property

		Private myFtpClient As New CFtpClient
		Public Property FtpClient() As CFtpClient
			Get
				Return Me.myFtpClient
			End Get
			Set(ByVal value As CFtpClient)
				Me.myFtpClient = value
			End Set
		End Property

		Private myHttp As New CHttp
		Public Property Http() As CHttp
			Get
				Return Me.myHttp
			End Get
			Set(ByVal value As CHttp)
				Me.myHttp = value
			End Set
		End Property

		Private myMailSend As New CMailSend
		Public Property MailSend() As CMailSend
			Get
				Return Me.myMailSend
			End Get
			Set(ByVal value As CMailSend)
				Me.myMailSend = value
			End Set
		End Property

		''' <summary>
		''' MailReceive and MailReceiveSmtp are separate members, each with its own type. Copy and
		''' Equals handle each one on its own, so a change to one never counts as a change to the
		''' other.
		''' </summary>
		Private myMailReceive As New CMailReceive
		Public Property MailReceive() As CMailReceive
			Get
				Return Me.myMailReceive
			End Get
			Set(ByVal value As CMailReceive)
				Me.myMailReceive = value
			End Set
		End Property

		Private mySlp As New CSlp
		Public Property Slp() As CSlp
			Get
				Return Me.mySlp
			End Get
			Set(ByVal value As CSlp)
				Me.mySlp = value
			End Set
		End Property

		Private myLdap As New CLdap
		Public Property Ldap() As CLdap
			Get
				Return Me.myLdap
			End Get
			Set(ByVal value As CLdap)
				Me.myLdap = value
			End Set
		End Property

		Private mySsl As New CSsl
		Public Property Ssl() As CSsl
			Get
				Return Me.mySsl
			End Get
			Set(ByVal value As CSsl)
				Me.mySsl = value
			End Set
		End Property

		Private myNetWare As New CNetWare
		Public Property NetWare() As CNetWare
			Get
				Return Me.myNetWare
			End Get
			Set(ByVal value As CNetWare)
				Me.myNetWare = value
			End Set
		End Property

		Private myAppleTalk As New CAppleTalk
		Public Property AppleTalk() As CAppleTalk
			Get
				Return Me.myAppleTalk
			End Get
			Set(ByVal value As CAppleTalk)
				Me.myAppleTalk = value
			End Set
		End Property

		Private myWindowsNetwork As New CWindowsNetwork
		Public Property WindowsNetwork() As CWindowsNetwork
			Get
				Return Me.myWindowsNetwork
			End Get
			Set(ByVal value As CWindowsNetwork)
				Me.myWindowsNetwork = value
			End Set
		End Property

		Private myFtpd As New CFtpd
		Public Property Ftpd() As CFtpd
			Get
				Return Me.myFtpd
			End Get
			Set(ByVal value As CFtpd)
				Me.myFtpd = value
			End Set
		End Property

		Private myOpenApiSetting As New COpenAPISetting
		Public Property OpenApiSetting() As COpenAPISetting
			Get
				Return Me.myOpenApiSetting
			End Get
			Set(ByVal value As COpenAPISetting)
				Me.myOpenApiSetting = value
			End Set
		End Property

		''' <summary>
		''' Like its neighbours, this sub-object starts as a new default instance. If an XML
		''' document has no element for it, deserialization leaves that default in place rather than
		''' setting Nothing.
		''' </summary>
		Private myIPFiltering As New CIPFiltering
		Public Property IPFiltering() As CIPFiltering
			Get
				Return Me.myIPFiltering
			End Get
			Set(ByVal value As CIPFiltering)
				Me.myIPFiltering = value
			End Set
		End Property

		Private myNtp As New CNtp
		Public Property Ntp() As CNtp
			Get
				Return Me.myNtp
			End Get
			Set(ByVal value As CNtp)
				Me.myNtp = value
			End Set
		End Property

		Private myTcpSocket As New CTcpSocket
		Public Property TcpSocket() As CTcpSocket
			Get
				Return Me.myTcpSocket
			End Get
			Set(ByVal value As CTcpSocket)
				Me.myTcpSocket = value
			End Set
		End Property

		Private myBonjour As New CBonjour
		Public Property Bonjour() As CBonjour
			Get
				Return Me.myBonjour
			End Get
			Set(ByVal value As CBonjour)
				Me.myBonjour = value
			End Set
		End Property

		Private myNetworkFax As New CNetworkFax
		Public Property NetworkFax() As CNetworkFax
			Get
				Return Me.myNetworkFax
			End Get
			Set(ByVal value As CNetworkFax)
				Me.myNetworkFax = value
			End Set
		End Property

		Private myMailReceiveSmtp As New CMailReceiveSmtp
		Public Property MailReceiveSmtp() As CMailReceiveSmtp
			Get
				Return Me.myMailReceiveSmtp
			End Get
			Set(ByVal value As CMailReceiveSmtp)
				Me.myMailReceiveSmtp = value
			End Set
		End Property

		Private mySmime As New CSmimeSetting
		Public Property Smime() As CSmimeSetting
			Get
				Return Me.mySmime
			End Get
			Set(ByVal value As CSmimeSetting)
				Me.mySmime = value
			End Set
		End Property

		Private myWebService As New CWebServiceSetting
		Public Property WebService() As CWebServiceSetting
			Get
				Return Me.myWebService
			End Get
			Set(ByVal value As CWebServiceSetting)
				Me.myWebService = value
			End Set
		End Property
		' 2012/12/05 対応 協業 追加終了

        'WebDav追加 2012/08/14
		Private myWebDav As New CWebDavSetting
		''' <summary>
		''' The attribute maps this property to the element name WebDavSetting instead of WebDav.
		''' Stored XML therefore uses that name, and renaming the property keeps the XML unchanged.
		''' </summary>
		<System.Xml.Serialization.XmlElement(ElementName:="WebDavSetting")> _
        Public Property WebDav() As CWebDavSetting
            Get
                Return Me.myWebDav
            End Get
            Set(ByVal value As CWebDavSetting)
                Me.myWebDav = value
            End Set
        End Property

		''' <summary>
		''' The type is written with its full namespace. This server setting is a separate member
		''' from WebDav above, and the two are copied and compared independently.
		''' </summary>
		Private myWebDavServer As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.Parameter.CWebDavServerSetting
		''' <summary>
		''' The property name WebDavSever is used as it stands. With no XmlElement attribute it is
		''' also the serialized element name, so renaming it would stop existing XML from loading
		''' into this member.
		''' </summary>
		Public Property WebDavSever() As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.Parameter.CWebDavServerSetting
			Get
				Return Me.myWebDavServer
			End Get
			Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.Parameter.CWebDavServerSetting)
				Me.myWebDavServer = value
			End Set
		End Property

		' 2014/06/13 IEEE802-1x サーティティケートVerify対応 add start
		Private myIeee8021x As New CIeee8021x
		Public Property Ieee8021x() As CIeee8021x
			Get
				Return Me.myIeee8021x
			End Get
			Set(ByVal value As CIeee8021x)
				Me.myIeee8021x = value
			End Set
		End Property

		Private myCertificateVerification As New CCertificateVerification
		Public Property CertificateVerification() As CCertificateVerification
			Get
				Return Me.myCertificateVerification
			End Get
			Set(ByVal value As CCertificateVerification)
				Me.myCertificateVerification = value
			End Set
		End Property
		' 2014/06/13 IEEE802-1x サーティティケートVerify対応 add end

        'bmlinks 対応 2014/10/21
        Private myBmlinksSetting As New CBmlinksSetting
        Public Property BmlinksSetting() As CBmlinksSetting
            Get
                Return Me.myBmlinksSetting
            End Get
            Set(ByVal value As CBmlinksSetting)
                Me.myBmlinksSetting = value
            End Set
        End Property

		' 統合セットアップ対応 2016/03/11 Start
		Private mySsdpSetting As New CSsdpSetting
		Public Property SsdpSetting() As CSsdpSetting
			Get
				Return Me.mySsdpSetting
			End Get
			Set(ByVal value As CSsdpSetting)
				Me.mySsdpSetting = value
			End Set
		End Property
		' 統合セットアップ対応 2016/03/11 End

		'netfax 2017/03/23 start
		Private myDeviceFaxSetting As New CDeviceFaxSetting
		Public Property DeviceFaxSetting() As CDeviceFaxSetting
			Get
				Return Me.myDeviceFaxSetting
			End Get
			Set(ByVal value As CDeviceFaxSetting)
				Me.myDeviceFaxSetting = value
			End Set
		End Property
		'netfax 2017/03/23 end

		' シングルサインオン機能追加 2017/11/28 Start
		Private mySingleSignOnDomain As New CSingleSignOnDomain
		Public Property SingleSignOnDomain() As CSingleSignOnDomain
			Get
				Return Me.mySingleSignOnDomain
			End Get
			Set(ByVal value As CSingleSignOnDomain)
				Me.mySingleSignOnDomain = value
			End Set
		End Property

		Private mySingleSignOnService As New CSingleSignOnService
		Public Property SingleSignOnService() As CSingleSignOnService
			Get
				Return Me.mySingleSignOnService
			End Get
			Set(ByVal value As CSingleSignOnService)
				Me.mySingleSignOnService = value
			End Set
		End Property
		' シングルサインオン機能追加 2017/11/28 End

		' AndroidPanel 2018/05/09 Start
		Private myAndroidPanel As New CAndroidPanel
		Public Property AndroidPanel() As CAndroidPanel
			Get
				Return Me.myAndroidPanel
			End Get
			Set(ByVal value As CAndroidPanel)
				Me.myAndroidPanel = value
			End Set
		End Property
		' AndroidPanel 2018/05/09 End

		' PSWC制御 2018/07/02 Start
		Private myPswcEnable As String = "true"
		''' <summary>
		''' PswcEnable is the only plain String member and the only one marked XmlIgnore.
		''' XmlSerializer neither writes it nor reads it, so a deserialized instance always has the
		''' field default "true", whatever value was saved. Copy and Equals still include it.
		''' </summary>
		<Xml.Serialization.XmlIgnore()> _
		Public Property PswcEnable() As String
			Get
				Return Me.myPswcEnable
			End Get
			Set(ByVal value As String)
				Me.myPswcEnable = value
			End Set
		End Property
		' PSWC制御 2018/07/02 End

#End Region

#Region "Copy"

		''' -----------------------------------------------------------------------------
		''' <summary>
		''' Copyの実行
		''' </summary>
		''' -----------------------------------------------------------------------------
		Public Function Copy() As CDeviceNetworkSetting

			' The new instance's field initializers first create default sub-objects. Every
			' object-typed one is then replaced by a copy from Me, so only the defaults of members
			' that are not assigned below survive.
			Dim objInfo As New CDeviceNetworkSetting
			With objInfo

                ' Every property must have an assignment here. If a new property were left out,
                ' the result would keep its fresh default instance rather than Me's values, and
                ' Equals against the original could then return False.
                .Snmp = Me.Snmp.Copy()
                .TcpipGeneral = Me.TcpipGeneral.Copy()

				' 2012/12/05 対応 協業 追加開始
				.Lpr = Me.Lpr.Copy()
				' Each assignment takes whatever the sub-object's own Copy returns. How deep that
				' copy goes depends on that class, not on this method.
				.RawPort = Me.RawPort.Copy()
				.Ipp = Me.Ipp.Copy()
				.FtpClient = Me.FtpClient.Copy()
				.Http = Me.Http.Copy()
				.MailSend = Me.MailSend.Copy()
				.MailReceive = Me.MailReceive.Copy()
				.Slp = Me.Slp.Copy()
				.Ldap = Me.Ldap.Copy()
				.Ssl = Me.Ssl.Copy()
				.NetWare = Me.NetWare.Copy()
				.AppleTalk = Me.AppleTalk.Copy()
				.WindowsNetwork = Me.WindowsNetwork.Copy()
				.Ftpd = Me.Ftpd.Copy()
				.OpenApiSetting = Me.OpenApiSetting.Copy()
				.IPFiltering = Me.IPFiltering.Copy()
				.Ntp = Me.Ntp.Copy()
				.TcpSocket = Me.TcpSocket.Copy()
				.Bonjour = Me.Bonjour.Copy()
				.NetworkFax = Me.NetworkFax.Copy()
				.MailReceiveSmtp = Me.MailReceiveSmtp.Copy()
				.Smime = Me.Smime.Copy()
				.WebService = Me.WebService.Copy()
				' 2012/12/05 対応 協業 追加終了

				.WebDav = Me.WebDav.Copy()

				' WebDavSever is copied through its own Copy, just as WebDav is copied above it.
				.WebDavSever = Me.WebDavSever.Copy()

				' 2014/06/13 IEEE802-1x サーティティケートVerify対応 add start
				.Ieee8021x = Me.Ieee8021x.Copy()

				' CertificateVerification and Ieee8021x are copied as two independent members,
				' like every other pair in this list.
				.CertificateVerification = Me.CertificateVerification.Copy()
				' 2014/06/13 IEEE802-1x サーティティケートVerify対応 add end

                'bmlinks対応 2014/10/21
                .BmlinksSetting = Me.BmlinksSetting.Copy()

				' 統合セットアップ対応 2016/03/11 Start
				.SsdpSetting = Me.SsdpSetting.Copy()
				' 統合セットアップ対応 2016/03/11 End

				'netfax 2017/03/23 start
				.DeviceFaxSetting = Me.DeviceFaxSetting.Copy()
				'netfax 2017/03/23 end

				' シングルサインオン機能追加 2017/11/28 Start
				.SingleSignOnDomain = Me.SingleSignOnDomain.Copy()
				' After the sub-objects, the method fills in the single String member, PswcEnable.
				.SingleSignOnService = Me.SingleSignOnService.Copy()
				' シングルサインオン機能追加 2017/11/28 End

				' AndroidPanel 2018/05/09 Start
				.AndroidPanel = Me.AndroidPanel.Copy()
				' AndroidPanel 2018/05/09 End

				' PSWC制御 2018/07/02 Start
				.PswcEnable = Me.PswcEnable
				' PSWC制御 2018/07/02 End

			End With

			' PswcEnable is assigned by reference rather than copied. .NET strings are immutable,
			' so sharing the instance cannot let a change to one object show up in the other.
			Return objInfo

		End Function
#End Region

#Region "IsIdentical"

		''' -----------------------------------------------------------------------------
		''' <summary>
		''' 自身を他のオブジェクトと比較する
		''' </summary>
		''' -----------------------------------------------------------------------------
		Public Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean

			' The With block reads objInfo once, and every comparison below dereferences it. A
			' Nothing argument therefore throws on the first check instead of returning False.
			With objInfo

                ' This check and each one after it returns False as soon as a member differs, so
                ' later sub-objects are not compared at all. For example, if only Snmp differs, no
                ' other sub-object's Equals is called.
                If Not Me.Snmp.Equals(.Snmp) Then Return False
                If Not Me.TcpipGeneral.Equals(.TcpipGeneral) Then Return False

				' 2012/12/05 対応 協業 追加開始
				If Not Me.Lpr.Equals(.Lpr) Then
					Return False
				End If
				' Overload resolution picks the sub-object class's own Equals if it declares one
				' that takes its own type. Otherwise it falls back to Object.Equals, which
				' compares references unless that class overrides it.
				If Not Me.RawPort.Equals(.RawPort) Then
					Return False
				End If
				If Not Me.Ipp.Equals(.Ipp) Then
					Return False
				End If
				If Not Me.FtpClient.Equals(.FtpClient) Then
					Return False
				End If
				If Not Me.Http.Equals(.Http) Then
					Return False
				End If
				If Not Me.MailSend.Equals(.MailSend) Then
					Return False
				End If
				If Not Me.MailReceive.Equals(.MailReceive) Then
					Return False
				End If
				If Not Me.Slp.Equals(.Slp) Then
					Return False
				End If
				If Not Me.Ldap.Equals(.Ldap) Then
					Return False
				End If
				If Not Me.Ssl.Equals(.Ssl) Then
					Return False
				End If
				If Not Me.NetWare.Equals(.NetWare) Then
					Return False
				End If
				If Not Me.AppleTalk.Equals(.AppleTalk) Then
					Return False
				End If
				If Not Me.WindowsNetwork.Equals(.WindowsNetwork) Then
					Return False
				End If
				If Not Me.Ftpd.Equals(.Ftpd) Then
					Return False
				End If
				If Not Me.OpenApiSetting.Equals(.OpenApiSetting) Then
					Return False
				End If
				If Not Me.IPFiltering.Equals(.IPFiltering) Then
					Return False
				End If
				If Not Me.Ntp.Equals(.Ntp) Then
					Return False
				End If
				If Not Me.TcpSocket.Equals(.TcpSocket) Then
					Return False
				End If
				If Not Me.Bonjour.Equals(.Bonjour) Then
					Return False
				End If
				If Not Me.NetworkFax.Equals(.NetworkFax) Then
					Return False
				End If
				If Not Me.MailReceiveSmtp.Equals(.MailReceiveSmtp) Then
					Return False
				End If
				If Not Me.Smime.Equals(.Smime) Then
					Return False
				End If
				If Not Me.WebService.Equals(.WebService) Then
					Return False
				End If
				' 2012/12/05 対応 協業 追加終了

				If Not Me.WebDav.Equals(.WebDav) Then
					Return False
				End If

				' WebDavSever is compared separately from WebDav, so a difference in either one
				' alone makes the whole result False.
				If Not Me.WebDavSever.Equals(.WebDavSever) Then
					Return False
				End If

				' 2014/06/13 IEEE802-1x サーティティケートVerify対応 add start
				If Not Me.Ieee8021x.Equals(.Ieee8021x) Then
					Return False
				End If
				' The certificate verification check follows the 802.1X check and, like it,
				' returns as soon as the two differ.
				If Not Me.CertificateVerification.Equals(.CertificateVerification) Then
					Return False
				End If
				' 2014/06/13 IEEE802-1x サーティティケートVerify対応 add end

                'bmliks対応 2014/10/21
                If Not Me.BmlinksSetting.Equals(.BmlinksSetting) Then Return False

				' 統合セットアップ対応 2016/03/11 Start
				If Not Me.SsdpSetting.Equals(.SsdpSetting) Then Return False
				' 統合セットアップ対応 2016/03/11 End

				'netfax 2017/03/23 start
				If Not Me.DeviceFaxSetting.Equals(.DeviceFaxSetting) Then Return False
				'netfax 2017/03/23 end

				' シングルサインオン機能追加 2017/11/28 Start
				If Not Me.SingleSignOnDomain.Equals(.SingleSignOnDomain) Then Return False
				' The single sign-on service setting is compared separately from the domain
				' setting just before it. The String member PswcEnable is compared next, last of
				' all the members.
				If Not Me.SingleSignOnService.Equals(.SingleSignOnService) Then Return False
				' シングルサインオン機能追加 2017/11/28 End

				' AndroidPanel 2018/05/09 Start
				If Not Me.AndroidPanel.Equals(.AndroidPanel) Then Return False
				' AndroidPanel 2018/05/09 End

				' PSWC制御 2018/07/02 Start
				If Not Me.PswcEnable.Equals(.PswcEnable) Then Return False
				' PSWC制御 2018/07/02 End

			End With

			' True is reached only after every member above has matched. PswcEnable is compared
			' with String.Equals, which is ordinal and case-sensitive, so "true" against "True"
			' gives False. A Nothing PswcEnable on this object throws instead.
			Return True

		End Function

#End Region

	End Class
End Namespace
