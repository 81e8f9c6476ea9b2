' Groups a device's network-related settings into one container, where each private field holds
' one child settings object and a get/set property exposes it. Every field starts with a fresh
' child instance, so a new container is fully populated before any setter runs. Copy builds a new
' container by calling Copy on each child and passing the results through the new object's
' setters. Equals compares the children one by one, in the same order as the fields, and stops at
' the first mismatch. The setters store whatever value they are given directly, so only Copy
' produces detached children.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network

Namespace AdminSetting
''' <summary>
''' Besides the properties, the class holds only Copy and Equals. Both call each child property in
''' turn, so any property set to Nothing makes them throw a NullReferenceException on that child.
''' </summary>
Public Class CDeviceNetworkSetting
    ''' <summary>
    ''' Field initializers run on every construction, so each getter returns a usable default child
    ''' without any setup call. Copy and Equals depend on this, because they call a method on every
    ''' child without checking for Nothing.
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
    Private myWindowsNetwork As New CWindowsNetwork
    Private myFtpd As New CFtpd
    Private myOpenApiSetting As New COpenAPISetting
    Private myIPFiltering As New CIPFiltering
    Private myNtp As New CNtp
    Private myTcpSocket As New CTcpSocket
    Private myBonjour As New Network.CBonjour
    Private myNetworkFax As New Network.CNetworkFax
    Private myMailReceiveSmtp As New CMailReceiveSmtp
    Private mySmime As New CSmimeSetting
    Private myWebService As New CWebServiceSetting
    Private myWebDav As New CWebDavSetting
    ''' <summary>
    ''' The field is named myWebDavServer, but the property that exposes it is spelled WebDavSever.
    ''' Code and serialized data must use the property spelling.
    ''' </summary>
    Private myWebDavServer As New Network.Parameter.CWebDavServerSetting
    Private myIeee8021x As New Network.CIeee8021x
    Private myCertificateVerification As New Network.CCertificateVerification
    Private myBmlinksSetting As New Network.CBmlinksSetting
    Private mySsdpSetting As New Network.CSsdpSetting
    Private myDeviceFaxSetting As New CDeviceFaxSetting
    Private mySingleSignOnDomain As New Network.CSingleSignOnDomain
    Private mySingleSignOnService As New Network.CSingleSignOnService
    Private myAndroidPanel As New Network.CAndroidPanel
    ''' <summary>
    ''' This is stored as a String, not a Boolean, and Equals compares it by exact string equality.
    ''' A value of "True" is therefore not equal to the default "true".
    ''' </summary>
    Private myPswcEnable As String = "true"

    ''' <summary>
    ''' Get, set property Snmp
    ''' </summary> 
    Public Property Snmp() As CSnmp
        Get
            ' Assigning to the property name inside the getter sets its return value. The getter
            ' hands back the stored field as is, without copying it.
            Snmp = mySnmp
        End Get
        Set(ByVal value As CSnmp)
            ' The setter keeps the passed value itself, including Nothing. Later changes made
            ' through the caller's reference show up in this container, and a stored Nothing
            ' breaks Copy and Equals.
            mySnmp = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set property TcpipGeneral
    ''' </summary> 
    Public Property TcpipGeneral() As CTcpipGeneral
        Get
            TcpipGeneral = myTcpipGeneral
        End Get
        Set(ByVal value As CTcpipGeneral)
            myTcpipGeneral = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set property Lpr
    ''' </summary> 
    Public Property Lpr() As CLpr
        Get
            Lpr = myLpr
        End Get
        Set(ByVal value As CLpr)
            myLpr = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set property RawPort
    ''' </summary> 
    Public Property RawPort() As CRawPort
        Get
            RawPort = myRawPort
        End Get
        Set(ByVal value As CRawPort)
            myRawPort = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set property Ipp
    ''' </summary> 
    Public Property Ipp() As CIpp
        Get
            Ipp = myIpp
        End Get
        Set(ByVal value As CIpp)
            myIpp = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set property FtpClient
    ''' </summary> 
    Public Property FtpClient() As CFtpClient
        Get
            FtpClient = myFtpClient
        End Get
        Set(ByVal value As CFtpClient)
            myFtpClient = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set property Http
    ''' </summary> 
    Public Property Http() As CHttp
        Get
            Http = myHttp
        End Get
        Set(ByVal value As CHttp)
            myHttp = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set property MailSend
    ''' </summary> 
    Public Property MailSend() As CMailSend
        Get
            MailSend = myMailSend
        End Get
        Set(ByVal value As CMailSend)
            myMailSend = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set property MailReceive
    ''' </summary> 
    Public Property MailReceive() As CMailReceive
        Get
            MailReceive = myMailReceive
        End Get
        Set(ByVal value As CMailReceive)
            myMailReceive = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set property Slp
    ''' </summary> 
    Public Property Slp() As CSlp
        Get
            Slp = mySlp
        End Get
        Set(ByVal value As CSlp)
            mySlp = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set property Ldap
    ''' </summary> 
    Public Property Ldap() As CLdap
        Get
            Ldap = myLdap
        End Get
        Set(ByVal value As CLdap)
            myLdap = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set property Ssl
    ''' </summary> 
    Public Property Ssl() As CSsl
        Get
            Ssl = mySsl
        End Get
        Set(ByVal value As CSsl)
            mySsl = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set property WindowsNetwork
    ''' </summary> 
    Public Property WindowsNetwork() As CWindowsNetwork
        Get
            WindowsNetwork = myWindowsNetwork
        End Get
        Set(ByVal value As CWindowsNetwork)
            myWindowsNetwork = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set property Ftpd
    ''' </summary> 
    Public Property Ftpd() As CFtpd
        Get
            Ftpd = myFtpd
        End Get
        Set(ByVal value As CFtpd)
            myFtpd = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set property OpenApiSetting
    ''' </summary> 
    Public Property OpenApiSetting() As COpenAPISetting
        Get
            OpenApiSetting = myOpenApiSetting
        End Get
        Set(ByVal value As COpenAPISetting)
            myOpenApiSetting = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set property IPFiltering
    ''' </summary> 
    Public Property IPFiltering() As CIPFiltering
        Get
            IPFiltering = myIPFiltering
        End Get
        Set(ByVal value As CIPFiltering)
            myIPFiltering = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set property Ntp
    ''' </summary> 
    Public Property Ntp() As CNtp
        Get
            Ntp = myNtp
        End Get
        Set(ByVal value As CNtp)
            myNtp = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set property TcpSocket
    ''' </summary> 
    Public Property TcpSocket() As CTcpSocket
        Get
            TcpSocket = myTcpSocket
        End Get
        Set(ByVal value As CTcpSocket)
            myTcpSocket = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set property Bonjour
    ''' </summary> 
    Public Property Bonjour() As CBonjour
        Get
            Bonjour = myBonjour
        End Get
        Set(ByVal value As CBonjour)
            myBonjour = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set property NetworkFax
    ''' </summary> 
    Public Property NetworkFax() As CNetworkFax
        Get
            NetworkFax = myNetworkFax
        End Get
        Set(ByVal value As CNetworkFax)
            myNetworkFax = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set property MailReceiveSmtp
    ''' </summary> 
    Public Property MailReceiveSmtp() As CMailReceiveSmtp
        Get
            MailReceiveSmtp = myMailReceiveSmtp
        End Get
        Set(ByVal value As CMailReceiveSmtp)
            myMailReceiveSmtp = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set property Smime
    ''' </summary> 
    Public Property Smime() As CSmimeSetting
        Get
            Smime = mySmime
        End Get
        Set(ByVal value As CSmimeSetting)
            mySmime = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set property WebService
    ''' </summary> 
    Public Property WebService() As CWebServiceSetting
        Get
            WebService = myWebService
        End Get
        Set(ByVal value As CWebServiceSetting)
            myWebService = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set property WebDav
    ''' </summary> 
    <System.Xml.Serialization.XmlElementAttribute(ElementName:="WebDavSetting")> _
    Public Property WebDav() As CWebDavSetting
        Get
            ' The XmlElementAttribute on this property makes XmlSerializer read and write this
            ' child under the element name WebDavSetting instead of WebDav. Existing XML must use
            ' that element name for the value to load.
            WebDav = myWebDav
        End Get
        Set(ByVal value As CWebDavSetting)
            myWebDav = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set property WebDavSever
    ''' </summary> 
    Public Property WebDavSever() As Network.Parameter.CWebDavServerSetting
        Get
            ' This property has no XmlElementAttribute, so XmlSerializer uses the property name
            ' WebDavSever as the element name. Renaming the property would change the XML element
            ' it maps to.
            WebDavSever = myWebDavServer
        End Get
        Set(ByVal value As Network.Parameter.CWebDavServerSetting)
            myWebDavServer = Value
        End Set
    End Property

    ''' <summary>
    ''' Get, set Ieee8021x
    ''' </summary> 
    Public Property Ieee8021x() As CIeee8021x
        Get
            Ieee8021x = myIeee8021x
        End Get
        Set(ByVal value As CIeee8021x)
            myIeee8021x = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set Certificate Verification
    ''' </summary> 
    Public Property CertificateVerification() As CCertificateVerification
        Get
            CertificateVerification = myCertificateVerification
        End Get
        Set(ByVal value As CCertificateVerification)
            myCertificateVerification = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set Bmlinks Setting
    ''' </summary> 
    Public Property BmlinksSetting() As CBmlinksSetting
        Get
            BmlinksSetting = myBmlinksSetting
        End Get
        Set(ByVal value As CBmlinksSetting)
            myBmlinksSetting = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set SSDP Setting
    ''' </summary> 
    Public Property SsdpSetting() As CSsdpSetting
        Get
            SsdpSetting = mySsdpSetting
        End Get
        Set(ByVal value As CSsdpSetting)
            mySsdpSetting = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set DeviceFaxSetting
    ''' </summary> 
    Public Property DeviceFaxSetting() As CDeviceFaxSetting
        Get
            DeviceFaxSetting = myDeviceFaxSetting
        End Get
        Set(ByVal value As CDeviceFaxSetting)
            myDeviceFaxSetting = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set SingleSignOn Domian Setting
    ''' </summary> 
    Public Property SingleSignOnDomain() As CSingleSignOnDomain
        Get
            SingleSignOnDomain = mySingleSignOnDomain
        End Get
        Set(ByVal value As CSingleSignOnDomain)
            mySingleSignOnDomain = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set SingleSignOn Service Setting
    ''' </summary> 
    Public Property SingleSignOnService() As CSingleSignOnService
        Get
            SingleSignOnService = mySingleSignOnService
        End Get
        Set(ByVal value As CSingleSignOnService)
            mySingleSignOnService = Value
        End Set
    End Property
    ''' <summary>
    ''' Get, set AndroidPanel Setting
    ''' </summary> 
    Public Property AndroidPanel() As CAndroidPanel
        Get
            AndroidPanel = myAndroidPanel
        End Get
        Set(ByVal value As CAndroidPanel)
            myAndroidPanel = Value
        End Set
    End Property

    ''' <summary>
    ''' Get, set PswcEnable
    ''' </summary> 
    <System.Xml.Serialization.XmlIgnore()>
    Public Property PswcEnable() As String
        Get
            ' Because of XmlIgnore, XmlSerializer never writes this value. On deserialization the
            ' field keeps its initializer value "true", whatever value the source object held.
            Return myPswcEnable
        End Get
        Set(value As String)
            ' Any string is accepted here, including Nothing. Equals calls PswcEnable.Equals on
            ' this instance's value, so a Nothing here makes that comparison throw instead of
            ' returning False.
            myPswcEnable = value
        End Set
    End Property

    ''' <summary>
    ''' Copy all value of object CDeviceNetworkSetting to other object
    ''' </summary>
    ''' <returns>New object which already is copied all value of object</returns>
    Public Function Copy() As CDeviceNetworkSetting
        ' The result variable starts as a new instance whose field initializers have already built
        ' default children. Every one of those defaults is then replaced through the setters
        ' below, so the initial objects are thrown away.
        Copy = New CDeviceNetworkSetting
        With Copy
            ' Each line reads a child through this instance's getter, calls that child's Copy, and
            ' assigns the result to the matching property of the new object. The new container
            ' therefore shares no child object with this one, provided each child's Copy returns a
            ' new object.
            .Snmp = Snmp.Copy
            .TcpipGeneral = TcpipGeneral.Copy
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
            .CertificateVerification = CertificateVerification.Copy
            .BmlinksSetting = BmlinksSetting.Copy
            .SsdpSetting = SsdpSetting.Copy
            .DeviceFaxSetting = DeviceFaxSetting.Copy
            .SingleSignOnDomain = SingleSignOnDomain.Copy
            .SingleSignOnService = SingleSignOnService.Copy
            ' The parentheses make no difference; this is the same parameterless Copy call used on
            ' the lines above.
            .AndroidPanel = AndroidPanel.Copy()
            ' PswcEnable is copied as a plain assignment rather than through a Copy call. Strings
            ' are immutable, so both containers can share the same value without one affecting the
            ' other.
            .PswcEnable = PswcEnable
        End With
    End Function

    ''' <summary>
    ''' Checks if the value of a object CDeviceNetworkSetting  is same as this object.
    ''' </summary>
    ''' <param name="objInfo">The object be checked.</param>
    ''' <returns>True if they are same and false if different</returns>
    Public Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
        ' The result is preset to False, so each Exit Function below returns False as soon as a
        ' child comparison fails. Only reaching the final Return gives True.
        Equals = False
        With objInfo
            ' Each check calls the child's own Equals on this instance's child, passing the other
            ' object's child. For example, if the Snmp children differ, the function returns False
            ' here and compares none of the later children. If objInfo itself is Nothing, reading
            ' .Snmp throws before any comparison happens.
            If Snmp.Equals(.Snmp) = False Then Exit Function
            If TcpipGeneral.Equals(.TcpipGeneral) = False Then Exit Function
            If Lpr.Equals(.Lpr) = False Then Exit Function
            If RawPort.Equals(.RawPort) = False Then Exit Function
            If Ipp.Equals(.Ipp) = False Then Exit Function
            If FtpClient.Equals(.FtpClient) = False Then Exit Function
            If Http.Equals(.Http) = False Then Exit Function
            If MailSend.Equals(.MailSend) = False Then Exit Function
            If MailReceive.Equals(.MailReceive) = False Then Exit Function
            If Slp.Equals(.Slp) = False Then Exit Function
            If Ldap.Equals(.Ldap) = False Then Exit Function
            If Ssl.Equals(.Ssl) = False Then Exit Function
            If WindowsNetwork.Equals(.WindowsNetwork) = False Then Exit Function
            If Ftpd.Equals(.Ftpd) = False Then Exit Function
            If OpenApiSetting.Equals(.OpenApiSetting) = False Then Exit Function
            If IPFiltering.Equals(.IPFiltering) = False Then Exit Function
            If Ntp.Equals(.Ntp) = False Then Exit Function
            If TcpSocket.Equals(.TcpSocket) = False Then Exit Function
            If Bonjour.Equals(.Bonjour) = False Then Exit Function
            If NetworkFax.Equals(.NetworkFax) = False Then Exit Function
            If MailReceiveSmtp.Equals(.MailReceiveSmtp) = False Then Exit Function
            If Smime.Equals(.Smime) = False Then Exit Function
            If WebService.Equals(.WebService) = False Then Exit Function
            ' The WebDav comparison works on the objects themselves, so the different XML element
            ' name used for this property has no effect here.
            If WebDav.Equals(.WebDav) = False Then Exit Function
            If WebDavSever.Equals(.WebDavSever) = False Then Exit Function
            If Ieee8021x.Equals(.Ieee8021x) = False Then Exit Function
            If CertificateVerification.Equals(.CertificateVerification) = False Then Exit Function
            If BmlinksSetting.Equals(.BmlinksSetting) = False Then Exit Function
            If SsdpSetting.Equals(.SsdpSetting) = False Then Exit Function
            If DeviceFaxSetting.Equals(.DeviceFaxSetting) = False Then Exit Function
            If SingleSignOnDomain.Equals(.SingleSignOnDomain) = False Then Exit Function
            If SingleSignOnService.Equals(.SingleSignOnService) = False Then Exit Function
            If AndroidPanel.Equals(.AndroidPanel) = False Then Exit Function
            ' String.Equals compares ordinally and is case-sensitive. For example, "true" on this
            ' side and "True" on the other gives False. If this side holds Nothing, the call
            ' throws instead.
            If PswcEnable.Equals(.PswcEnable) = False Then Exit Function
        End With
        ' Execution reaches this line only after all children and PswcEnable have compared equal,
        ' in field order.
        Return True
    End Function
End Class
End Namespace
