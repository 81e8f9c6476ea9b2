' Groups a device's network administration settings into one object graph that XmlSerializer can
' read and write: one child object per protocol or service, plus a PswcEnable string. Every child
' is created in its field initializer. A new instance, or one built by deserialization, therefore
' holds default children for any element the XML does not contain. Each public property exposes
' its field directly. Copy builds a new instance by calling Copy on every child, and Equals
' compares the children one by one in the same order. Both methods walk the same member list, so a
' setting added as a field and property must also be added to Copy and Equals, or it is lost on
' copy and ignored in comparisons.
Imports System.Xml.Serialization

Namespace AdminSetting
    ''' <summary>
    ''' Has only the implicit parameterless constructor, which XmlSerializer needs in order to
    ''' create it. Each public read/write property below is serialized as a child element named
    ''' after the property, unless an attribute on that property says otherwise.
    ''' </summary>
    Public Class CDeviceNetworkSetting

#Region "Property"
        '***************************************************************************
        ' SNMP
        Private mySnmp As New DataObjectV611.Device.AdminSetting.Network.CSnmp
        ' TCP/IP(一般)
        Private myTcpipGeneral As New DataObjectV611.Device.AdminSetting.Network.CTcpipGeneral
        ' LPD
        Private myLpr As New DataObjectV611.Device.AdminSetting.Network.CLpr
        ' RAW
        Private myRawPort As New DataObjectV611.Device.AdminSetting.Network.CRawPort
        ' IPP設定
        Private myIpp As New DataObjectV611.Device.AdminSetting.Network.CIpp
        ' FTP(client)
        Private myFtpClient As New DataObjectV611.Device.AdminSetting.Network.CFtpClient
        ' HTTPサーバー設定
        Private myHttp As New DataObjectV611.Device.AdminSetting.Network.CHttp
        ' SMTP
        Private myMailSend As New DataObjectV611.Device.AdminSetting.Network.CMailSend
        ' MailReceive
        Private myMailReceive As New DataObjectV611.Device.AdminSetting.Network.CMailReceive
        ' SLP(SrvLocProtocol)
        Private mySlp As New DataObjectV611.Device.AdminSetting.Network.CSlp
        ' LDAP
        Private myLdap As New DataObjectV611.Device.AdminSetting.Network.CLdap
        ' SSL
        Private mySsl As New DataObjectV611.Device.AdminSetting.Network.CSsl
        'Windowsネットワーク
        Private myWindowsNetwork As New DataObjectV611.Device.AdminSetting.Network.CWindowsNetwork
        ' FTPd(Server)
        Private myFtpd As New DataObjectV611.Device.AdminSetting.Network.CFtpd
        'Open API設定
        Private myOpenApiSetting As New DataObjectV611.Device.AdminSetting.Network.COpenAPISetting
        ' CIPFiltering
        Private myIPFiltering As New DataObjectV611.Device.AdminSetting.Network.CIPFiltering
        ' NTP
        Private myNtp As New DataObjectV611.Device.AdminSetting.Network.CNtp
        'TCPソケット
        Private myTcpSocket As New DataObjectV611.Device.AdminSetting.Network.CTcpSocket
        'Bonjour設定
        Private myBonjour As New DataObjectV611.Device.AdminSetting.Network.CBonjour
        'I-Fax
        Private myNetworkFax As New DataObjectV611.Device.AdminSetting.Network.CNetworkFax
        ' MailReceive Smtp
        Private myMailReceiveSmtp As New DataObjectV611.Device.AdminSetting.Network.CMailReceiveSmtp
        ' S/MIME(クラスからプロパティ名変更)
        Private mySmime As New DataObjectV611.Device.AdminSetting.Network.CSmimeSetting
        ' Webサービス
        Private myWebService As New DataObjectV611.Device.AdminSetting.Network.CWebServiceSetting
        ' WebDav（クラスからプロパティ名変更）
        Private myWebDav As New DataObjectV611.Device.AdminSetting.Network.CWebDavSetting
        ' WebDAV Serverクラス（クラスを移動）
        Private myWebDavServer As New DataObjectV611.Device.AdminSetting.Network.Parameter.CWebDavServerSetting
        'IEEE802.1x設定
        Private myIeee8021x As New DataObjectV611.Device.AdminSetting.Network.CIeee8021x
        'Certificate
        Private myCertificateVerification As New DataObjectV611.Device.AdminSetting.Network.CCertificateVerification
        'Bmlinks設定
        Private myBmlinksSetting As New DataObjectV611.Device.AdminSetting.Network.CBmlinksSetting
        'SSDP設定
        Private mySsdpSetting As New DataObjectV611.Device.AdminSetting.Network.CSsdpSetting
        'パスワード認証(受信FAX)設定
        Private myDeviceFaxSetting As New CDeviceFaxSetting
        'Single Sign On Domain
        Private mySingleSignOnDomain As New DataObjectV611.Device.AdminSetting.Network.CSingleSignOnDomain
        'Single Sign On Service
        Private mySingleSignOnService As New DataObjectV611.Device.AdminSetting.Network.CSingleSignOnService
        'Androidプロキシ（モバイルコネクト用）
        Private myAndroidPanel As New DataObjectV611.Device.AdminSetting.Network.CAndroidPanel

        ''' <summary>
        ''' Held as a plain string rather than a Boolean, defaulting to "true". Its property is
        ''' excluded from XML, so deserialization never changes it, and a freshly loaded instance
        ''' reports "true" until code assigns something else.
        ''' </summary>
        Private myPswcEnable As String = "true"

        ''' <summary>
        ''' Getters hand out the stored reference itself. Editing a member through a property such
        ''' as Snmp changes this object, and any other holder of that same child, until Copy is used
        ''' to get a separate instance.
        ''' </summary>
        Public Property Snmp() As DataObjectV611.Device.AdminSetting.Network.CSnmp
            Get
                Return mySnmp
            End Get
            Set(ByVal Value As DataObjectV611.Device.AdminSetting.Network.CSnmp)
                ' Setters accept any instance, including Nothing. A Nothing child is written as an
                ' absent element, which leaves the default child in place on the next load. It
                ' also makes Copy and Equals throw NullReferenceException when they reach that
                ' member.
                mySnmp = Value
            End Set
        End Property
        Public Property TcpipGeneral() As DataObjectV611.Device.AdminSetting.Network.CTcpipGeneral
            Get
                Return myTcpipGeneral
            End Get
            Set(ByVal Value As DataObjectV611.Device.AdminSetting.Network.CTcpipGeneral)
                myTcpipGeneral = Value
            End Set
        End Property
        Public Property Lpr() As DataObjectV611.Device.AdminSetting.Network.CLpr
            Get
                Return myLpr
            End Get
            Set(ByVal Value As DataObjectV611.Device.AdminSetting.Network.CLpr)
                myLpr = Value
            End Set
        End Property
        Public Property RawPort() As DataObjectV611.Device.AdminSetting.Network.CRawPort
            Get
                Return myRawPort
            End Get
            Set(ByVal Value As DataObjectV611.Device.AdminSetting.Network.CRawPort)
                myRawPort = Value
            End Set
        End Property
        Public Property Ipp() As DataObjectV611.Device.AdminSetting.Network.CIpp
            Get
                Return myIpp
            End Get
            Set(ByVal Value As DataObjectV611.Device.AdminSetting.Network.CIpp)
                myIpp = Value
            End Set
        End Property
        Public Property FtpClient() As DataObjectV611.Device.AdminSetting.Network.CFtpClient
            Get
                Return myFtpClient
            End Get
            Set(ByVal Value As DataObjectV611.Device.AdminSetting.Network.CFtpClient)
                myFtpClient = Value
            End Set
        End Property
        Public Property Http() As DataObjectV611.Device.AdminSetting.Network.CHttp
            Get
                Return myHttp
            End Get
            Set(ByVal Value As DataObjectV611.Device.AdminSetting.Network.CHttp)
                myHttp = Value
            End Set
        End Property
        Public Property MailSend() As DataObjectV611.Device.AdminSetting.Network.CMailSend
            Get
                Return myMailSend
            End Get
            Set(ByVal Value As DataObjectV611.Device.AdminSetting.Network.CMailSend)
                myMailSend = Value
            End Set
        End Property
        Public Property MailReceive() As DataObjectV611.Device.AdminSetting.Network.CMailReceive
            Get
                Return myMailReceive
            End Get
            Set(ByVal Value As DataObjectV611.Device.AdminSetting.Network.CMailReceive)
                myMailReceive = Value
            End Set
        End Property
        Public Property Slp() As DataObjectV611.Device.AdminSetting.Network.CSlp
            Get
                Return mySlp
            End Get
            Set(ByVal Value As DataObjectV611.Device.AdminSetting.Network.CSlp)
                mySlp = Value
            End Set
        End Property
        Public Property Ldap() As DataObjectV611.Device.AdminSetting.Network.CLdap
            Get
                Return myLdap
            End Get
            Set(ByVal Value As DataObjectV611.Device.AdminSetting.Network.CLdap)
                myLdap = Value
            End Set
        End Property
        Public Property Ssl() As DataObjectV611.Device.AdminSetting.Network.CSsl
            Get
                Return mySsl
            End Get
            Set(ByVal Value As DataObjectV611.Device.AdminSetting.Network.CSsl)
                mySsl = Value
            End Set
        End Property
        Public Property WindowsNetwork() As DataObjectV611.Device.AdminSetting.Network.CWindowsNetwork
            Get
                Return myWindowsNetwork
            End Get
            Set(ByVal Value As DataObjectV611.Device.AdminSetting.Network.CWindowsNetwork)
                myWindowsNetwork = Value
            End Set
        End Property
        Public Property Ftpd() As DataObjectV611.Device.AdminSetting.Network.CFtpd
            Get
                Return myFtpd
            End Get
            Set(ByVal Value As DataObjectV611.Device.AdminSetting.Network.CFtpd)
                myFtpd = Value
            End Set
        End Property
        Public Property OpenApiSetting() As DataObjectV611.Device.AdminSetting.Network.COpenAPISetting
            Get
                Return myOpenApiSetting
            End Get
            Set(ByVal value As DataObjectV611.Device.AdminSetting.Network.COpenAPISetting)
                myOpenApiSetting = value
            End Set
        End Property
        Public Property IPFiltering() As DataObjectV611.Device.AdminSetting.Network.CIPFiltering
            Get
                Return myIPFiltering
            End Get
            Set(ByVal Value As DataObjectV611.Device.AdminSetting.Network.CIPFiltering)
                myIPFiltering = Value
            End Set
        End Property
        Public Property Ntp() As DataObjectV611.Device.AdminSetting.Network.CNtp
            Get
                Return myNtp
            End Get
            Set(ByVal Value As DataObjectV611.Device.AdminSetting.Network.CNtp)
                myNtp = Value
            End Set
        End Property
        Public Property TcpSocket() As DataObjectV611.Device.AdminSetting.Network.CTcpSocket
            Get
                Return myTcpSocket
            End Get
            Set(ByVal value As DataObjectV611.Device.AdminSetting.Network.CTcpSocket)
                myTcpSocket = value
            End Set
        End Property
        Public Property Bonjour() As DataObjectV611.Device.AdminSetting.Network.CBonjour
            Get
                Return myBonjour
            End Get
            Set(ByVal value As DataObjectV611.Device.AdminSetting.Network.CBonjour)
                myBonjour = value
            End Set

        End Property
        Public Property NetworkFax() As DataObjectV611.Device.AdminSetting.Network.CNetworkFax
            Get
                Return myNetworkFax
            End Get
            Set(ByVal value As DataObjectV611.Device.AdminSetting.Network.CNetworkFax)
                myNetworkFax = value
            End Set
        End Property
        Public Property MailReceiveSmtp() As DataObjectV611.Device.AdminSetting.Network.CMailReceiveSmtp
            Get
                Return myMailReceiveSmtp
            End Get
            Set(ByVal value As DataObjectV611.Device.AdminSetting.Network.CMailReceiveSmtp)
                myMailReceiveSmtp = value
            End Set
        End Property
        Public Property Smime() As DataObjectV611.Device.AdminSetting.Network.CSmimeSetting
            Get
                Return mySmime
            End Get
            Set(ByVal value As DataObjectV611.Device.AdminSetting.Network.CSmimeSetting)
                mySmime = value
            End Set
        End Property
        Public Property WebService() As DataObjectV611.Device.AdminSetting.Network.CWebServiceSetting
            Get
                Return myWebService
            End Get
            Set(ByVal value As DataObjectV611.Device.AdminSetting.Network.CWebServiceSetting)
                myWebService = value
            End Set
        End Property
        ''' <summary>
        ''' XmlElement renames the serialized element to WebDavSetting, so XML uses that name while
        ''' code uses WebDav. Changing the attribute or its ElementName stops existing XML from
        ''' filling this member, which then keeps its default child on load.
        ''' </summary>
        <XmlElement(ElementName:="WebDavSetting")> _
        Public Property WebDav() As DataObjectV611.Device.AdminSetting.Network.CWebDavSetting
            Get
                Return myWebDav
            End Get
            Set(ByVal value As DataObjectV611.Device.AdminSetting.Network.CWebDavSetting)
                myWebDav = value
            End Set
        End Property
        ''' <summary>
        ''' Serialized under the property name WebDavSever exactly as spelled here. Its type comes
        ''' from the Network.Parameter namespace, unlike the other children, so a rename of either
        ''' the property or the type affects XML and callers separately.
        ''' </summary>
        Public Property WebDavSever() As DataObjectV611.Device.AdminSetting.Network.Parameter.CWebDavServerSetting
            Get
                Return myWebDavServer
            End Get
            Set(ByVal value As DataObjectV611.Device.AdminSetting.Network.Parameter.CWebDavServerSetting)
                myWebDavServer = value
            End Set
        End Property
        Public Property Ieee8021x() As DataObjectV611.Device.AdminSetting.Network.CIeee8021x
            Get
                Return myIeee8021x
            End Get
            Set(ByVal value As DataObjectV611.Device.AdminSetting.Network.CIeee8021x)
                myIeee8021x = value
            End Set
        End Property
        Public Property CertificateVerification() As DataObjectV611.Device.AdminSetting.Network.CCertificateVerification
            Get
                Return myCertificateVerification
            End Get
            Set(ByVal value As DataObjectV611.Device.AdminSetting.Network.CCertificateVerification)
                myCertificateVerification = value
            End Set
        End Property
        Public Property BmlinksSetting() As DataObjectV611.Device.AdminSetting.Network.CBmlinksSetting
            Get
                Return myBmlinksSetting
            End Get
            Set(ByVal value As DataObjectV611.Device.AdminSetting.Network.CBmlinksSetting)
                myBmlinksSetting = value
            End Set
        End Property
        Public Property SsdpSetting() As DataObjectV611.Device.AdminSetting.Network.CSsdpSetting
            Get
                Return mySsdpSetting
            End Get
            Set(ByVal value As DataObjectV611.Device.AdminSetting.Network.CSsdpSetting)
                mySsdpSetting = value
            End Set
        End Property
        ''' <summary>
        ''' CDeviceFaxSetting is resolved from the enclosing AdminSetting namespace rather than the
        ''' Network namespace the other members use. It takes part in Copy and Equals like every
        ''' other child.
        ''' </summary>
        Public Property DeviceFaxSetting() As CDeviceFaxSetting
            Get
                Return myDeviceFaxSetting
            End Get
            Set(ByVal value As CDeviceFaxSetting)
                myDeviceFaxSetting = value
            End Set
        End Property
        Public Property SingleSignOnDomain() As DataObjectV611.Device.AdminSetting.Network.CSingleSignOnDomain
            Get
                Return mySingleSignOnDomain
            End Get
            Set(ByVal value As DataObjectV611.Device.AdminSetting.Network.CSingleSignOnDomain)
                mySingleSignOnDomain = value
            End Set
        End Property
        Public Property SingleSignOnService() As DataObjectV611.Device.AdminSetting.Network.CSingleSignOnService
            Get
                Return mySingleSignOnService
            End Get
            Set(ByVal value As DataObjectV611.Device.AdminSetting.Network.CSingleSignOnService)
                mySingleSignOnService = value
            End Set
        End Property
        Public Property AndroidPanel() As DataObjectV611.Device.AdminSetting.Network.CAndroidPanel
            Get
                Return myAndroidPanel
            End Get
            Set(ByVal value As DataObjectV611.Device.AdminSetting.Network.CAndroidPanel)
                myAndroidPanel = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this value out of serialized XML, so it exists only in memory. Copy and
        ''' Equals still include it: two objects loaded from identical XML compare unequal once code
        ''' sets PswcEnable differently on one of them.
        ''' </summary>
        <XmlIgnore()> _
        Public Property PswcEnable() As String
            Get
                Return myPswcEnable
            End Get
            Set(ByVal value As String)
                myPswcEnable = value
            End Set
        End Property

#End Region

#Region "Method"

        ''' <summary>
        ''' Returns a new instance whose children come from each child's own Copy method, so how
        ''' deep the copy goes depends on those methods. Every child of Me must be non-Nothing, or
        ''' the call throws partway through and the partly filled copy is discarded.
        ''' </summary>
        Public Function Copy() As CDeviceNetworkSetting
            ' objCopy starts with its own default children from the field initializers, including
            ' PswcEnable "true". The With block then overwrites all of them, so those defaults
            ' never reach the caller.
            Dim objCopy As New CDeviceNetworkSetting
            With objCopy
                ' Assignments follow the field order. Keep this list in step with the fields and
                ' with Equals: a member left out here keeps the new object's initializer default
                ' instead of the source value, and Equals would then report the copy as different.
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
                .WebDavSever = Me.WebDavSever.Copy()
                .Ieee8021x = Me.Ieee8021x.Copy()
                .CertificateVerification = Me.CertificateVerification.Copy()
                .BmlinksSetting = Me.BmlinksSetting.Copy()
                .SsdpSetting = Me.SsdpSetting.Copy()
                .DeviceFaxSetting = Me.DeviceFaxSetting.Copy()
                .SingleSignOnDomain = Me.SingleSignOnDomain.Copy()
                .SingleSignOnService = Me.SingleSignOnService.Copy()
                .AndroidPanel = Me.AndroidPanel.Copy()
                ' Strings are immutable in .NET, so sharing the reference gives the copy an
                ' independent value. The children above need their own Copy calls to get the same
                ' effect.
                .PswcEnable = Me.PswcEnable
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Returns True only when every child's Equals reports a match and the PswcEnable strings
        ''' are equal. The parameter is typed CDeviceNetworkSetting and Object.Equals is not
        ''' overridden. Calls made through an Object reference, and collections that rely on that
        ''' method, still use reference equality. objInfo must not be Nothing, because the first
        ''' access to .Snmp would throw NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
            ' Inside the With block, each leading-dot member reads from objInfo, while each
            ' Me.Member reads from this instance. Swapping the two sides changes whose child
            ' Equals runs.
            With objInfo
                ' Checking stops at the first mismatch. If only Lpr differs, Snmp and TcpipGeneral
                ' are compared, the Lpr check returns False, and the remaining children are never
                ' visited. Each call uses the child type's own Equals, so how strict a match is
                ' depends on those types.
                If Me.Snmp.Equals(.Snmp) = False Then Return False
                If Me.TcpipGeneral.Equals(.TcpipGeneral) = False Then Return False
                If Me.Lpr.Equals(.Lpr) = False Then Return False
                If Me.RawPort.Equals(.RawPort) = False Then Return False
                If Me.Ipp.Equals(.Ipp) = False Then Return False
                If Me.FtpClient.Equals(.FtpClient) = False Then Return False
                If Me.Http.Equals(.Http) = False Then Return False
                If Me.MailSend.Equals(.MailSend) = False Then Return False
                If Me.MailReceive.Equals(.MailReceive) = False Then Return False
                If Me.Slp.Equals(.Slp) = False Then Return False
                If Me.Ldap.Equals(.Ldap) = False Then Return False
                If Me.Ssl.Equals(.Ssl) = False Then Return False
                If Me.WindowsNetwork.Equals(.WindowsNetwork) = False Then Return False
                If Me.Ftpd.Equals(.Ftpd) = False Then Return False
                If Me.OpenApiSetting.Equals(.OpenApiSetting) = False Then Return False
                If Me.IPFiltering.Equals(.IPFiltering) = False Then Return False
                If Me.Ntp.Equals(.Ntp) = False Then Return False
                If Me.TcpSocket.Equals(.TcpSocket) = False Then Return False
                If Me.Bonjour.Equals(.Bonjour) = False Then Return False
                If Me.NetworkFax.Equals(.NetworkFax) = False Then Return False
                If Me.MailReceiveSmtp.Equals(.MailReceiveSmtp) = False Then Return False
                If Me.Smime.Equals(.Smime) = False Then Return False
                If Me.WebService.Equals(.WebService) = False Then Return False
                If Me.WebDav.Equals(.WebDav) = False Then Return False
                If Me.WebDavSever.Equals(.WebDavSever) = False Then Return False
                If Me.Ieee8021x.Equals(.Ieee8021x) = False Then Return False
                If Me.CertificateVerification.Equals(.CertificateVerification) = False Then Return False
                If Me.BmlinksSetting.Equals(.BmlinksSetting) = False Then Return False
                If Me.SsdpSetting.Equals(.SsdpSetting) = False Then Return False
                If Me.DeviceFaxSetting.Equals(.DeviceFaxSetting) = False Then Return False
                If Me.SingleSignOnDomain.Equals(.SingleSignOnDomain) = False Then Return False
                If Me.SingleSignOnService.Equals(.SingleSignOnService) = False Then Return False
                If Me.AndroidPanel.Equals(.AndroidPanel) = False Then Return False
                ' String.Equals here is ordinal and case-sensitive, so "True" does not match
                ' "true". It throws when this object's PswcEnable is Nothing, while Nothing on
                ' objInfo's side just yields False.
                If Me.PswcEnable.Equals(.PswcEnable) = False Then Return False
            End With
            ' Reached only after all 34 comparisons above have passed: the 33 child objects and
            ' PswcEnable.
            Return True
        End Function

#End Region

    End Class
End Namespace
