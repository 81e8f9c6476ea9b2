' Holds one device's network configuration as a set of per-protocol setting objects, each held in
' its own field and exposed through a read/write property. The XmlElement and XmlIgnore attributes
' from System.Xml.Serialization shape how XmlSerializer writes and reads these properties. Every
' field starts as a new default instance, so a freshly built object has no Nothing in any slot.
' Copy builds a new instance and fills each slot from that child's own Copy, while Equals walks
' the same slots in the same order and stops at the first child that reports a difference. Adding
' a setting therefore takes four matching edits: a field, a property, a line in Copy and a line in
' Equals; a slot left out of Copy keeps its default, and one left out of Equals is never compared.
Imports System.Xml.Serialization

Namespace AdminSetting
Public Class CDeviceNetworkSetting
    ''' <summary>
    ''' Field initializers run on every construction, including the parameterless construction
    ''' XmlSerializer performs before reading, so a setting whose element is absent from the XML
    ''' keeps this default instance instead of becoming Nothing.
    ''' </summary>
    Private mySnmp As New Network.CSnmp

    Private myTcpipGeneral As New Network.CTcpipGeneral

    Private myLpr As New Network.CLpr

    Private myRawPort As New Network.CRawPort

    Private myIpp As New Network.CIpp

    Private myFtpClient As New Network.CFtpClient

    Private myHttp As New Network.CHttp

    Private myMailSend As New Network.CMailSend

    Private myMailReceive As New Network.CMailReceive

    Private mySlp As New Network.CSlp

    Private myLdap As New Network.CLdap

    Private mySsl As New Network.CSsl

    Private myNetWare As New Network.CNetWare

    Private myAppleTalk As New Network.CAppleTalk

    Private myWindowsNetwork As New Network.CWindowsNetwork

    Private myFtpd As New Network.CFtpd

    Private myOpenApiSetting As New Network.COpenAPISetting

    Private myIPFiltering As New Network.CIPFiltering

    Private myNtp As New Network.CNtp

    Private myTcpSocket As New Network.CTcpSocket

    Private myBonjour As New Network.CBonjour

    Private myNetworkFax As New Network.CNetworkFax

    Private myMailReceiveSmtp As New Network.CMailReceiveSmtp

    Private mySmime As New Network.CSmimeSetting

    Private myWebService As New Network.CWebServiceSetting

    Private myWebDav As New Network.CWebDavSetting

    ''' <summary>
    ''' This slot's type comes from Network.Parameter rather than Network, so it is the one field
    ''' whose type sits in that nested namespace.
    ''' </summary>
    Private myWebDavServer As New Network.Parameter.CWebDavServerSetting

    Private myIeee8021x As New Network.CIeee8021x

    Private myCertificateVerification As New Network.CCertificateVerification

    Private myBmlinksSetting As New Network.CBmlinksSetting

    Private mySsdpSetting As New Network.CSsdpSetting

    ''' <summary>
    ''' The type here is named without the Network qualifier, unlike the other slots; it is still
    ''' copied and compared through its own Copy and Equals like the rest.
    ''' </summary>
    Private myDeviceFaxSetting As New CDeviceFaxSetting

    Private mySingleSignOnDomain As New Network.CSingleSignOnDomain

    Private mySingleSignOnService As New Network.CSingleSignOnService

    Private myAndroidPanel As New Network.CAndroidPanel

    ''' <summary>
    ''' Kept as a String rather than a Boolean and starts as "true"; because its property is
    ''' excluded from XML, this initial value is also what a deserialized object ends up with.
    ''' </summary>
    Private myPswcEnable As String = "true"

    ''' <summary>
    ''' Like every property below, a plain get and set over its field with no validation; the setter
    ''' stores the reference it is given, so caller and this object share that child afterwards, and
    ''' assigning Nothing makes Copy and Equals throw NullReferenceException when they reach this
    ''' slot.
    ''' </summary>
    Public Property Snmp() As Network.CSnmp
        Get
            Return mySnmp
        End Get
        Set(ByVal value As Network.CSnmp)
            mySnmp = value
        End Set
    End Property

    Public Property TcpipGeneral() As Network.CTcpipGeneral
        Get
            Return myTcpipGeneral
        End Get
        Set(ByVal value As Network.CTcpipGeneral)
            myTcpipGeneral = value
        End Set
    End Property

    Public Property Lpr() As Network.CLpr
        Get
            Return myLpr
        End Get
        Set(ByVal value As Network.CLpr)
            myLpr = value
        End Set
    End Property

    Public Property RawPort() As Network.CRawPort
        Get
            Return myRawPort
        End Get
        Set(ByVal value As Network.CRawPort)
            myRawPort = value
        End Set
    End Property

    Public Property Ipp() As Network.CIpp
        Get
            Return myIpp
        End Get
        Set(ByVal value As Network.CIpp)
            myIpp = value
        End Set
    End Property

    Public Property FtpClient() As Network.CFtpClient
        Get
            Return myFtpClient
        End Get
        Set(ByVal value As Network.CFtpClient)
            myFtpClient = value
        End Set
    End Property

    Public Property Http() As Network.CHttp
        Get
            Return myHttp
        End Get
        Set(ByVal value As Network.CHttp)
            myHttp = value
        End Set
    End Property

    Public Property MailSend() As Network.CMailSend
        Get
            Return myMailSend
        End Get
        Set(ByVal value As Network.CMailSend)
            myMailSend = value
        End Set
    End Property

    Public Property MailReceive() As Network.CMailReceive
        Get
            Return myMailReceive
        End Get
        Set(ByVal value As Network.CMailReceive)
            myMailReceive = value
        End Set
    End Property

    Public Property Slp() As Network.CSlp
        Get
            Return mySlp
        End Get
        Set(ByVal value As Network.CSlp)
            mySlp = value
        End Set
    End Property

    Public Property Ldap() As Network.CLdap
        Get
            Return myLdap
        End Get
        Set(ByVal value As Network.CLdap)
            myLdap = value
        End Set
    End Property

    Public Property Ssl() As Network.CSsl
        Get
            Return mySsl
        End Get
        Set(ByVal value As Network.CSsl)
            mySsl = value
        End Set
    End Property

    Public Property NetWare() As Network.CNetWare
        Get
            Return myNetWare
        End Get
        Set(ByVal value As Network.CNetWare)
            myNetWare = value
        End Set
    End Property

    Public Property AppleTalk() As Network.CAppleTalk
        Get
            Return myAppleTalk
        End Get
        Set(ByVal value As Network.CAppleTalk)
            myAppleTalk = value
        End Set
    End Property

    Public Property WindowsNetwork() As Network.CWindowsNetwork
        Get
            Return myWindowsNetwork
        End Get
        Set(ByVal value As Network.CWindowsNetwork)
            myWindowsNetwork = value
        End Set
    End Property

    Public Property Ftpd() As Network.CFtpd
        Get
            Return myFtpd
        End Get
        Set(ByVal value As Network.CFtpd)
            myFtpd = value
        End Set
    End Property

    Public Property OpenApiSetting() As Network.COpenAPISetting
        Get
            Return myOpenApiSetting
        End Get
        Set(ByVal value As Network.COpenAPISetting)
            myOpenApiSetting = value
        End Set
    End Property

    Public Property IPFiltering() As Network.CIPFiltering
        Get
            Return myIPFiltering
        End Get
        Set(ByVal value As Network.CIPFiltering)
            myIPFiltering = value
        End Set
    End Property

    Public Property Ntp() As Network.CNtp
        Get
            Return myNtp
        End Get
        Set(ByVal value As Network.CNtp)
            myNtp = value
        End Set
    End Property

    Public Property TcpSocket() As Network.CTcpSocket
        Get
            Return myTcpSocket
        End Get
        Set(ByVal value As Network.CTcpSocket)
            myTcpSocket = value
        End Set
    End Property

    Public Property Bonjour() As Network.CBonjour
        Get
            Return myBonjour
        End Get
        Set(ByVal value As Network.CBonjour)
            myBonjour = value
        End Set
    End Property

    Public Property NetworkFax() As Network.CNetworkFax
        Get
            Return myNetworkFax
        End Get
        Set(ByVal value As Network.CNetworkFax)
            myNetworkFax = value
        End Set
    End Property

    Public Property MailReceiveSmtp() As Network.CMailReceiveSmtp
        Get
            Return myMailReceiveSmtp
        End Get
        Set(ByVal value As Network.CMailReceiveSmtp)
            myMailReceiveSmtp = value
        End Set
    End Property

    Public Property Smime() As Network.CSmimeSetting
        Get
            Return mySmime
        End Get
        Set(ByVal value As Network.CSmimeSetting)
            mySmime = value
        End Set
    End Property

    Public Property WebService() As Network.CWebServiceSetting
        Get
            Return myWebService
        End Get
        Set(ByVal value As Network.CWebServiceSetting)
            myWebService = value
        End Set
    End Property


    ''' <summary>
    ''' The attribute sets the XML element name to WebDavSetting, so renaming the property leaves
    ''' the XML unchanged, but removing the attribute would make the element name follow the
    ''' property name and stop matching existing XML.
    ''' </summary>
    <XmlElement(ElementName:="WebDavSetting")> _
     Public Property WebDav() As Network.CWebDavSetting
        Get
            Return myWebDav
        End Get
        Set(ByVal value As Network.CWebDavSetting)
            myWebDav = value
        End Set
    End Property

    ''' <summary>
    ''' With no XmlElement attribute, XmlSerializer uses the property name as it stands,
    ''' WebDavSever, as the element name, so renaming this property changes the element name the
    ''' serializer writes and looks for.
    ''' </summary>
    Public Property WebDavSever() As Network.Parameter.CWebDavServerSetting
        Get
            Return myWebDavServer
        End Get
        Set(ByVal value As Network.Parameter.CWebDavServerSetting)
            myWebDavServer = value
        End Set
    End Property

    Public Property Ieee8021x() As Network.CIeee8021x
        Get
            Return myIeee8021x
        End Get
        Set(ByVal value As Network.CIeee8021x)
            myIeee8021x = value
        End Set
    End Property

    Public Property CertificateVerification() As Network.CCertificateVerification
        Get
            Return myCertificateVerification
        End Get
        Set(ByVal value As Network.CCertificateVerification)
            myCertificateVerification = value
        End Set
    End Property

    Public Property BmlinksSetting() As Network.CBmlinksSetting
        Get
            Return myBmlinksSetting
        End Get
        Set(ByVal value As Network.CBmlinksSetting)
            myBmlinksSetting = value
        End Set
    End Property

    Public Property SsdpSetting() As Network.CSsdpSetting
        Get
            Return mySsdpSetting
        End Get
        Set(ByVal value As Network.CSsdpSetting)
            mySsdpSetting = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other slots, this property's type is not one of the Network types, yet it is
    ''' serialized, copied and compared the same way.
    ''' </summary>
    Public Property DeviceFaxSetting() As CDeviceFaxSetting
        Get
            Return myDeviceFaxSetting
        End Get
        Set(ByVal value As CDeviceFaxSetting)
            myDeviceFaxSetting = value
        End Set
    End Property

    Public Property SingleSignOnDomain() As Network.CSingleSignOnDomain
        Get
            Return mySingleSignOnDomain
        End Get
        Set(ByVal value As Network.CSingleSignOnDomain)
            mySingleSignOnDomain = value
        End Set
    End Property

    Public Property SingleSignOnService() As Network.CSingleSignOnService
        Get
            Return mySingleSignOnService
        End Get
        Set(ByVal value As Network.CSingleSignOnService)
            mySingleSignOnService = value
        End Set
    End Property

    Public Property AndroidPanel() As Network.CAndroidPanel
        Get
            Return myAndroidPanel
        End Get
        Set(ByVal value As Network.CAndroidPanel)
            myAndroidPanel = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this value out of serialized XML entirely, so it is neither written nor read
    ''' back; after deserialization it holds the field's initial "true" whatever the source object
    ''' held.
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

    ''' <summary>
    ''' Returns a new object whose every slot is filled from the matching child's Copy, so how deep
    ''' the copy goes is decided by each child's own Copy.
    ''' </summary>
    Public Function Copy() As CDeviceNetworkSetting
        ' The new object already holds its own default child instances from the field
        ' initializers; each assignment below replaces one of them, so a slot with no Copy line
        ' here keeps its default instead of the source's value.
        Dim objInfo As New CDeviceNetworkSetting
        With objInfo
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
            ' Visual Basic lets a call to a parameterless method omit the parentheses, so this is
            ' the same Copy call as on the neighbouring lines.
            .IPFiltering = Me.IPFiltering.Copy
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
            ' Strings are immutable, so sharing the same string reference gives the copy an
            ' independent value without calling a copy method.
            .PswcEnable = Me.PswcEnable
        End With
        ' A source slot holding Nothing would already have thrown NullReferenceException at its
        ' Copy call, so reaching this line means every child was copied.
        Return objInfo
    End Function

    ''' <summary>
    ''' This is an overload taking CDeviceNetworkSetting, not an override of Object.Equals, so only
    ''' calls whose argument is statically typed as CDeviceNetworkSetting reach this comparison;
    ''' calls through an Object-typed argument use the inherited Equals instead.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
        ' A Nothing argument makes the first member access inside this block throw
        ' NullReferenceException rather than return False.
        With objInfo
            ' Each check calls the Equals of this object's child with the other object's child,
            ' and the first mismatch returns False without looking further; for example, two
            ' objects differing only in Ntp pass every check above it and return False at the Ntp
            ' check, so the slots after it are never compared.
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
            If Not Me.DeviceFaxSetting.Equals(.DeviceFaxSetting) Then Return False
            If Not Me.SingleSignOnDomain.Equals(.SingleSignOnDomain) Then Return False
            If Not Me.SingleSignOnService.Equals(.SingleSignOnService) Then Return False
            If Not Me.AndroidPanel.Equals(.AndroidPanel) Then Return False
            ' String.Equals compares ordinally and case-sensitively, so "True" and "true" count as
            ' different here; if this object's value is Nothing the call throws
            ' NullReferenceException, while a Nothing on the other side just gives False.
            If Not Me.PswcEnable.Equals(.PswcEnable) Then Return False
        End With
        ' True is reached only when every slot listed above compared equal, so a slot left out of
        ' this list is ignored by the comparison.
        Return True
    End Function
End Class
End Namespace
