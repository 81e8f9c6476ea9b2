' Holds a device's network administration settings, one child object per protocol or feature, and
' can clone and compare them as a whole. Each public read/write property stores one eagerly
' created child, so a fresh instance never starts with a null child. Copy builds a new instance
' and fills every property with the matching child's own Copy result. Equals walks the same
' children in the same order, delegating to each child's Equals and stopping at the first
' mismatch. XML attributes on two properties change how the class maps to a serialized document:
' one element is renamed and the PswcEnable value is left out.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.Utility.Attribute
Imports System.Xml.Serialization

Namespace AdminSetting

    ''' <summary>
    ''' Every field is initialized with New, and the class has only the implicit parameterless
    ''' constructor that XmlSerializer requires. When XmlSerializer reads a document without an
    ''' element for some property, that property keeps its default child instead of becoming
    ''' Nothing. Copy and Equals depend on this: they dereference every child without a null check.
    ''' </summary>
    Public Class CDeviceNetworkSetting

#Region " Member "

        ''' <summary>SNMP設定</summary>
        Private mySnmp As New CSnmp
        ''' <summary>
        ''' The setter takes any value, including Nothing, with no check. Assigning Nothing to this
        ''' or any sibling child property makes a later Copy or Equals call throw
        ''' NullReferenceException, because both methods call members on every child.
        ''' </summary>
        Public Property Snmp() As CSnmp
            Get
                Return mySnmp
            End Get
            Set(ByVal value As CSnmp)
                mySnmp = value
            End Set
        End Property

        ''' <summary>TCP/IP基本設定</summary>
        Private myTcpipGeneral As New CTcpipGeneral
        ''' <summary>
        ''' Same pattern as Snmp. The getter returns the stored child itself, not a copy, so a
        ''' caller that edits the returned object changes this setting directly.
        ''' </summary>
        Public Property TcpipGeneral() As CTcpipGeneral
            Get
                Return myTcpipGeneral
            End Get
            Set(ByVal value As CTcpipGeneral)
                myTcpipGeneral = value
            End Set
        End Property

        ''' <summary>LPR設定</summary>
        Private myLpr As New CLpr
        Public Property Lpr() As CLpr
            Get
                Return myLpr
            End Get
            Set(ByVal value As CLpr)
                myLpr = value
            End Set
        End Property

        ''' <summary>RAWポート設定</summary>
        Private myRawPort As New CRawPort
        Public Property RawPort() As CRawPort
            Get
                Return myRawPort
            End Get
            Set(ByVal value As CRawPort)
                myRawPort = value
            End Set
        End Property

        ''' <summary>IPP設定</summary>
        Private myIpp As New CIpp
        Public Property Ipp() As CIpp
            Get
                Return myIpp
            End Get
            Set(ByVal value As CIpp)
                myIpp = value
            End Set
        End Property

        ''' <summary>FTPクライアント設定</summary>
        Private myFtpClient As New CFtpClient
        Public Property FtpClient() As CFtpClient
            Get
                Return myFtpClient
            End Get
            Set(ByVal value As CFtpClient)
                myFtpClient = value
            End Set
        End Property

        ''' <summary>HTTP設定</summary>
        Private myHttp As New CHttp
        Public Property Http() As CHttp
            Get
                Return myHttp
            End Get
            Set(ByVal value As CHttp)
                myHttp = value
            End Set
        End Property

        ''' <summary>メール送信設定</summary>
        Private myMailSend As New CMailSend
        Public Property MailSend() As CMailSend
            Get
                Return myMailSend
            End Get
            Set(ByVal value As CMailSend)
                myMailSend = value
            End Set
        End Property

        ''' <summary>メール受信設定</summary>
        Private myMailReceive As New CMailReceive
        Public Property MailReceive() As CMailReceive
            Get
                Return myMailReceive
            End Get
            Set(ByVal value As CMailReceive)
                myMailReceive = value
            End Set
        End Property

        ''' <summary>SLP設定</summary>
        Private mySlp As New CSlp
        Public Property Slp() As CSlp
            Get
                Return mySlp
            End Get
            Set(ByVal value As CSlp)
                mySlp = value
            End Set
        End Property

        ''' <summary>LDAPサーバー設定</summary>
        Private myLdap As New CLdap
        Public Property Ldap() As CLdap
            Get
                Return myLdap
            End Get
            Set(ByVal value As CLdap)
                myLdap = value
            End Set
        End Property

        ''' <summary>SSL設定</summary>
        Private mySsl As New CSsl
        Public Property Ssl() As CSsl
            Get
                Return mySsl
            End Get
            Set(ByVal value As CSsl)
                mySsl = value
            End Set
        End Property

        ''' <summary>Windowsネットワーク設定</summary>
        Private myWindowsNetwork As New CWindowsNetwork
        Public Property WindowsNetwork() As CWindowsNetwork
            Get
                Return myWindowsNetwork
            End Get
            Set(ByVal value As CWindowsNetwork)
                myWindowsNetwork = value
            End Set
        End Property

        ''' <summary>FTPサーバー設定</summary>
        Private myFtpd As New CFtpd
        Public Property Ftpd() As CFtpd
            Get
                Return myFtpd
            End Get
            Set(ByVal value As CFtpd)
                myFtpd = value
            End Set
        End Property

        ''' <summary>OpenAPI設定</summary>
        Private myOpenApiSetting As New COpenAPISetting
        Public Property OpenApiSetting() As COpenAPISetting
            Get
                Return myOpenApiSetting
            End Get
            Set(ByVal value As COpenAPISetting)
                myOpenApiSetting = value
            End Set
        End Property

        ''' <summary>IPフィルタリング設定</summary>
        Private myIPFiltering As New CIPFiltering
        Public Property IPFiltering() As CIPFiltering
            Get
                Return myIPFiltering
            End Get
            Set(ByVal value As CIPFiltering)
                myIPFiltering = value
            End Set
        End Property

        ''' <summary>NTP設定</summary>
        Private myNtp As New CNtp
        Public Property Ntp() As CNtp
            Get
                Return myNtp
            End Get
            Set(ByVal value As CNtp)
                myNtp = value
            End Set
        End Property

        ''' <summary>TCPソケット設定</summary>
        Private myTcpSocket As New CTcpSocket
        Public Property TcpSocket() As CTcpSocket
            Get
                Return myTcpSocket
            End Get
            Set(ByVal value As CTcpSocket)
                myTcpSocket = value
            End Set
        End Property

        ''' <summary>Bonjour設定</summary>
        Private myBonjour As New CBonjour
        Public Property Bonjour() As CBonjour
            Get
                Return myBonjour
            End Get
            Set(ByVal value As CBonjour)
                myBonjour = value
            End Set
        End Property

        ''' <summary>ネットワークFAX設定</summary>
        Private myNetworkFax As New CNetworkFax
        Public Property NetworkFax() As CNetworkFax
            Get
                Return myNetworkFax
            End Get
            Set(ByVal value As CNetworkFax)
                myNetworkFax = value
            End Set
        End Property

        ''' <summary>メール受信（SMTP）設定</summary>
        Private myMailReceiveSmtp As New CMailReceiveSmtp
        Public Property MailReceiveSmtp() As CMailReceiveSmtp
            Get
                Return myMailReceiveSmtp
            End Get
            Set(ByVal value As CMailReceiveSmtp)
                myMailReceiveSmtp = value
            End Set
        End Property

        ''' <summary>S/MIME設定</summary>
        Private mySmime As New CSmimeSetting
        Public Property Smime() As CSmimeSetting
            Get
                Return mySmime
            End Get
            Set(ByVal value As CSmimeSetting)
                mySmime = value
            End Set
        End Property

        ''' <summary>WebService設定</summary>
        Private myWebService As New CWebServiceSetting
        Public Property WebService() As CWebServiceSetting
            Get
                Return myWebService
            End Get
            Set(ByVal value As CWebServiceSetting)
                myWebService = value
            End Set
        End Property

        ''' <summary>WebDAV設定</summary>
        Private myWebDav As New CWebDavSetting
        ''' <summary>
        ''' The attribute gives the XML element the name WebDavSetting instead of the property name.
        ''' Renaming the property leaves the serialized format unchanged, but removing the attribute
        ''' would switch the element to WebDav and stop existing documents from loading this child.
        ''' </summary>
        <XmlElement(ElementName:="WebDavSetting")>
        Public Property WebDav() As CWebDavSetting
            Get
                Return myWebDav
            End Get
            Set(ByVal value As CWebDavSetting)
                myWebDav = value
            End Set
        End Property

        ''' <summary>WebDAVサーバー</summary>
        Private myWebDavServer As New Parameter.CWebDavServerSetting
        ''' <summary>
        ''' There is no XmlElement attribute here, so the serialized element name is exactly
        ''' WebDavSever. Changing the spelling of this property changes the XML format and breaks
        ''' reading documents already saved with this name.
        ''' </summary>
        Public Property WebDavSever() As Parameter.CWebDavServerSetting
            Get
                Return myWebDavServer
            End Get
            Set(ByVal value As Parameter.CWebDavServerSetting)
                myWebDavServer = value
            End Set
        End Property

        ''' <summary>
        ''' This and the remaining child fields follow the same eager-New pattern as the fields
        ''' above. Each one must also be added to both Copy and Equals, or it will be silently left
        ''' out of cloning and comparison.
        ''' </summary>
        Private myIeee8021x As New CIeee8021x
        Public Property Ieee8021x() As CIeee8021x
            Get
                Return myIeee8021x
            End Get
            Set(ByVal value As CIeee8021x)
                myIeee8021x = value
            End Set
        End Property

        Private myCertificateVerification As New CCertificateVerification
        Public Property CertificateVerification() As CCertificateVerification
            Get
                Return myCertificateVerification
            End Get
            Set(ByVal value As CCertificateVerification)
                myCertificateVerification = value
            End Set
        End Property

        Private myBmlinksSetting As New CBmlinksSetting
        Public Property BmlinksSetting() As CBmlinksSetting
            Get
                Return myBmlinksSetting
            End Get
            Set(ByVal value As CBmlinksSetting)
                myBmlinksSetting = value
            End Set
        End Property

        Private mySsdpSetting As New CSsdpSetting
        Public Property SsdpSetting() As CSsdpSetting
            Get
                Return mySsdpSetting
            End Get
            Set(ByVal value As CSsdpSetting)
                mySsdpSetting = value
            End Set
        End Property

        Private myDeviceFaxSetting As New CDeviceFaxSetting
        Public Property DeviceFaxSetting() As CDeviceFaxSetting
            Get
                Return myDeviceFaxSetting
            End Get
            Set(ByVal value As CDeviceFaxSetting)
                myDeviceFaxSetting = value
            End Set
        End Property

        Private mySingleSignOnDomain As New CSingleSignOnDomain
        Public Property SingleSignOnDomain() As CSingleSignOnDomain
            Get
                Return mySingleSignOnDomain
            End Get
            Set(ByVal value As CSingleSignOnDomain)
                mySingleSignOnDomain = value
            End Set
        End Property

        Private mySingleSignOnService As New CSingleSignOnService
        Public Property SingleSignOnService() As CSingleSignOnService
            Get
                Return mySingleSignOnService
            End Get
            Set(ByVal value As CSingleSignOnService)
                mySingleSignOnService = value
            End Set
        End Property

        Private myAndroidPanel As New CAndroidPanel
        Public Property AndroidPanel() As CAndroidPanel
            Get
                Return myAndroidPanel
            End Get
            Set(ByVal value As CAndroidPanel)
                myAndroidPanel = value
            End Set
        End Property

        ''' <summary>Pswc_Enableの格納値</summary>
        Private myPswcEnable As String = "true"
        ''' <summary>
        ''' XmlIgnore keeps this value out of serialization in both directions. After a round trip
        ''' through XmlSerializer it holds the default "true" whatever was set before serializing.
        ''' Only Copy carries the value from one instance to another.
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

#Region " Method "

        ''' <summary>
        ''' The new instance starts with default children from the field initializers. Each is then
        ''' replaced by the source child's Copy result, so the defaults are built and thrown away.
        ''' The assignments are independent of each other, so their order does not matter. How deep
        ''' each child's copy goes depends on that child's own Copy.
        ''' </summary>
        Public Function Copy() As CDeviceNetworkSetting
            Dim objInfo As New CDeviceNetworkSetting
            With objInfo
                ' Each Copy call runs on the current child. If a setter has stored Nothing in any
                ' child, the clone fails here with NullReferenceException, and no partial result
                ' is returned.
                .Snmp = Me.Snmp.Copy
                .TcpipGeneral = Me.TcpipGeneral.Copy
                .Lpr = Me.Lpr.Copy
                .RawPort = Me.RawPort.Copy
                .Ipp = Me.Ipp.Copy
                .FtpClient = Me.FtpClient.Copy
                .Http = Me.Http.Copy
                .MailSend = Me.MailSend.Copy
                .MailReceive = Me.MailReceive.Copy
                .Slp = Me.Slp.Copy
                .Ldap = Me.Ldap.Copy
                .Ssl = Me.Ssl.Copy
                .WindowsNetwork = Me.WindowsNetwork.Copy
                .Ftpd = Me.Ftpd.Copy
                .OpenApiSetting = Me.OpenApiSetting.Copy
                .IPFiltering = Me.IPFiltering.Copy
                .Ntp = Me.Ntp.Copy
                .TcpSocket = Me.TcpSocket.Copy
                .Bonjour = Me.Bonjour.Copy
                .NetworkFax = Me.NetworkFax.Copy
                .MailReceiveSmtp = Me.MailReceiveSmtp.Copy
                .Smime = Me.Smime.Copy
                .WebService = Me.WebService.Copy
                .WebDav = Me.WebDav.Copy
                .WebDavSever = Me.WebDavSever.Copy
                ' The children from Ieee8021x onward have no summary comments, but they take part
                ' in cloning exactly like the earlier ones. Copy lists the same 34 members that
                ' Equals compares.
                .Ieee8021x = Me.Ieee8021x.Copy
                .CertificateVerification = Me.CertificateVerification.Copy
                .BmlinksSetting = Me.BmlinksSetting.Copy
                .SsdpSetting = Me.SsdpSetting.Copy
                .DeviceFaxSetting = Me.DeviceFaxSetting.Copy
                .SingleSignOnDomain = Me.SingleSignOnDomain.Copy
                .SingleSignOnService = Me.SingleSignOnService.Copy
                .AndroidPanel = Me.AndroidPanel.Copy
                ' Strings in .NET are immutable, so sharing the reference gives the same result as
                ' copying the text. Later assignments to either instance's PswcEnable do not
                ' affect the other.
                .PswcEnable = Me.PswcEnable
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' This is an Overloads of Equals typed to this class. It does not override
        ''' Object.Equals(Object), and GetHashCode is untouched. Calls through an Object reference,
        ''' or from collections and dictionaries, still use reference equality rather than this
        ''' member-wise comparison.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
            ' If objInfo is Nothing, the first member access through the With block throws
            ' NullReferenceException instead of returning False.
            With objInfo
                ' The checks run in declaration order and return False at the first child whose
                ' Equals fails, so later children are not evaluated. For example, if Snmp matches
                ' but Lpr differs, only Snmp, TcpipGeneral and Lpr are compared. Each result
                ' depends on the child type's own Equals.
                If Not Me.Snmp.Equals(.Snmp) Then Return False
                If Not Me.TcpipGeneral.Equals(.TcpipGeneral) Then Return False
                If Not Me.Lpr.Equals(.Lpr) Then Return False
                If Not Me.RawPort.Equals(.RawPort) Then Return False
                If Not Me.Ipp.Equals(.Ipp) Then Return False
                If Not Me.FtpClient.Equals(.FtpClient) Then Return False
                If Not Me.Http.Equals(.Http) Then Return False
                If Not Me.MailSend.Equals(.MailSend) Then Return False
                If Not Me.MailReceive.Equals(.MailReceive) Then Return False
                If Not Me.Slp.Equals(.Slp) Then Return False
                If Not Me.Ldap.Equals(.Ldap) Then Return False
                If Not Me.Ssl.Equals(.Ssl) Then Return False
                If Not Me.WindowsNetwork.Equals(.WindowsNetwork) Then Return False
                If Not Me.Ftpd.Equals(.Ftpd) Then Return False
                If Not Me.OpenApiSetting.Equals(.OpenApiSetting) Then Return False
                If Not Me.IPFiltering.Equals(.IPFiltering) Then Return False
                If Not Me.Ntp.Equals(.Ntp) Then Return False
                If Not Me.TcpSocket.Equals(.TcpSocket) Then Return False
                If Not Me.Bonjour.Equals(.Bonjour) Then Return False
                If Not Me.NetworkFax.Equals(.NetworkFax) Then Return False
                If Not Me.MailReceiveSmtp.Equals(.MailReceiveSmtp) Then Return False
                If Not Me.Smime.Equals(.Smime) Then Return False
                If Not Me.WebService.Equals(.WebService) Then Return False
                ' WebDav is compared by property, so the XML renaming to WebDavSetting plays no
                ' part here.
                If Not Me.WebDav.Equals(.WebDav) Then Return False
                If Not Me.WebDavSever.Equals(.WebDavSever) Then Return False
                If Not Me.Ieee8021x.Equals(.Ieee8021x) Then Return False
                If Not Me.CertificateVerification.Equals(.CertificateVerification) Then Return False
                If Not Me.BmlinksSetting.Equals(.BmlinksSetting) Then Return False
                If Not Me.SsdpSetting.Equals(.SsdpSetting) Then Return False
                If Not Me.DeviceFaxSetting.Equals(.DeviceFaxSetting) Then Return False
                If Not Me.SingleSignOnDomain.Equals(.SingleSignOnDomain) Then Return False
                If Not Me.SingleSignOnService.Equals(.SingleSignOnService) Then Return False
                If Not Me.AndroidPanel.Equals(.AndroidPanel) Then Return False
                ' This is String.Equals, which compares ordinally and is case-sensitive. "true"
                ' against "True" returns False even though both spell the same word. A Nothing
                ' value on this side throws, while Nothing on the other side simply gives False.
                If Not Me.PswcEnable.Equals(.PswcEnable) Then Return False
            End With
            ' Reached only after all 34 comparisons above have passed: the 33 child objects plus
            ' PswcEnable.
            Return True
        End Function

#End Region

    End Class

End Namespace
