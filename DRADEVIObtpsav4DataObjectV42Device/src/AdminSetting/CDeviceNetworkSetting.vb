' Gathers the device's network configuration into one container with one part per protocol or
' service, from SNMP, TCP/IP, LPR and IPP through mail, LDAP, SSL, WebDAV, 802.1X and SSDP, plus a
' CDeviceFaxSetting. Every part is created with New when the container is built, so a fresh
' instance is fully populated, and each setter replaces a part with whatever it is given. Copy
' builds a new container and fills each part from that part's own Copy. Equals walks the same
' parts in the same order and stops at the first mismatch. A part added here needs a field, a
' property, a Copy line and an Equals check together, or copies keep the default part and
' comparisons ignore it.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter
Namespace AdminSetting
''' <summary>
''' When written with XmlSerializer, each public read/write property becomes a child element named
''' after the property, unless an XmlElement attribute gives it another name.
''' </summary>
Public Class CDeviceNetworkSetting
    ''' <summary>
    ''' Every field starts as a new default instance. Copy and Equals call members on each part
    ''' without a Nothing check, so no part may be Nothing when either of them runs.
    ''' </summary>
    Private mySnmp As New CSnmp
    Private myTcpipGeneral As New CTcpipGeneral
    Private myLpr As New CLpr
    Private myRawPort As New CRawPort
    Private myIpp As New CIpp
    Private myFtpClient As New CFtpClient
    ''' <summary>
    ''' cHttp here and CHttp on the property name the same type, because Visual Basic identifiers
    ''' are not case-sensitive.
    ''' </summary>
    Private myHttp As New cHttp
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
    Private myBmlinksSetting As New CBmlinksSetting
    Private mySsdpSetting As New CSsdpSetting
#Region "Property"
    ''' <summary>
    ''' Like every setter in this class, it stores the value with no check. A Nothing stored here
    ''' makes the next Copy or Equals throw when it reaches this part.
    ''' </summary>
    Public Property Snmp() As CSnmp    ' A.1.SNMP
        Get
            Return mySnmp
        End Get
        Set(ByVal value As CSnmp)
            mySnmp = value
        End Set
    End Property

    Public Property TcpipGeneral() As CTcpipGeneral    ' A.2.TCP/IP General
        Get
            Return myTcpipGeneral
        End Get
        Set(ByVal value As CTcpipGeneral)
            myTcpipGeneral = value
        End Set
    End Property
    Public Property Lpr() As CLpr    ' A.3.LPR
        Get
            Return myLpr
        End Get
        Set(ByVal value As CLpr)
            myLpr = value
        End Set
    End Property
    Public Property RawPort() As CRawPort    ' A.4.RawPort
        Get
            Return myRawPort
        End Get
        Set(ByVal value As CRawPort)
            myRawPort = value
        End Set
    End Property
    Public Property Ipp() As CIpp    ' A.5.Ipp
        Get
            Return myIpp
        End Get
        Set(ByVal value As CIpp)
            myIpp = value
        End Set
    End Property
    Public Property FtpClient() As CFtpClient    ' A.6.FtpClient
        Get
            Return myFtpClient
        End Get
        Set(ByVal value As CFtpClient)
            myFtpClient = value
        End Set
    End Property
    ''' <summary>
    ''' The brackets only escape the identifier; the property is still named Http, as Copy and
    ''' Equals use it.
    ''' </summary>
    Public Property [Http]() As CHttp    ' A.7.Http
        Get
            Return myHttp
        End Get
        Set(ByVal value As CHttp)
            myHttp = value
        End Set
    End Property
    Public Property MailSend() As CMailSend    ' A.8.MailSend
        Get
            Return myMailSend
        End Get
        Set(ByVal value As CMailSend)
            myMailSend = value
        End Set
    End Property
    Public Property MailReceive() As CMailReceive    ' A.9.MailReceive
        Get
            Return myMailReceive
        End Get
        Set(ByVal value As CMailReceive)
            myMailReceive = value
        End Set
    End Property
    Public Property Slp() As CSlp    ' A.10.Slp
        Get
            Return mySlp
        End Get
        Set(ByVal value As CSlp)
            mySlp = value
        End Set
    End Property
    Public Property Ldap() As CLdap    ' A.11.Ldap
        Get
            Return myLdap
        End Get
        Set(ByVal value As CLdap)
            myLdap = value
        End Set
    End Property
    Public Property Ssl() As CSsl    ' A.12.Ssl
        Get
            Return mySsl
        End Get
        Set(ByVal value As CSsl)
            mySsl = value
        End Set
    End Property
    Public Property NetWare() As CNetWare    ' A.13.NetWare
        Get
            Return myNetWare
        End Get
        Set(ByVal value As CNetWare)
            myNetWare = value
        End Set
    End Property
    Public Property AppleTalk() As CAppleTalk    ' A.14.AppleTalk
        Get
            Return myAppleTalk
        End Get
        Set(ByVal value As CAppleTalk)
            myAppleTalk = value
        End Set
    End Property
    Public Property WindowsNetwork() As CWindowsNetwork    ' A.15.WindowsNetwork
        Get
            Return myWindowsNetwork
        End Get
        Set(ByVal value As CWindowsNetwork)
            myWindowsNetwork = value
        End Set
    End Property
    Public Property Ftpd() As CFtpd    ' A.16.Ftpd
        Get
            Return myFtpd
        End Get
        Set(ByVal value As CFtpd)
            myFtpd = value
        End Set
    End Property
    Public Property [OpenApiSetting]() As COpenAPISetting    ' A.17.OpenAPISetting
        Get
            Return myOpenApiSetting
        End Get
        Set(ByVal value As COpenAPISetting)
            myOpenApiSetting = value
        End Set
    End Property
    Public Property [IPFiltering]() As CIPFiltering    ' A.18.IP Filtering
        Get
            Return myIPFiltering
        End Get
        Set(ByVal value As CIPFiltering)
            myIPFiltering = value
        End Set
    End Property
    Public Property [Ntp]() As CNtp    ' A.19.Ntp
        Get
            Return myNtp
        End Get
        Set(ByVal value As CNtp)
            myNtp = value
        End Set
    End Property
    Public Property [TcpSocket]() As CTcpSocket    ' A.20.TcpSocket
        Get
            Return myTcpSocket
        End Get
        Set(ByVal value As CTcpSocket)
            myTcpSocket = value
        End Set
    End Property
    Public Property [Bonjour]() As CBonjour    ' A.21.Bonjour
        Get
            Return myBonjour
        End Get
        Set(ByVal value As CBonjour)
            myBonjour = value
        End Set
    End Property
    Public Property [NetworkFax]() As CNetworkFax    ' A.22.NetworkFax
        Get
            Return myNetworkFax
        End Get
        Set(ByVal value As CNetworkFax)
            myNetworkFax = value
        End Set
    End Property
    Public Property MailReceiveSmtp() As CMailReceiveSmtp  'add for A22
        Get
            Return myMailReceiveSmtp
        End Get
        Set(ByVal value As CMailReceiveSmtp)
            myMailReceiveSmtp = value
        End Set
    End Property
    Public Property [Smime]() As CSmimeSetting
        Get
            Return mySmime
        End Get
        Set(ByVal value As CSmimeSetting)
            mySmime = value
        End Set
    End Property
    Public Property [WebService]() As CWebServiceSetting
        Get
            Return myWebService
        End Get
        Set(ByVal value As CWebServiceSetting)
            myWebService = value
        End Set
    End Property
    ''' <summary>
    ''' XmlSerializer writes and reads this part under the element WebDavSetting rather than WebDav.
    ''' Renaming the property leaves the XML unchanged, but removing the attribute would change the
    ''' element name and break existing documents.
    ''' </summary>
    <Xml.Serialization.XmlElement([ElementName]:="WebDavSetting")>
    Public Property [WebDav]() As CWebDavSetting
        Get
            Return myWebDav
        End Get
        Set(ByVal value As CWebDavSetting)
            myWebDav = value
        End Set
    End Property
    ''' <summary>
    ''' No renaming attribute is present, so this part serializes under the property name exactly as
    ''' spelled, WebDavSever, and renaming the property changes that element.
    ''' </summary>
    Public Property [WebDavSever]() As CWebDavServerSetting
        Get
            Return myWebDavServer
        End Get
        Set(ByVal value As CWebDavServerSetting)
            myWebDavServer = value
        End Set
    End Property
    Public Property [Ieee8021x]() As CIeee8021x
        Get
            Return myIeee8021x
        End Get
        Set(ByVal value As CIeee8021x)
            myIeee8021x = value
        End Set
    End Property
    Public Property [CertificateVerification]() As CCertificateVerification
        Get
            Return myCertificateVerification
        End Get
        Set(ByVal value As CCertificateVerification)
            myCertificateVerification = value
        End Set
    End Property
    Public Property [BmlinksSetting] As CBmlinksSetting
        Get
            Return myBmlinksSetting
        End Get
        Set(value As CBmlinksSetting)
            myBmlinksSetting = value
        End Set
    End Property
    Public Property [SsdpSetting] As Network.CSsdpSetting
        Get
            Return mySsdpSetting
        End Get
        Set(value As Network.CSsdpSetting)
            mySsdpSetting = value
        End Set
    End Property
    ''' <summary>
    ''' The field is declared among the properties, yet Copy and Equals handle it like the fields
    ''' above. Its CDeviceFaxSetting holds DisplaySetting, Line1 and Line2.
    ''' </summary>
    Private myDeviceFaxSetting As New CDeviceFaxSetting
    Public Property DeviceFaxSetting As CDeviceFaxSetting
        Get
            Return myDeviceFaxSetting
        End Get
        Set(value As CDeviceFaxSetting)
            myDeviceFaxSetting = value
        End Set
    End Property
#End Region

#Region "Function"
    ''' <summary>
    ''' Builds a new container and assigns each part the result of that part's own Copy, so how deep
    ''' the copy goes depends on those methods. No step depends on another, so the order can change
    ''' freely. On a default instance every step succeeds. If any part was set to Nothing, the call
    ''' on it throws NullReferenceException and no copy is returned.
    ''' </summary>
    Public Function Copy() As CDeviceNetworkSetting
        Dim objNewNetworkSetting As New CDeviceNetworkSetting
        With objNewNetworkSetting
            ' Each assignment goes through the new object's public setter and replaces the default
            ' part its constructor created.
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
            .NetWare = Me.NetWare.Copy
            .AppleTalk = Me.AppleTalk.Copy
            .WindowsNetwork = Me.WindowsNetwork.Copy
            .Ftpd = Me.Ftpd.Copy
            ' Calls written with empty parentheses and calls without them invoke the same
            ' parameterless Copy.
            .OpenApiSetting = Me.OpenApiSetting.Copy()
            .IPFiltering = Me.IPFiltering.Copy()
            .Ntp = Me.Ntp.Copy()
            .TcpSocket = Me.TcpSocket.Copy()
            .Bonjour = Me.Bonjour.Copy()
            .NetworkFax = Me.NetworkFax.Copy()
            .MailReceiveSmtp = Me.MailReceiveSmtp.Copy
            .Smime = Me.Smime.Copy
            .WebService = Me.WebService.Copy
            .WebDav = Me.WebDav.Copy
            .WebDavSever = Me.WebDavSever.Copy
            .Ieee8021x = Me.Ieee8021x.Copy
            .CertificateVerification = Me.CertificateVerification.Copy
            .BmlinksSetting = Me.BmlinksSetting.Copy
            .SsdpSetting = Me.SsdpSetting.Copy
            ' CDeviceFaxSetting.Copy makes a new CDeviceFaxSetting and sets its DisplaySetting,
            ' Line1 and Line2 from their own Copy calls.
            .DeviceFaxSetting = Me.DeviceFaxSetting.Copy
        End With
        Return objNewNetworkSetting
    End Function
    ''' <summary>
    ''' Compares the two object
    ''' </summary>
    ''' <param name="objInfo">Object to compare</param>
    ''' <returns>Boolean </returns>
    Public Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
        ' This runs only when the argument's static type is CDeviceNetworkSetting. A call through
        ' an Object-typed reference goes to Object.Equals, which compares references because this
        ' class does not override it. objInfo must not be Nothing, because the first part read
        ' from it throws NullReferenceException.
        With objInfo
            ' Parts are compared in the same order as Copy, and the first difference returns
            ' False. If two settings differ only in Ssl, the eleven parts from Snmp to Ldap
            ' compare equal, Ssl returns False, and the remaining twenty are never checked.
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
            If Not Me.NetWare.Equals(.NetWare) Then Return False
            If Not Me.AppleTalk.Equals(.AppleTalk) Then Return False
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
            If Not Me.WebDav.Equals(.WebDav) Then Return False
            If Not Me.WebDavSever.Equals(.WebDavSever) Then Return False
            If Not Me.Ieee8021x.Equals(.Ieee8021x) Then Return False
            If Not Me.CertificateVerification.Equals(.CertificateVerification) Then Return False
            If Not Me.BmlinksSetting.Equals(.BmlinksSetting) Then Return False
            If Not Me.SsdpSetting.Equals(.SsdpSetting) Then Return False
            ' CDeviceFaxSetting.Equals compares DisplaySetting, Line1 and Line2 in turn and reads
            ' them from its argument without a Nothing check.
            If Not Me.DeviceFaxSetting.Equals(.DeviceFaxSetting) Then Return False
            ' Reached only when all 32 parts report equal. How strict each comparison is depends
            ' on that part's own Equals.
            Return True
        End With
    End Function
#End Region

End Class
End Namespace
