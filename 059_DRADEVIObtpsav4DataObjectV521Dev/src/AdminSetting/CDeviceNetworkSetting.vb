' Holds all of a device's network administration settings in one object: one child settings object
' per protocol or service, plus a PswcEnable string flag. Each child is created with New when the
' object is built, and callers read or replace whole children through the properties. Copy builds
' a new instance by calling each child's own Copy. Equals walks the same children in the same
' order and stops at the first child whose Equals reports a difference. PswcEnable is excluded
' from XML serialization and WebDav is written under another element name, so PswcEnable survives
' Copy and Equals but not an XML round trip.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network

Namespace AdminSetting
''' <summary>
''' Adding a setting takes four edits: a field, a property, a line in Copy and a line in Equals. A
''' member left out of Copy comes back in the copy as a fresh default child. A member left out of
''' Equals is ignored when two settings are compared.
''' </summary>
Public Class CDeviceNetworkSetting

    ''' <summary>
    ''' Snmp
    ''' </summary>
    Private mySnmp As New CSnmp
    ''' <summary>
    ''' The value starts as a new CSnmp from the field initializer. The setter stores whatever it is
    ''' given, including Nothing. A Nothing child makes Copy and Equals throw NullReferenceException
    ''' when they reach it.
    ''' </summary>
    Public Property Snmp() As CSnmp
        Get
            Return mySnmp
        End Get
        Set(ByVal Value As CSnmp)
            ' No check is made here, so a Nothing assignment is only noticed later, when Copy or
            ' Equals calls a method on this child.
            mySnmp = Value
        End Set
    End Property

    ''' <summary>
    ''' Tcp/ip-General
    ''' </summary>
    Private myTcpipGeneral As New CTcpipGeneral
    ''' <summary>
    ''' Replacing this child through the setter drops the previous instance. Copy and Equals read
    ''' through the properties, so they always see the most recently set object.
    ''' </summary>
    Public Property TcpipGeneral() As CTcpipGeneral
        Get
            Return myTcpipGeneral
        End Get
        Set(ByVal Value As CTcpipGeneral)
            myTcpipGeneral = Value
        End Set
    End Property

    ''' <summary>
    ''' Lpr
    ''' </summary>
    Private myLpr As New CLpr
    Public Property Lpr() As CLpr
        Get
            Return myLpr
        End Get
        Set(ByVal Value As CLpr)
            myLpr = Value
        End Set
    End Property

    ''' <summary>
    ''' RawPort
    ''' </summary>
    Private myRawPort As New CRawPort
    Public Property RawPort() As CRawPort
        Get
            Return myRawPort
        End Get
        Set(ByVal Value As CRawPort)
            myRawPort = Value
        End Set
    End Property

    ''' <summary>
    ''' Ipp
    ''' </summary>
    Private myIpp As New CIpp
    Public Property Ipp() As CIpp
        Get
            Return myIpp
        End Get
        Set(ByVal Value As CIpp)
            myIpp = Value
        End Set
    End Property

    ''' <summary>
    ''' FtpClient
    ''' </summary>
    Private myFtpClient As New CFtpClient
    Public Property FtpClient() As CFtpClient
        Get
            Return myFtpClient
        End Get
        Set(ByVal Value As CFtpClient)
            myFtpClient = Value
        End Set
    End Property

    ''' <summary>
    ''' Http
    ''' </summary>
    Private myHttp As New CHttp
    Public Property Http() As CHttp
        Get
            Return myHttp
        End Get
        Set(ByVal Value As CHttp)
            myHttp = Value
        End Set
    End Property

    ''' <summary>
    ''' MailSend
    ''' </summary>
    Private myMailSend As New CMailSend
    Public Property MailSend() As CMailSend
        Get
            Return myMailSend
        End Get
        Set(ByVal Value As CMailSend)
            myMailSend = Value
        End Set
    End Property

    ''' <summary>
    ''' MailReceive
    ''' </summary>
    Private myMailReceive As New CMailReceive
    Public Property MailReceive() As CMailReceive
        Get
            Return myMailReceive
        End Get
        Set(ByVal Value As CMailReceive)
            myMailReceive = Value
        End Set
    End Property

    ''' <summary>
    ''' Slp
    ''' </summary>
    Private mySlp As New CSlp
    Public Property Slp() As CSlp
        Get
            Return mySlp
        End Get
        Set(ByVal Value As CSlp)
            mySlp = Value
        End Set
    End Property


    ''' <summary>
    ''' Ldap
    ''' </summary>
    Private myLdap As New CLdap
    Public Property Ldap() As CLdap
        Get
            Return myLdap
        End Get
        Set(ByVal Value As CLdap)
            myLdap = Value
        End Set
    End Property

    ''' <summary>
    ''' Ssl
    ''' </summary>
    Private mySsl As New CSsl
    Public Property Ssl() As CSsl
        Get
            Return mySsl
        End Get
        Set(ByVal Value As CSsl)
            mySsl = Value
        End Set
    End Property

    ''' <summary>
    ''' NetWare
    ''' </summary>
    Private myNetWare As New CNetWare
    Public Property NetWare() As CNetWare
        Get
            Return myNetWare
        End Get
        Set(ByVal Value As CNetWare)
            myNetWare = Value
        End Set
    End Property

    ''' <summary>
    ''' AppleTalk
    ''' </summary>
    Private myAppleTalk As New CAppleTalk
    Public Property AppleTalk() As CAppleTalk
        Get
            Return myAppleTalk
        End Get
        Set(ByVal Value As CAppleTalk)
            myAppleTalk = Value
        End Set
    End Property

    ''' <summary>
    ''' WindowsNetwork
    ''' </summary>
    Private myWindowsNetwork As New CWindowsNetwork
    Public Property WindowsNetwork() As CWindowsNetwork
        Get
            Return myWindowsNetwork
        End Get
        Set(ByVal Value As CWindowsNetwork)
            myWindowsNetwork = Value
        End Set
    End Property

    ''' <summary>
    ''' Ftpd
    ''' </summary>
    Private myFtpd As New CFtpd
    Public Property Ftpd() As CFtpd
        Get
            Return myFtpd
        End Get
        Set(ByVal Value As CFtpd)
            myFtpd = Value
        End Set
    End Property

    ''' <summary>
    ''' OpenApiSetting
    ''' </summary>
    Private myOpenApiSetting As New COpenAPISetting
    Public Property OpenApiSetting() As COpenAPISetting
        Get
            Return myOpenApiSetting
        End Get
        Set(ByVal Value As COpenAPISetting)
            myOpenApiSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' IPFiltering
    ''' </summary>
    Private myIPFiltering As New CIPFiltering
    Public Property IPFiltering() As CIPFiltering
        Get
            Return myIPFiltering
        End Get
        Set(ByVal Value As CIPFiltering)
            myIPFiltering = Value
        End Set
    End Property

    ''' <summary>
    ''' Ntp
    ''' </summary>
    Private myNtp As New CNtp
    Public Property Ntp() As CNtp
        Get
            Return myNtp
        End Get
        Set(ByVal Value As CNtp)
            myNtp = Value
        End Set
    End Property

    ''' <summary>
    ''' TcpSocket
    ''' </summary>
    Private myTcpSocket As New CTcpSocket
    Public Property TcpSocket() As CTcpSocket
        Get
            Return myTcpSocket
        End Get
        Set(ByVal Value As CTcpSocket)
            myTcpSocket = Value
        End Set
    End Property

    ''' <summary>
    ''' Bonjour
    ''' </summary>
    Private myBonjour As New CBonjour
    Public Property Bonjour() As CBonjour
        Get
            Return myBonjour
        End Get
        Set(ByVal Value As CBonjour)
            myBonjour = Value
        End Set
    End Property

    ''' <summary>
    ''' NetworkFax
    ''' </summary>
    Private myNetworkFax As New CNetworkFax
    Public Property NetworkFax() As CNetworkFax
        Get
            Return myNetworkFax
        End Get
        Set(ByVal Value As CNetworkFax)
            myNetworkFax = Value
        End Set
    End Property

    ''' <summary>
    ''' MailReceiveSmtp
    ''' </summary>
    Private myMailReceiveSmtp As New CMailReceiveSmtp
    Public Property MailReceiveSmtp() As CMailReceiveSmtp
        Get
            Return myMailReceiveSmtp
        End Get
        Set(ByVal Value As CMailReceiveSmtp)
            myMailReceiveSmtp = Value
        End Set
    End Property

    ''' <summary>
    ''' Smime
    ''' </summary>
    Private mySmime As New CSmimeSetting
    Public Property Smime() As CSmimeSetting
        Get
            Return mySmime
        End Get
        Set(ByVal Value As CSmimeSetting)
            mySmime = Value
        End Set
    End Property

    ''' <summary>
    ''' WebServiceSetting
    ''' </summary>
    Private myWebService As New CWebServiceSetting
    Public Property WebService() As CWebServiceSetting
        Get
            Return myWebService
        End Get
        Set(ByVal Value As CWebServiceSetting)
            myWebService = Value
        End Set
    End Property


    ''' <summary>
    ''' WebDavSetting
    ''' </summary>
    Private myWebDav As New CWebDavSetting
    ''' <summary>
    ''' The XmlElement attribute makes XmlSerializer write and read this property under the element
    ''' name WebDavSetting instead of WebDav. Renaming the property leaves the XML unchanged.
    ''' Changing ElementName means XML that carries a WebDavSetting element no longer fills this
    ''' property.
    ''' </summary>
    <Xml.Serialization.XmlElement(ElementName:="WebDavSetting")> Public Property WebDav() As CWebDavSetting
        Get
            Return myWebDav
        End Get
        Set(ByVal Value As CWebDavSetting)
            myWebDav = Value
        End Set
    End Property

    ''' <summary>
    ''' WebDavSeverSetting
    ''' </summary>
    Private myWebDavServer As New Parameter.CWebDavServerSetting
    ''' <summary>
    ''' The type is qualified with Parameter rather than coming from the imported Network namespace.
    ''' With no XmlElement attribute, the property is serialized under its own name, WebDavSever.
    ''' </summary>
    Public Property WebDavSever() As Parameter.CWebDavServerSetting
        Get
            Return myWebDavServer
        End Get
        Set(ByVal Value As Parameter.CWebDavServerSetting)
            myWebDavServer = Value
        End Set
    End Property

    ''' <summary>
    ''' Ieee8021x
    ''' </summary>
    Private myIeee8021x As New CIeee8021x
    Public Property Ieee8021x() As CIeee8021x
        Get
            Return myIeee8021x
        End Get
        Set(ByVal Value As CIeee8021x)
            myIeee8021x = Value
        End Set
    End Property

    ''' <summary>
    ''' CertificateVerification
    ''' </summary>
    Private myCertificateVerification As New CCertificateVerification
    Public Property CertificateVerification() As CCertificateVerification
        Get
            Return myCertificateVerification
        End Get
        Set(ByVal Value As CCertificateVerification)
            myCertificateVerification = Value
        End Set
    End Property

    ''' <summary>
    ''' BmlinksSetting
    ''' </summary>
    Private myBmlinksSetting As New CBmlinksSetting
    Public Property BmlinksSetting() As CBmlinksSetting
        Get
            Return myBmlinksSetting
        End Get
        Set(ByVal Value As CBmlinksSetting)
            myBmlinksSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' SsdpSetting
    ''' </summary>
    Private mySsdpSetting As New CSsdpSetting
    Public Property SsdpSetting() As CSsdpSetting
        Get
            Return mySsdpSetting
        End Get
        Set(ByVal Value As CSsdpSetting)
            mySsdpSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' This field is created with New like the fields above, so a fresh instance already holds a
    ''' device fax child before any setter runs. Copy and Equals rely on that.
    ''' </summary>
    Private myDeviceFaxSetting As New CDeviceFaxSetting
    Public Property DeviceFaxSetting() As CDeviceFaxSetting
        Get
            Return myDeviceFaxSetting
        End Get
        Set(ByVal Value As CDeviceFaxSetting)
            myDeviceFaxSetting = Value
        End Set
    End Property

    Private mySingleSignOnDomain As New CSingleSignOnDomain
    Public Property SingleSignOnDomain() As CSingleSignOnDomain
        Get
            Return mySingleSignOnDomain
        End Get
        Set(ByVal Value As CSingleSignOnDomain)
            mySingleSignOnDomain = Value
        End Set
    End Property

    Private mySingleSignOnService As New CSingleSignOnService
    Public Property SingleSignOnService() As CSingleSignOnService
        Get
            Return mySingleSignOnService
        End Get
        Set(ByVal Value As CSingleSignOnService)
            mySingleSignOnService = Value
        End Set
    End Property

    Private myAndroidPanel As New CAndroidPanel
    Public Property AndroidPanel() As CAndroidPanel
        Get
            Return myAndroidPanel
        End Get
        Set(ByVal Value As CAndroidPanel)
            myAndroidPanel = Value
        End Set
    End Property

    ''' <summary>
    ''' The default is the text "true", not a Boolean, and any string can be stored. Equals compares
    ''' it with String.Equals, which is ordinal and case-sensitive, so "true" and "True" count as
    ''' different.
    ''' </summary>
    Private myPswcEnable As String = "true"
    ''' <summary>
    ''' Pswc
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> Public Property PswcEnable() As String
        Get
            ' The property is marked XmlIgnore, so an object built by XmlSerializer keeps the
            ' field default "true" here whatever the serialized source held.
            Return myPswcEnable
        End Get
        Set(ByVal value As String)
            myPswcEnable = value
        End Set
    End Property

    ''' <summary>
    ''' コピー処理
    ''' </summary>
    ''' <returns>コピーしたデータ</returns>
    Public Function Copy() As CDeviceNetworkSetting
        ' The constructor already fills every child with a new default instance. Each one is then
        ' replaced by the source child's Copy, so a default only survives for a member missing
        ' from the list below.
        Dim obj As New CDeviceNetworkSetting()
        With obj
            ' If any child property of the source is Nothing, its Copy call throws
            ' NullReferenceException and no copy is returned.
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
            ' Copy goes through the WebDav property rather than the XML name, so the XmlElement
            ' renaming has no effect here or in Equals.
            .WebDav = WebDav.Copy()
            .WebDavSever = WebDavSever.Copy()
            .Ieee8021x = Ieee8021x.Copy()
            .CertificateVerification = CertificateVerification.Copy()
            .BmlinksSetting = BmlinksSetting.Copy()
            .SsdpSetting = SsdpSetting.Copy()
            .DeviceFaxSetting = DeviceFaxSetting.Copy()
            .SingleSignOnDomain = SingleSignOnDomain.Copy()
            .SingleSignOnService = SingleSignOnService.Copy()
            .AndroidPanel = AndroidPanel.Copy()
            ' A String needs no Copy call. Assigning it is enough, because .NET strings cannot be
            ' changed in place.
            .PswcEnable = PswcEnable
        End With
        Return obj
    End Function

    ''' <summary>
    ''' 比較処理
    ''' </summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns>比較結果</returns>
    Public Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
        ' Passing Nothing throws NullReferenceException at the first member access through the
        ' With block rather than returning False.
        With objInfo
            ' Checks run in the same order as in Copy and stop at the first mismatch. For example,
            ' two settings that differ only in Ldap return False at the Ldap check, and Ssl and
            ' everything after it are never compared.
            If Snmp.Equals(.Snmp) = False Then Return False
            If TcpipGeneral.Equals(.TcpipGeneral) = False Then Return False
            If Lpr.Equals(.Lpr) = False Then Return False
            If RawPort.Equals(.RawPort) = False Then Return False
            If Ipp.Equals(.Ipp) = False Then Return False
            If FtpClient.Equals(.FtpClient) = False Then Return False
            If Http.Equals(.Http) = False Then Return False
            If MailSend.Equals(.MailSend) = False Then Return False
            If MailReceive.Equals(.MailReceive) = False Then Return False
            If Slp.Equals(.Slp) = False Then Return False
            If Ldap.Equals(.Ldap) = False Then Return False
            If Ssl.Equals(.Ssl) = False Then Return False
            If NetWare.Equals(.NetWare) = False Then Return False
            If AppleTalk.Equals(.AppleTalk) = False Then Return False
            If WindowsNetwork.Equals(.WindowsNetwork) = False Then Return False
            If Ftpd.Equals(.Ftpd) = False Then Return False
            If OpenApiSetting.Equals(.OpenApiSetting) = False Then Return False
            If IPFiltering.Equals(.IPFiltering) = False Then Return False
            If Ntp.Equals(.Ntp) = False Then Return False
            If TcpSocket.Equals(.TcpSocket) = False Then Return False
            If Bonjour.Equals(.Bonjour) = False Then Return False
            If NetworkFax.Equals(.NetworkFax) = False Then Return False
            If MailReceiveSmtp.Equals(.MailReceiveSmtp) = False Then Return False
            If Smime.Equals(.Smime) = False Then Return False
            If WebService.Equals(.WebService) = False Then Return False
            If WebDav.Equals(.WebDav) = False Then Return False
            If WebDavSever.Equals(.WebDavSever) = False Then Return False
            If Ieee8021x.Equals(.Ieee8021x) = False Then Return False
            If CertificateVerification.Equals(.CertificateVerification) = False Then Return False
            If BmlinksSetting.Equals(.BmlinksSetting) = False Then Return False
            If SsdpSetting.Equals(.SsdpSetting) = False Then Return False
            If DeviceFaxSetting.Equals(.DeviceFaxSetting) = False Then Return False
            If SingleSignOnDomain.Equals(.SingleSignOnDomain) = False Then Return False
            If SingleSignOnService.Equals(.SingleSignOnService) = False Then Return False
            If AndroidPanel.Equals(.AndroidPanel) = False Then Return False
            ' This check comes last and, unlike the children, uses String.Equals. A PswcEnable of
            ' Nothing on this side throws NullReferenceException. Nothing on the other side simply
            ' gives False.
            If PswcEnable.Equals(.PswcEnable) = False Then Return False
        End With
        ' Reached only when every listed child and PswcEnable matched. Anything not listed above
        ' is not examined.
        Return True
    End Function
End Class
End Namespace
