' Holds the network part of a device's admin settings as one child object per feature, plus a
' string flag, and gives the group copy and comparison. Each public property wraps a private field
' that is created inline, so a fresh instance already owns a default child for every feature. Copy
' builds a new instance and fills each property from the matching child's own Copy. Equals walks
' the same children in the same order and stops at the first child whose Equals returns False.
' XmlSerializer attributes shape the XML form: one child is written under a different element
' name, and the flag is left out entirely.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter

Namespace AdminSetting
    ''' <summary>
    ''' No constructor is declared, so the implicit public parameterless one runs the field
    ''' initializers. XmlSerializer needs that constructor, and for any element missing from the XML
    ''' it leaves the default child in place.
    ''' </summary>
    Public Class CDeviceNetworkSetting

#Region "Instance"

#Region "Property"

        'SNMP
        Public Property Snmp() As CSnmp
            Get
                Return myObj_Snmp
            End Get
            Set(ByVal value As CSnmp)
                ' The setter keeps the given reference as is, so the caller and this object then
                ' share one CSnmp. Setting Nothing here makes Copy and Equals throw when they
                ' reach this child.
                myObj_Snmp = value
            End Set
        End Property
        ''' <summary>
        ''' Created inline, like every child field in this class, so Snmp is never Nothing unless a
        ''' caller assigns Nothing. Copy and Equals dereference it without a check.
        ''' </summary>
        Private myObj_Snmp As New CSnmp

        'TCP/IP General
        Public Property TcpipGeneral() As CTcpipGeneral
            Get
                Return myObj_TcpipGeneral
            End Get
            Set(ByVal value As CTcpipGeneral)
                myObj_TcpipGeneral = value
            End Set
        End Property
        Private myObj_TcpipGeneral As New CTcpipGeneral

        '<Print Services>
        'LPR
        Public Property Lpr() As CLpr
            Get
                Return myObj_Lpr
            End Get
            Set(ByVal value As CLpr)
                myObj_Lpr = value
            End Set
        End Property
        ''' <summary>
        ''' Lpr, RawPort and Ipp follow the same rule as Snmp: the setter replaces the stored
        ''' reference without copying it, and the field starts as a new default instance.
        ''' </summary>
        Private myObj_Lpr As New CLpr

        'RawPort
        Public Property RawPort() As CRawPort
            Get
                Return myObj_RawPort
            End Get
            Set(ByVal value As CRawPort)
                myObj_RawPort = value
            End Set
        End Property
        Private myObj_RawPort As New CRawPort

        'IPP
        Public Property Ipp() As CIpp
            Get
                Return myObj_Ipp
            End Get
            Set(ByVal value As CIpp)
                myObj_Ipp = value
            End Set
        End Property
        Private myObj_Ipp As New CIpp

        '<Network File Transmission>
        'FTP Client
        Public Property FtpClient() As CFtpClient
            Get
                Return myObj_FtpClient
            End Get
            Set(ByVal value As CFtpClient)
                myObj_FtpClient = value
            End Set
        End Property
        Private myObj_FtpClient As New CFtpClient

        '<Browser Setting>
        'HTTP
        Public Property Http() As CHttp
            Get
                Return myObj_Http
            End Get
            Set(ByVal value As CHttp)
                myObj_Http = value
            End Set
        End Property
        Private myObj_Http As New CHttp

        'Mail send
        Public Property MailSend() As CMailSend
            Get
                Return myObj_MailSend
            End Get
            Set(ByVal value As CMailSend)
                myObj_MailSend = value
            End Set
        End Property
        Private myObj_MailSend As New CMailSend

        'Mail Receive
        Public Property MailReceive() As CMailReceive
            Get
                Return myObj_MailReceive
            End Get
            Set(ByVal value As CMailReceive)
                myObj_MailReceive = value
            End Set
        End Property
        Private myObj_MailReceive As New CMailReceive

        'SLP
        Public Property Slp() As CSlp
            Get
                Return myObj_Slp
            End Get
            Set(ByVal value As CSlp)
                myObj_Slp = value
            End Set
        End Property
        Private myObj_Slp As New CSlp

        '<Network Authentication>
        'LDAP
        Public Property Ldap() As CLdap
            Get
                Return myObj_Ldap
            End Get
            Set(ByVal value As CLdap)
                myObj_Ldap = value
            End Set
        End Property
        Private myObj_Ldap As New CLdap
        'SSL
        Public Property Ssl() As CSsl
            Get
                Return myObj_Ssl
            End Get
            Set(ByVal value As CSsl)
                myObj_Ssl = value
            End Set
        End Property
        Private myObj_Ssl As New CSsl
        'Windows Network
        Public Property WindowsNetwork() As CWindowsNetwork
            Get
                Return myObj_WindowsNetwork
            End Get
            Set(ByVal value As CWindowsNetwork)
                myObj_WindowsNetwork = value
            End Set
        End Property
        Private myObj_WindowsNetwork As New CWindowsNetwork

        '<Folder Transmission>
        'FTPD
        Public Property Ftpd() As CFtpd
            Get
                Return myObj_Ftpd
            End Get
            Set(ByVal value As CFtpd)
                myObj_Ftpd = value
            End Set
        End Property
        Private myObj_Ftpd As New CFtpd

        'OpenAPI
        Public Property OpenApiSetting() As COpenAPISetting
            Get
                Return myObj_OpenApiSetting
            End Get
            Set(ByVal value As COpenAPISetting)
                myObj_OpenApiSetting = value
            End Set
        End Property
        Private myObj_OpenApiSetting As New COpenAPISetting

        '<Device Setting>
        'IP Filtering
        Public Property IPFiltering() As CIPFiltering
            Get
                Return myObj_IPFiltering
            End Get
            Set(ByVal value As CIPFiltering)
                myObj_IPFiltering = value
            End Set
        End Property
        Private myObj_IPFiltering As New CIPFiltering
        'Ntp
        Public Property Ntp() As CNtp
            Get
                Return myObj_Ntp
            End Get
            Set(ByVal value As CNtp)
                myObj_Ntp = value
            End Set
        End Property
        Private myObj_Ntp As New CNtp

        '<Raw Data Reception>
        'TCP Socket
        Public Property TcpSocket() As CTcpSocket
            Get
                Return myObj_TcpSocket
            End Get
            Set(ByVal value As CTcpSocket)
                myObj_TcpSocket = value
            End Set
        End Property
        Private myObj_TcpSocket As New CTcpSocket

        'Bonjour
        Public Property Bonjour() As CBonjour
            Get
                Return myObj_Bonjour
            End Get
            Set(ByVal value As CBonjour)
                myObj_Bonjour = value
            End Set
        End Property
        Private myObj_Bonjour As New CBonjour

        'Mail receive SMTP
        Public Property MailReceiveSmtp() As CMailReceiveSmtp
            Get
                Return myObj_MailReceiveSmtp
            End Get
            Set(ByVal value As CMailReceiveSmtp)
                myObj_MailReceiveSmtp = value
            End Set
        End Property
        Private myObj_MailReceiveSmtp As New CMailReceiveSmtp

        'Web Service
        Public Property WebService() As CWebServiceSetting
            Get
                Return myObj_WebService
            End Get
            Set(ByVal value As CWebServiceSetting)
                myObj_WebService = value
            End Set
        End Property
        Private myObj_WebService As New CWebServiceSetting

        'WebDav
        <XmlElement(ElementName:="WebDavSetting")> _
        Public Property WebDav() As CWebDavSetting
            Get
                Return myObj_WebDav
            End Get
            Set(ByVal value As CWebDavSetting)
                myObj_WebDav = value
            End Set
        End Property
        ''' <summary>
        ''' The XmlElement attribute makes XmlSerializer write and read this child as a
        ''' WebDavSetting element, not WebDav. Renaming the property leaves the XML unchanged, but
        ''' changing the attribute's name means XML written with the current name no longer maps to
        ''' this property.
        ''' </summary>
        Private myObj_WebDav As New CWebDavSetting

        'WebDav
        Public Property WebDavSever() As CWebDavServerSetting
            Get
                Return myObj_WebDavServer
            End Get
            Set(ByVal value As CWebDavServerSetting)
                myObj_WebDavServer = value
            End Set
        End Property
        ''' <summary>
        ''' This property has no XmlElement attribute, so XmlSerializer uses the property name
        ''' WebDavSever, exactly as spelled, as its element name. Renaming the property therefore
        ''' changes the XML, and existing XML would no longer map to it.
        ''' </summary>
        Private myObj_WebDavServer As New CWebDavServerSetting

        'IEEE802.1x
        Public Property Ieee8021x() As CIeee8021x
            Get
                Return myObj_Ieee8021x
            End Get
            Set(ByVal value As CIeee8021x)
                myObj_Ieee8021x = value
            End Set
        End Property
        Private myObj_Ieee8021x As New CIeee8021x
        'CertificateVerification
        Public Property CertificateVerification() As CCertificateVerification
            Get
                Return myObj_CertificateVerification
            End Get
            Set(ByVal value As CCertificateVerification)
                myObj_CertificateVerification = value
            End Set
        End Property
        Private myObj_CertificateVerification As New CCertificateVerification

        'SsdpSetting
        Public Property SsdpSetting() As CSsdpSetting
            Get
                Return myObj_SsdpSetting
            End Get
            Set(ByVal value As CSsdpSetting)
                myObj_SsdpSetting = value
            End Set
        End Property
        Private myObj_SsdpSetting As New CSsdpSetting

        'DeviceFaxSetting
        Public Property DeviceFaxSetting() As CDeviceFaxSetting
            Get
                Return myObj_DeviceFaxSetting
            End Get
            Set(ByVal value As CDeviceFaxSetting)
                myObj_DeviceFaxSetting = value
            End Set
        End Property
        ''' <summary>
        ''' This is the last child field. Any child added to the class also needs a line in Copy and
        ''' a line in Equals. Otherwise Copy leaves the new object's default child in place and
        ''' Equals never compares it.
        ''' </summary>
        Private myObj_DeviceFaxSetting As New CDeviceFaxSetting

        ''' <summary>
        ''' XmlIgnore keeps PswcEnable out of serialized XML. After deserialization it therefore
        ''' holds the field default "true", and its value is carried over only through Copy.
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
        ''' Stored as a String rather than a Boolean. Equals compares it with String.Equals, which
        ''' is ordinal and case-sensitive, so "true" and "True" count as different.
        ''' </summary>
        Private myPswcEnable As String = "true"

#End Region

#Region "Copy,Equals"
        ''' <summary>
        ''' Builds a new CDeviceNetworkSetting, whose initializers have already created default
        ''' children. It then replaces each of those with what the matching child's Copy returns;
        ''' how deep each copy goes is decided by the child classes.
        ''' </summary>
        Public Function Copy() As CDeviceNetworkSetting
            Dim objNew As New CDeviceNetworkSetting
            With objNew
                ' Every child on this side must be non-Nothing, since calling Copy on a Nothing
                ' child throws NullReferenceException before any object is returned.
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
                .MailReceiveSmtp = Me.MailReceiveSmtp.Copy
                .WebService = Me.WebService.Copy
                .WebDav = Me.WebDav.Copy
                .WebDavSever = Me.WebDavSever.Copy
                .Ieee8021x = Me.Ieee8021x.Copy
                .CertificateVerification = Me.CertificateVerification.Copy
                .SsdpSetting = Me.SsdpSetting.Copy
                .DeviceFaxSetting = Me.DeviceFaxSetting.Copy
                ' The string reference is assigned directly. Strings are immutable in .NET, so
                ' later setting either object's PswcEnable replaces only that object's reference
                ' and leaves the other unchanged.
                .PswcEnable = Me.PswcEnable
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, because the With block reads its properties. Each child is
        ''' judged by its own Equals, the checks run in declaration order, and the method returns
        ''' False at the first mismatch.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
            With objInfo
                ' Calls this side's child Equals with the other side's child. How a Nothing or
                ' differing argument is treated is decided inside that child class.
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
                ' For example, if two settings differ only in Ntp, the checks from Snmp through
                ' IPFiltering pass, this check returns False, and the eleven comparisons after it
                ' never run.
                If Not Me.Ntp.Equals(.Ntp) Then Return False
                If Not Me.TcpSocket.Equals(.TcpSocket) Then Return False
                If Not Me.Bonjour.Equals(.Bonjour) Then Return False
                If Not Me.MailReceiveSmtp.Equals(.MailReceiveSmtp) Then Return False
                If Not Me.WebService.Equals(.WebService) Then Return False
                If Not Me.WebDav.Equals(.WebDav) Then Return False
                If Not Me.WebDavSever.Equals(.WebDavSever) Then Return False
                If Not Me.Ieee8021x.Equals(.Ieee8021x) Then Return False
                If Not Me.CertificateVerification.Equals(.CertificateVerification) Then Return False
                If Not Me.SsdpSetting.Equals(.SsdpSetting) Then Return False
                If Not Me.DeviceFaxSetting.Equals(.DeviceFaxSetting) Then Return False
                ' String.Equals is ordinal and case-sensitive. "true" against "True" gives False,
                ' and a Nothing PswcEnable on the other side gives False, while a Nothing on this
                ' side throws.
                If Not Me.PswcEnable.Equals(.PswcEnable) Then Return False
            End With
            ' Reached only when all 28 checks above pass: the 27 children plus PswcEnable.
            Return True
        End Function
#End Region

#End Region

    End Class
End Namespace
