' Aggregates thirty-one settings objects into one value that can be cloned, compared and read or
' written by XmlSerializer through its public read/write properties. The constructor creates a
' default object for every member. Copy starts from a new instance and replaces each member with
' the result of that member's own Copy. Equals compares the members one by one and stops at the
' first difference. When XmlSerializer reads a document it runs the constructor first and then
' calls the setters for the elements it finds, so members whose elements are absent keep their
' defaults. The field list, constructor, Copy and Equals name the same members in the same order,
' and a member added to only some of them is left out of cloning or comparison.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Network.Parameter
Imports System.Xml.Serialization
Namespace AdminSetting
	''' <summary>
	''' 装置詳細情報
	''' </summary>
	''' <remarks>
	''' @Version   : 1.0 
	''' @Date      : 2008.06.26
	''' </remarks>
	''' <history>
	''' 2011.09.07 #Redmine5668 ヒストリパレットに登録できたが利用できない
	''' </history>
	Public Class CDeviceNetworkSetting

        ''' <summary>SNMP設定該当</summary>
        Private mySnmp As CSnmp
        ''' <summary>TCP/IP設定該当</summary>
        Private myTcpipGeneral As CTcpipGeneral
        ''' <summary>LPR設定該当</summary>
        Private myLpr As CLpr
        ''' <summary>RAWポート設定該当</summary>
        Private myRawPort As CRawPort
        ''' <summary>IPP設定該当</summary>
        Private myIpp As CIpp
        ''' <summary>FTPクライアント設定該当</summary>
        Private myFtpClient As CFtpClient
        ''' <summary>HTTP設定該当</summary>
        Private myHttp As CHttp
        ''' <summary>メール送信設定該当</summary>
        Private myMailSend As CMailSend
        ''' <summary>メール受信設定該当</summary>
        Private myMailReceive As CMailReceive
        ''' <summary>SLP設定該当</summary>
        Private mySlp As CSlp
        ''' <summary>LDAP設定該当</summary>
        Private myLdap As CLdap
        ''' <summary>SSL設定該当</summary>
        Private mySsl As CSsl
        ''' <summary>NetWare設定該当</summary>
        Private myNetWare As CNetWare
        ''' <summary>AppleTalk設定該当</summary>
        Private myAppleTalk As CAppleTalk
        ''' <summary>ワークグループ設定該当</summary>
        Private myWindowsNetwork As CWindowsNetwork
        ''' <summary>FTPサーバー設定該当</summary>
        Private myFtpd As CFtpd
        ''' <summary>OpenAPI設定該当</summary>
        Private myOpenApiSetting As COpenAPISetting
        ''' <summary>IPフィルタリング設定該当</summary>
        Private myIPFiltering As CIPFiltering
        ''' <summary>NTP設定該当</summary>
        Private myNtp As CNtp
        ''' <summary>TCPソケット設定該当</summary>
        Private myTcpSocket As CTcpSocket
        ''' <summary>Bonjour設定該当</summary>
        Private myBonjour As CBonjour
        ''' <summary>ネットワークFAX有り</summary>
        Dim myNetworkFax As CNetworkFax
        ''' <summary>メール受信設定SMTP該当</summary>
        Dim myMailReceiveSmtp As CMailReceiveSmtp
        ''' <summary>
        ''' Backing field for the Smime property. Like the other fields it is private, so
        ''' XmlSerializer ignores it and reads and writes the public property instead.
        ''' </summary>
        Private mySmime As CSmimeSetting
        ''' <summary>WebService設定該当</summary>
        Private myWebService As CWebServiceSetting
        ''' <summary>WebDav設定該当</summary>
        Private myWebDav As CWebDavSetting
        ''' <summary>WebDavServer設定該当</summary>
        Private myWebDavServer As CWebDavServerSetting
        ''' <summary>Ieee8021x設定該当</summary>
        Private myIeee8021x As CIeee8021x
        ''' <summary>証明書検証該当</summary>
        Private myCertificateVerification As CCertificateVerification
        ''' <summary>Bmlinks設定該当</summary>
        Private myBmlinksSetting As CBmlinksSetting
        ''' <summary>Ssdp設定該当</summary>
        Private mySsdpSetting As CSsdpSetting


#Region "Property"

        ''' <summary>
        ''' SNMP設定該当
        ''' </summary>
        ''' <value>CSnmp</value>
        Public Property Snmp() As CSnmp
            Get
                ' Every property in this region is a plain pass-through to its field. The setters
                ' accept Nothing, and Copy and Equals call a method on each member without
                ' checking first, so a Nothing member makes either of them throw
                ' NullReferenceException.
                Return Me.mySnmp
            End Get
            Set(ByVal value As CSnmp)
                ' The given reference is stored as is, so the caller and this instance share the
                ' same object after the assignment. No copy is made here.
                Me.mySnmp = value
            End Set
        End Property

        ''' <summary>
        ''' TCP/IP設定該当
        ''' </summary>
        ''' <value>CTcpipGeneral</value>
        Public Property TcpipGeneral() As CTcpipGeneral
            Get
                Return Me.myTcpipGeneral
            End Get
            Set(ByVal value As CTcpipGeneral)
                Me.myTcpipGeneral = value
            End Set
        End Property

        ''' <summary>
        ''' LPR設定該当
        ''' </summary>
        ''' <value>CLpr</value>
        Public Property Lpr() As CLpr
            Get
                Return Me.myLpr
            End Get
            Set(ByVal value As CLpr)
                Me.myLpr = value
            End Set
        End Property

        ''' <summary>
        ''' RAWポート設定該当
        ''' </summary>
        ''' <value>CRawPort</value>
        Public Property RawPort() As CRawPort
            Get
                Return Me.myRawPort
            End Get
            Set(ByVal value As CRawPort)
                Me.myRawPort = value
            End Set
        End Property

        ''' <summary>
        ''' IPP設定該当
        ''' </summary>
        ''' <value>CIpp</value>
        Public Property Ipp() As CIpp
            Get
                Return Me.myIpp
            End Get
            Set(ByVal value As CIpp)
                Me.myIpp = value
            End Set
        End Property

        ''' <summary>
        ''' FTPクライアント設定該当
        ''' </summary>
        ''' <value>CFtpClient</value>
        Public Property FtpClient() As CFtpClient
            Get
                Return Me.myFtpClient
            End Get
            Set(ByVal value As CFtpClient)
                Me.myFtpClient = value
            End Set
        End Property

        ''' <summary>
        ''' HTTP設定該当
        ''' </summary>
        ''' <value>CHttp</value>
        Public Property Http() As CHttp
            Get
                Return Me.myHttp
            End Get
            Set(ByVal value As CHttp)
                Me.myHttp = value
            End Set
        End Property

        ''' <summary>
        ''' メール送信設定該当
        ''' </summary>
        ''' <value>CMailSend</value>
        Public Property MailSend() As CMailSend
            Get
                Return Me.myMailSend
            End Get
            Set(ByVal value As CMailSend)
                Me.myMailSend = value
            End Set
        End Property

        ''' <summary>
        ''' メール受信設定該当
        ''' </summary>
        ''' <value>CMailReceive</value>
        Public Property MailReceive() As CMailReceive
            Get
                Return Me.myMailReceive
            End Get
            Set(ByVal value As CMailReceive)
                Me.myMailReceive = value
            End Set
        End Property

        ''' <summary>
        ''' SLP設定該当
        ''' </summary>
        ''' <value>CSlp</value>
        Public Property Slp() As CSlp
            Get
                Return Me.mySlp
            End Get
            Set(ByVal value As CSlp)
                Me.mySlp = value
            End Set
        End Property

        ''' <summary>
        ''' LDAP設定該当
        ''' </summary>
        ''' <value>CLdap</value>
        Public Property Ldap() As CLdap
            Get
                Return Me.myLdap
            End Get
            Set(ByVal value As CLdap)
                Me.myLdap = value
            End Set
        End Property

        ''' <summary>
        ''' SSL設定該当
        ''' </summary>
        ''' <value>CSsl</value>
        Public Property Ssl() As CSsl
            Get
                Return Me.mySsl
            End Get
            Set(ByVal value As CSsl)
                Me.mySsl = value
            End Set
        End Property

        ''' <summary>
        ''' NetWare設定該当
        ''' </summary>
        ''' <value>CNetWare</value>
        Public Property NetWare() As CNetWare
            Get
                Return Me.myNetWare
            End Get
            Set(ByVal value As CNetWare)
                Me.myNetWare = value
            End Set
        End Property

        ''' <summary>
        ''' AppleTalk設定該当
        ''' </summary>
        ''' <value>CAppleTalk</value>
        Public Property AppleTalk() As CAppleTalk
            Get
                Return Me.myAppleTalk
            End Get
            Set(ByVal value As CAppleTalk)
                Me.myAppleTalk = value
            End Set
        End Property

        ''' <summary>
        ''' ワークグループ設定該当
        ''' </summary>
        ''' <value>CWindowsNetwork</value>
        Public Property WindowsNetwork() As CWindowsNetwork
            Get
                Return Me.myWindowsNetwork
            End Get
            Set(ByVal value As CWindowsNetwork)
                Me.myWindowsNetwork = value
            End Set
        End Property

        ''' <summary>
        ''' FTPサーバー設定該当
        ''' </summary>
        ''' <value>CFtpd</value>
        Public Property Ftpd() As CFtpd
            Get
                Return Me.myFtpd
            End Get
            Set(ByVal value As CFtpd)
                Me.myFtpd = value
            End Set
        End Property

        ''' <summary>
        ''' OpenAPI設定該当
        ''' </summary>
        ''' <value>COpenAPISetting</value>
        Public Property OpenApiSetting() As COpenAPISetting
            Get
                Return Me.myOpenApiSetting
            End Get
            Set(ByVal value As COpenAPISetting)
                Me.myOpenApiSetting = value
            End Set
        End Property

        ''' <summary>
        ''' IPフィルタリング設定該当
        ''' </summary>
        ''' <value>CIPFiltering</value>
        Public Property IPFiltering() As CIPFiltering
            Get
                Return Me.myIPFiltering
            End Get
            Set(ByVal value As CIPFiltering)
                Me.myIPFiltering = value
            End Set
        End Property

        ''' <summary>
        ''' NTP設定該当
        ''' </summary>
        ''' <value>CNtp</value>
        Public Property Ntp() As CNtp
            Get
                Return Me.myNtp
            End Get
            Set(ByVal value As CNtp)
                Me.myNtp = value
            End Set
        End Property

        ''' <summary>
        ''' TCPソケット設定該当
        ''' </summary>
        ''' <value>CTcpSocket</value>
        Public Property TcpSocket() As CTcpSocket
            Get
                Return Me.myTcpSocket
            End Get
            Set(ByVal value As CTcpSocket)
                Me.myTcpSocket = value
            End Set
        End Property

        ''' <summary>
        ''' Bonjour設定該当
        ''' </summary>
        ''' <value>CBonjour</value>
        Public Property Bonjour() As CBonjour
            Get
                Return Me.myBonjour
            End Get
            Set(ByVal value As CBonjour)
                Me.myBonjour = value
            End Set
        End Property

        ''' <summary>
        ''' ネットワークFAX設定該当
        ''' </summary>
        ''' <value>CNetworkFax</value>
        Public Property NetworkFax() As CNetworkFax
            Get
                ' The fields for this property and for MailReceiveSmtp are declared with Dim,
                ' which at class level means Private, so they behave exactly like the other
                ' backing fields.
                Return Me.myNetworkFax
            End Get
            Set(ByVal value As CNetworkFax)
                Me.myNetworkFax = value
            End Set
        End Property

        ''' <summary>
        ''' メール受信設定SMTPサーバー設定該当
        ''' </summary>
        ''' <value>CMailReceiveSmtp</value>
        Public Property MailReceiveSmtp() As CMailReceiveSmtp
            Get
                Return Me.myMailReceiveSmtp
            End Get
            Set(ByVal value As CMailReceiveSmtp)
                Me.myMailReceiveSmtp = value
            End Set
        End Property

        ''' <summary>
        ''' Smime設定該当
        ''' </summary>
        ''' <value>Smime</value>
        Public Property Smime() As CSmimeSetting
            Get
                Return Me.mySmime
            End Get
            Set(ByVal value As CSmimeSetting)
                Me.mySmime = value
            End Set
        End Property

        ''' <summary>
        ''' WS設定該当
        ''' </summary>
        ''' <value>WebService</value>
        Public Property WebService() As CWebServiceSetting
            Get
                Return Me.myWebService
            End Get
            Set(ByVal value As CWebServiceSetting)
                Me.myWebService = value
            End Set
        End Property

        ''' <summary>
        ''' WebDav設定該当
        ''' </summary>
        ''' <value>WebDav</value>
        <XmlElement(ElementName:="WebDavSetting")> _
        Public Property WebDav() As CWebDavSetting
            Get
                ' The XmlElement attribute above makes XmlSerializer write and read this property
                ' as the element WebDavSetting. Renaming the property leaves the XML unchanged.
                ' Changing the attribute would leave that element in existing documents
                ' unrecognized, so the constructor default would remain after reading them.
                Return Me.myWebDav
            End Get
            Set(ByVal value As CWebDavSetting)
                Me.myWebDav = value
            End Set
        End Property

        ''' <summary>
        ''' WebDavServer設定該当
        ''' </summary>
        ''' <value>WebDavSever</value>
        Public Property WebDavSever() As CWebDavServerSetting
            Get
                ' There is no XmlElement attribute here, so the element name is the property name
                ' WebDavSever as it stands. Renaming the property renames the element in the XML.
                Return Me.myWebDavServer
            End Get
            Set(ByVal value As CWebDavServerSetting)
                Me.myWebDavServer = value
            End Set
        End Property

        ''' <summary>
        ''' Ieee8021x設定該当
        ''' </summary>
        ''' <value>Ieee8021x</value>
        Public Property Ieee8021x() As CIeee8021x
            Get
                ' This getter and the next few read and write their fields without Me., and the
                ' unqualified name resolves to the same instance field.
                Return myIeee8021x
            End Get
            Set(ByVal value As CIeee8021x)
                myIeee8021x = value
            End Set
        End Property

        ''' <summary>
        ''' 証明書検証該当
        ''' </summary>
        ''' <value>CCertificateVerification</value>
        Public Property CertificateVerification() As CCertificateVerification
            Get
                Return myCertificateVerification
            End Get
            Set(ByVal value As CCertificateVerification)
                myCertificateVerification = value
            End Set
        End Property

        ''' <summary>
        ''' Bmlinks設定
        ''' </summary>
        ''' <value>BmlinksSetting</value>
        Public Property BmlinksSetting() As CBmlinksSetting
            Get
                ' Assigning to the property name inside its own getter sets the implicit return
                ' value, so this behaves the same as returning myBmlinksSetting.
                BmlinksSetting = Me.myBmlinksSetting
            End Get
            Set(ByVal value As CBmlinksSetting)
                Me.myBmlinksSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Ssdp設定
        ''' </summary>
        ''' <value>SsdpSetting</value>
        Public Property SsdpSetting() As CSsdpSetting
            Get
                ' Uses the same implicit-return form as BmlinksSetting and returns the field
                ' unchanged.
                SsdpSetting = Me.mySsdpSetting
            End Get
            Set(ByVal value As CSsdpSetting)
                Me.mySsdpSetting = value
            End Set
        End Property

#End Region
		''' <summary>
		''' Every member gets its own newly created object, so after construction no member is
		''' Nothing and no two instances share a settings object. The thirty-one assignments here
		''' match the thirty-one fields.
		''' </summary>
		Public Sub New()
			Me.mySnmp = New CSnmp()
			Me.myTcpipGeneral = New CTcpipGeneral()
			Me.myLpr = New CLpr()
			Me.myRawPort = New CRawPort()
			Me.myIpp = New CIpp()
			Me.myFtpClient = New CFtpClient()
			Me.myHttp = New CHttp()
			Me.myMailSend = New CMailSend()
			Me.myMailReceive = New CMailReceive()
			Me.mySlp = New CSlp()
			Me.myLdap = New CLdap()
			Me.mySsl = New Network.CSsl()
			Me.myNetWare = New CNetWare()
			Me.myAppleTalk = New CAppleTalk()
			Me.myWindowsNetwork = New CWindowsNetwork()
			Me.myFtpd = New CFtpd()
			Me.myOpenApiSetting = New COpenAPISetting()
			Me.myIPFiltering = New CIPFiltering()
			Me.myNtp = New CNtp()
            Me.myTcpSocket = New CTcpSocket()
			Me.myBonjour = New CBonjour()
			Me.myNetworkFax = New CNetworkFax()
			Me.myMailReceiveSmtp = New CMailReceiveSmtp()
			Me.mySmime = New CSmimeSetting()
            Me.myWebService = New CWebServiceSetting()
            Me.myWebDav = New CWebDavSetting()
            Me.myWebDavServer = New CWebDavServerSetting()
            Me.myIeee8021x = New CIeee8021x()
            myCertificateVerification = New Network.CCertificateVerification()
			' VB allows New without parentheses for a parameterless constructor, so these last
			' three lines create their objects the same way as the lines above.
			myBmlinksSetting = New Network.CBmlinksSetting
			mySsdpSetting = New Network.CSsdpSetting
        End Sub

		''' <summary>
		''' Clone this object
		''' </summary>
		Public Function Copy() As CDeviceNetworkSetting
            ' Copy is the implicit return variable, created by the constructor with default
            ' members. Each assignment below replaces one default with the object returned by the
            ' matching member's Copy, so how deep the clone goes depends on those methods.
            Copy = New CDeviceNetworkSetting()
            With Copy
                ' These assignments follow the constructor order. If one were dropped, say
                ' WebDavSever, the clone would keep a default WebDavSever, and Equals would then
                ' report the clone unequal to any source whose WebDavSever differs from that
                ' default.
                .Snmp = Me.Snmp.Copy()
                .TcpipGeneral = Me.TcpipGeneral.Copy()
                .Lpr = Me.Lpr.Copy()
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
                .WebDav = Me.WebDav.Copy()
                ' WebDavSever is copied separately from WebDav above. They are distinct members of
                ' different types, and each needs its own line here.
                .WebDavSever = Me.WebDavSever.Copy()
                .Ieee8021x = Me.Ieee8021x.Copy()
                .CertificateVerification = Me.CertificateVerification.Copy()
                .BmlinksSetting = Me.BmlinksSetting.Copy()
                ' After this last assignment the With block closes and the function returns Copy.
                ' It is a separate CDeviceNetworkSetting instance, and the caller can replace its
                ' members without touching this instance's fields.
                .SsdpSetting = Me.SsdpSetting.Copy()
            End With
        End Function

		''' <summary>
		''' A Nothing objInfo throws NullReferenceException at the first dot-prefixed access. There
		''' is no reference-equality shortcut, so comparing an instance with itself still runs
		''' member Equals calls until one reports a difference or all pass.
		''' </summary>
		Public Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
			' objInfo is evaluated once for the whole block. Each dot-prefixed name below reads a
			' property of it, and each Me.-prefixed name reads this instance.
			With objInfo

				' Checks run in declaration order, and the first False returns at once. For
				' example, two instances that differ only in Snmp cost one member comparison,
				' while two that differ only in SsdpSetting run all thirty-one.
				If Not Me.Snmp.Equals(.Snmp) Then
					Return False
				End If

				If Not Me.TcpipGeneral.Equals(.TcpipGeneral) Then
					Return False
				End If

				If Not Me.Lpr.Equals(.Lpr) Then
					Return False
				End If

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

				If Not Me.WebDav.Equals(.WebDav) Then
					Return False
				End If

				' WebDavSever is used on both sides as the property name stands. It holds a
				' CWebDavServerSetting, unlike WebDav just above, which holds a CWebDavSetting, so
				' these two checks compare different types.
				If Not Me.WebDavSever.Equals(.WebDavSever) Then
					Return False
				End If

				If Not Me.Ieee8021x.Equals(.Ieee8021x) Then
					Return False
				End If

				' Inside the With block an unqualified name such as CertificateVerification still
				' means this instance's property, and only the dot-prefixed name reads objInfo.
				' These last three checks therefore compare the same pairs as the Me.-qualified
				' ones above.
				If Not CertificateVerification.Equals(.CertificateVerification) Then
					Return False
				End If

				If Not BmlinksSetting.Equals(.BmlinksSetting) Then
					Return False
				End If
				' SsdpSetting comes last here, as it does in the field list, the constructor and
				' Copy, which keeps the four lists easy to compare when a member is added.
				If Not SsdpSetting.Equals(.SsdpSetting) Then
					Return False
				End If
				' This method adds no rule of its own beyond the order of the checks. What counts
				' as equal for each part is decided entirely by that member's Equals.
				Return True
			End With
		End Function
	End Class
End Namespace
