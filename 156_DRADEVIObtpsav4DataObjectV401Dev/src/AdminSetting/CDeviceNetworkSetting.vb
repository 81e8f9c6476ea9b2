' Holds a device's network administration settings as 29 separate part objects, one per protocol
' or service, each created when the instance is constructed. Every part is exposed through a plain
' read/write property with no checks. Copy builds a new instance and fills each part with the
' result of that part's own Copy, and Equals compares the parts one at a time, stopping at the
' first mismatch. When a part is added or removed, the field, the property, the Copy assignment
' and the Equals check must all change together, or copies and comparisons will silently skip that
' part.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter

Namespace AdminSetting

    Public Class CDeviceNetworkSetting
        ''' <summary>
        ''' Each field is created with New when it is declared, so any new instance starts with
        ''' every part set and none of them Nothing. This includes an instance made through the
        ''' parameterless constructor, such as one built by the XML serializer. Copy and Equals read
        ''' every property without a null check, so this initialization is what lets them run on a
        ''' freshly built instance.
        ''' </summary>
        Private mySnmp As New CSnmp
        Private myTcpipGeneral As New CTcpipGeneral
        Private myLpr As New CLpr
        Private myRawPort As New CRawPort
        Private myIpp As New CIpp
        Private myFtpClient As New CFtpClient
        Private myHttp As New CHttp
        Private myMailSend As New CMailSend
        Private myMailReceive As New CMailReceive
        Private mySlp As New CSlp
        Private myLdap As New CLdap
        Private mySsl As New CSsl
        Private myNetWare As New CNetWare
        Private myAppleTalk As New CAppleTalk
        Private myWindowsNetwork As New CWindowsNetwork
        Private myFtpd As New CFtpd
        Private myOpenApiSetting As New COpenAPISetting
        Private myIPFiltering As New CIPFiltering
        Private myNtp As New CNtp
        Private myTcpSocket As New CTcpSocket
        Private myBonjour As New CBonjour
        Private myNetworkFax As New CNetworkFax
        Private myMailReceiveSmtp As New CMailReceiveSmtp
        Private mySmime As New CSmimeSetting
        Private myWebService As New CWebServiceSetting
        Private myWebDav As New CWebDavSetting
        Private myWebDavServer As New CWebDavServerSetting
        Private myIeee8021x As New CIeee8021x
        Private myCertificateVerification As New CCertificateVerification

        ''' <summary>
        ''' Every property follows this pattern: the getter returns the field by assigning to the
        ''' property name, and the setter stores the given reference as is. Setting Nothing is
        ''' accepted here, but a later Copy or Equals then throws a NullReferenceException when it
        ''' reaches that part.
        ''' </summary>
        Public Property Snmp() As CSnmp
            Get
                Snmp = mySnmp
            End Get
            Set(value As CSnmp)
                mySnmp = value
            End Set
        End Property

        Public Property TcpipGeneral() As CTcpipGeneral
            Get
                TcpipGeneral = myTcpipGeneral
            End Get
            Set(value As CTcpipGeneral)
                myTcpipGeneral = value
            End Set
        End Property

        Public Property Lpr() As CLpr
            Get
                Lpr = myLpr
            End Get
            Set(value As CLpr)
                myLpr = value
            End Set
        End Property

        Public Property RawPort() As CRawPort
            Get
                RawPort = myRawPort
            End Get
            Set(value As CRawPort)
                myRawPort = value
            End Set
        End Property

        Public Property Ipp() As CIpp
            Get
                Ipp = myIpp
            End Get
            Set(value As CIpp)
                myIpp = value
            End Set
        End Property

        Public Property FtpClient() As CFtpClient
            Get
                FtpClient = myFtpClient
            End Get
            Set(value As CFtpClient)
                myFtpClient = value
            End Set
        End Property

        Public Property Http() As CHttp
            Get
                Http = myHttp
            End Get
            Set(value As CHttp)
                myHttp = value
            End Set
        End Property

        Public Property MailSend() As CMailSend
            Get
                MailSend = myMailSend
            End Get
            Set(value As CMailSend)
                myMailSend = value
            End Set
        End Property

        Public Property MailReceive() As CMailReceive
            Get
                MailReceive = myMailReceive
            End Get
            Set(value As CMailReceive)
                myMailReceive = value
            End Set
        End Property

        Public Property Slp() As CSlp
            Get
                Slp = mySlp
            End Get
            Set(value As CSlp)
                mySlp = value
            End Set
        End Property

        Public Property Ldap() As CLdap
            Get
                Ldap = myLdap
            End Get
            Set(value As CLdap)
                myLdap = value
            End Set
        End Property

        Public Property Ssl() As CSsl
            Get
                Ssl = mySsl
            End Get
            Set(value As CSsl)
                mySsl = value
            End Set
        End Property

        Public Property NetWare() As CNetWare
            Get
                NetWare = myNetWare
            End Get
            Set(value As CNetWare)
                myNetWare = value
            End Set
        End Property

        Public Property AppleTalk() As CAppleTalk
            Get
                AppleTalk = myAppleTalk
            End Get
            Set(value As CAppleTalk)
                myAppleTalk = value
            End Set
        End Property

        Public Property WindowsNetwork() As CWindowsNetwork
            Get
                WindowsNetwork = myWindowsNetwork
            End Get
            Set(value As CWindowsNetwork)
                myWindowsNetwork = value
            End Set
        End Property

        Public Property Ftpd() As CFtpd
            Get
                Ftpd = myFtpd
            End Get
            Set(value As CFtpd)
                myFtpd = value
            End Set
        End Property

        Public Property OpenApiSetting() As COpenAPISetting
            Get
                OpenApiSetting = myOpenApiSetting
            End Get
            Set(value As COpenAPISetting)
                myOpenApiSetting = value
            End Set
        End Property

        Public Property IPFiltering() As CIPFiltering
            Get
                IPFiltering = myIPFiltering
            End Get
            Set(value As CIPFiltering)
                myIPFiltering = value
            End Set
        End Property

        Public Property Ntp() As CNtp
            Get
                Ntp = myNtp
            End Get
            Set(value As CNtp)
                myNtp = value
            End Set
        End Property

        Public Property TcpSocket() As CTcpSocket
            Get
                TcpSocket = myTcpSocket
            End Get
            Set(value As CTcpSocket)
                myTcpSocket = value
            End Set
        End Property

        Public Property Bonjour() As CBonjour
            Get
                Bonjour = myBonjour
            End Get
            Set(value As CBonjour)
                myBonjour = value
            End Set
        End Property

        Public Property NetworkFax() As CNetworkFax
            Get
                NetworkFax = myNetworkFax
            End Get
            Set(value As CNetworkFax)
                myNetworkFax = value
            End Set
        End Property

        Public Property MailReceiveSmtp() As CMailReceiveSmtp
            Get
                MailReceiveSmtp = myMailReceiveSmtp
            End Get
            Set(value As CMailReceiveSmtp)
                myMailReceiveSmtp = value
            End Set
        End Property

        Public Property Smime() As CSmimeSetting
            Get
                Smime = mySmime
            End Get
            Set(value As CSmimeSetting)
                mySmime = value
            End Set
        End Property

        Public Property WebService() As CWebServiceSetting
            Get
                WebService = myWebService
            End Get
            Set(value As CWebServiceSetting)
                myWebService = value
            End Set
        End Property

        ''' <summary>
        ''' Without this attribute the XML serializer would name the element after the property,
        ''' WebDav. The attribute makes it WebDavSetting, so the property can be renamed without
        ''' changing the XML, but removing the attribute changes the element name that existing
        ''' documents use.
        ''' </summary>
        <Xml.Serialization.XmlElement(ElementName:="WebDavSetting")>
        Public Property WebDav() As CWebDavSetting
            Get
                WebDav = myWebDav
            End Get
            Set(value As CWebDavSetting)
                myWebDav = value
            End Set
        End Property

        ''' <summary>
        ''' The property name is spelled WebDavSever, and there is no attribute, so that spelling is
        ''' the serialized element name. Renaming the property changes what is written and read.
        ''' </summary>
        Public Property WebDavSever() As CWebDavServerSetting
            Get
                WebDavSever = myWebDavServer
            End Get
            Set(value As CWebDavServerSetting)
                myWebDavServer = value
            End Set
        End Property

        Public Property Ieee8021x() As CIeee8021x
            Get
                Ieee8021x = myIeee8021x
            End Get
            Set(value As CIeee8021x)
                myIeee8021x = value
            End Set
        End Property

        Public Property CertificateVerification() As CCertificateVerification
            Get
                CertificateVerification = myCertificateVerification
            End Get
            Set(value As CCertificateVerification)
                myCertificateVerification = value
            End Set
        End Property

        ''' <summary>
        ''' Returns a new instance whose parts are each set from the matching part's Copy on this
        ''' instance, in declaration order. Copy is called without parentheses, which in VB still
        ''' invokes the parameterless method. If any part has been set to Nothing, the call on that
        ''' part throws and no partial copy is returned.
        ''' </summary>
        Public Function Copy() As CDeviceNetworkSetting
            ' This constructor runs the field initializers, so every default part is created and
            ' then replaced by the assignments below.
            Dim objInfo As New CDeviceNetworkSetting

            With objInfo
                ' Each assignment goes through the target's property setter, so the new instance
                ' ends up holding only the objects returned by this instance's part Copy calls.
                .Snmp = Snmp.Copy
                .TcpipGeneral = TcpipGeneral.Copy()
                .Lpr = Lpr.Copy
                .RawPort = RawPort.Copy
                .Ipp = Ipp.Copy
                .FtpClient = FtpClient.Copy
                .Http = Http.Copy
                .MailSend = MailSend.Copy
                .MailReceive = MailReceive.Copy
                .Slp = Slp.Copy
                .Ldap = Ldap.Copy
                .Ssl = Ssl.Copy
                .NetWare = NetWare.Copy
                .AppleTalk = AppleTalk.Copy
                .WindowsNetwork = WindowsNetwork.Copy
                .Ftpd = Ftpd.Copy
                .OpenApiSetting = OpenApiSetting.Copy
                .IPFiltering = IPFiltering.Copy
                .Ntp = Ntp.Copy
                .TcpSocket = TcpSocket.Copy
                .Bonjour = Bonjour.Copy
                .NetworkFax = NetworkFax.Copy
                .MailReceiveSmtp = MailReceiveSmtp.Copy
                .Smime = Smime.Copy
                .WebService = WebService.Copy
                .WebDav = WebDav.Copy
                .WebDavSever = WebDavSever.Copy
                .Ieee8021x = Ieee8021x.Copy
                ' This is the last of the 29 parts. Copy, Equals and the field list all follow the
                ' same order, which makes it easy to check them against each other.
                .CertificateVerification = CertificateVerification.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Overloads adds a strongly typed Equals next to Object.Equals and does not replace it.
        ''' Calls made through an Object reference, or by code that only knows Object.Equals, use
        ''' reference equality and never reach this method. Passing Nothing makes the first member
        ''' access inside the With block throw a NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(objInfo As CDeviceNetworkSetting) As Boolean
            With objInfo
                ' Each check compares this instance's part with the matching part of objInfo,
                ' using the part's own Equals, and returns False as soon as one differs. For
                ' example, if two instances differ only in Ntp, the 18 checks before it pass, the
                ' Ntp check returns False, and the later parts are never compared.
                If Not Snmp.Equals(.Snmp) Then Return False
                If Not TcpipGeneral.Equals(.TcpipGeneral) Then Return False
                If Not Lpr.Equals(.Lpr) Then Return False
                If Not RawPort.Equals(.RawPort) Then Return False
                If Not Ipp.Equals(.Ipp) Then Return False
                If Not FtpClient.Equals(.FtpClient) Then Return False
                If Not Http.Equals(.Http) Then Return False
                If Not MailSend.Equals(.MailSend) Then Return False
                If Not MailReceive.Equals(.MailReceive) Then Return False
                If Not Slp.Equals(.Slp) Then Return False
                If Not Ldap.Equals(.Ldap) Then Return False
                If Not Ssl.Equals(.Ssl) Then Return False
                If Not NetWare.Equals(.NetWare) Then Return False
                If Not AppleTalk.Equals(.AppleTalk) Then Return False
                If Not WindowsNetwork.Equals(.WindowsNetwork) Then Return False
                If Not Ftpd.Equals(.Ftpd) Then Return False
                If Not OpenApiSetting.Equals(.OpenApiSetting) Then Return False
                If Not IPFiltering.Equals(.IPFiltering) Then Return False
                If Not Ntp.Equals(.Ntp) Then Return False
                If Not TcpSocket.Equals(.TcpSocket) Then Return False
                If Not Bonjour.Equals(.Bonjour) Then Return False
                If Not NetworkFax.Equals(.NetworkFax) Then Return False
                If Not MailReceiveSmtp.Equals(.MailReceiveSmtp) Then Return False
                If Not Smime.Equals(.Smime) Then Return False
                If Not WebService.Equals(.WebService) Then Return False
                ' The property names are used here, not the XML element names, so WebDav and
                ' WebDavSever are compared the same way as the other parts.
                If Not WebDav.Equals(.WebDav) Then Return False
                If Not WebDavSever.Equals(.WebDavSever) Then Return False
                If Not Ieee8021x.Equals(.Ieee8021x) Then Return False
                If Not CertificateVerification.Equals(.CertificateVerification) Then Return False
            End With
            ' This line is reached only after all 29 part comparisons have passed. When each
            ' part's Copy and Equals agree, an instance compared with its own Copy therefore
            ' returns True.
            Return True
        End Function
    End Class

End Namespace
