' Collects every network-related admin setting of a device, one object per protocol or service,
' and lets the whole set be deep-copied and compared as a unit. Each member starts as a fresh
' default object, so a new instance never holds Nothing for them. Copy and Equals walk the members
' in the same order, handing each one to that member type's own Copy or Equals. The single string
' flag PswcEnable is carried by value. WebDav is written under a different XML element name, and
' PswcEnable is left out of XML altogether.
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter

Namespace AdminSetting
    ''' <summary>
    ''' Every member below is a public read-write property with a default value, which XmlSerializer
    ''' needs to write and read it. A new member needs the same shape plus a line in Copy and a line
    ''' in Equals.
    ''' </summary>
    Public Class CDeviceNetworkSetting
        ''' <summary>
        ''' The setters below store whatever object they are given, without copying. Two settings
        ''' objects handed the same part share it until one of them is replaced, and Copy is the way
        ''' to detach them. If a member of this object is set to Nothing, Copy and Equals throw when
        ''' they reach it.
        ''' </summary>
        Private mySnmp As CSnmp = New CSnmp
        Public Property Snmp() As CSnmp
            Get
                Return mySnmp
            End Get
            Set(ByVal Value As CSnmp)
                mySnmp = Value
            End Set
        End Property

        Private myTcpipGeneral As CTcpipGeneral = New CTcpipGeneral
        Public Property TcpipGeneral() As CTcpipGeneral
            Get
                Return myTcpipGeneral
            End Get
            Set(ByVal Value As CTcpipGeneral)
                myTcpipGeneral = Value
            End Set
        End Property

        Private myLpr As CLpr = New CLpr
        Public Property Lpr() As CLpr
            Get
                Return myLpr
            End Get
            Set(ByVal Value As CLpr)
                myLpr = Value
            End Set
        End Property

        Private myRawPort As CRawPort = New CRawPort
        Public Property RawPort() As CRawPort
            Get
                Return myRawPort
            End Get
            Set(ByVal Value As CRawPort)
                myRawPort = Value
            End Set
        End Property

        Private myIpp As CIpp = New CIpp
        Public Property Ipp() As CIpp
            Get
                Return myIpp
            End Get
            Set(ByVal Value As CIpp)
                myIpp = Value
            End Set
        End Property

        Private myFtpClient As CFtpClient = New CFtpClient
        Public Property FtpClient() As CFtpClient
            Get
                Return myFtpClient
            End Get
            Set(ByVal Value As CFtpClient)
                myFtpClient = Value
            End Set
        End Property

        Private myHttp As CHttp = New CHttp
        Public Property Http() As CHttp
            Get
                Return myHttp
            End Get
            Set(ByVal Value As CHttp)
                myHttp = Value
            End Set
        End Property

        ''' <summary>
        ''' MailSend and MailReceive are separate parts, and MailReceiveSmtp further down is a
        ''' third. Each is copied and compared on its own.
        ''' </summary>
        Private myMailSend As CMailSend = New CMailSend
        Public Property MailSend() As CMailSend
            Get
                Return myMailSend
            End Get
            Set(ByVal Value As CMailSend)
                myMailSend = Value
            End Set
        End Property

        Private myMailReceive As CMailReceive = New CMailReceive
        Public Property MailReceive() As CMailReceive
            Get
                Return myMailReceive
            End Get
            Set(ByVal Value As CMailReceive)
                myMailReceive = Value
            End Set
        End Property

        Private mySlp As CSlp = New CSlp
        Public Property Slp() As CSlp
            Get
                Return mySlp
            End Get
            Set(ByVal Value As CSlp)
                mySlp = Value
            End Set
        End Property

        Private myLdap As CLdap = New CLdap
        Public Property Ldap() As CLdap
            Get
                Return myLdap
            End Get
            Set(ByVal Value As CLdap)
                myLdap = Value
            End Set
        End Property

        Private mySsl As CSsl = New CSsl
        Public Property Ssl() As CSsl
            Get
                Return mySsl
            End Get
            Set(ByVal Value As CSsl)
                mySsl = Value
            End Set
        End Property

        Private myWindowsNetwork As CWindowsNetwork = New CWindowsNetwork
        Public Property WindowsNetwork() As CWindowsNetwork
            Get
                Return myWindowsNetwork
            End Get
            Set(ByVal Value As CWindowsNetwork)
                myWindowsNetwork = Value
            End Set
        End Property

        Private myFtpd As CFtpd = New CFtpd
        Public Property Ftpd() As CFtpd
            Get
                Return myFtpd
            End Get
            Set(ByVal Value As CFtpd)
                myFtpd = Value
            End Set
        End Property

        Private myOpenApiSetting As COpenAPISetting = New COpenAPISetting
        Public Property OpenApiSetting() As COpenAPISetting
            Get
                Return myOpenApiSetting
            End Get
            Set(ByVal Value As COpenAPISetting)
                myOpenApiSetting = Value
            End Set
        End Property

        Private myIPFiltering As CIPFiltering = New CIPFiltering
        Public Property IPFiltering() As CIPFiltering
            Get
                Return myIPFiltering
            End Get
            Set(ByVal Value As CIPFiltering)
                myIPFiltering = Value
            End Set
        End Property

        Private myNtp As CNtp = New CNtp
        Public Property Ntp() As CNtp
            Get
                Return myNtp
            End Get
            Set(ByVal Value As CNtp)
                myNtp = Value
            End Set
        End Property

        Private myTcpSocket As CTcpSocket = New CTcpSocket
        Public Property TcpSocket() As CTcpSocket
            Get
                Return myTcpSocket
            End Get
            Set(ByVal Value As CTcpSocket)
                myTcpSocket = Value
            End Set
        End Property

        Private myBonjour As CBonjour = New CBonjour
        Public Property Bonjour() As CBonjour
            Get
                Return myBonjour
            End Get
            Set(ByVal Value As CBonjour)
                myBonjour = Value
            End Set
        End Property

        ''' <summary>
        ''' NetworkFax is a separate part from DeviceFaxSetting further down, and the two are copied
        ''' and compared independently.
        ''' </summary>
        Private myNetworkFax As CNetworkFax = New CNetworkFax
        Public Property NetworkFax() As CNetworkFax
            Get
                Return myNetworkFax
            End Get
            Set(ByVal Value As CNetworkFax)
                myNetworkFax = Value
            End Set
        End Property

        Private myMailReceiveSmtp As CMailReceiveSmtp = New CMailReceiveSmtp
        Public Property MailReceiveSmtp() As CMailReceiveSmtp
            Get
                Return myMailReceiveSmtp
            End Get
            Set(ByVal Value As CMailReceiveSmtp)
                myMailReceiveSmtp = Value
            End Set
        End Property

        Private mySmime As CSmimeSetting = New CSmimeSetting
        Public Property Smime() As CSmimeSetting
            Get
                Return mySmime
            End Get
            Set(ByVal Value As CSmimeSetting)
                mySmime = Value
            End Set
        End Property

        Private myWebService As CWebServiceSetting = New CWebServiceSetting
        Public Property WebService() As CWebServiceSetting
            Get
                Return myWebService
            End Get
            Set(ByVal Value As CWebServiceSetting)
                myWebService = Value
            End Set
        End Property


        Private myWebDav As CWebDavSetting = New CWebDavSetting
        ''' <summary>
        ''' XmlSerializer writes and reads this member as an element named WebDavSetting, not
        ''' WebDav. Changing the ElementName makes XML that uses the old name load with the default
        ''' object instead.
        ''' </summary>
        <XmlElement(ElementName:="WebDavSetting")> _
        Public Property WebDav() As CWebDavSetting
            Get
                Return myWebDav
            End Get
            Set(ByVal Value As CWebDavSetting)
                myWebDav = Value
            End Set
        End Property

        Private myWebDavServer As CWebDavServerSetting = New CWebDavServerSetting
        ''' <summary>
        ''' With no XmlElement attribute, its XML element takes the property name WebDavSever, so
        ''' renaming the property changes the stored XML as well.
        ''' </summary>
        Public Property WebDavSever() As CWebDavServerSetting
            Get
                Return myWebDavServer
            End Get
            Set(ByVal Value As CWebDavServerSetting)
                myWebDavServer = Value
            End Set
        End Property

        Private myIeee8021x As CIeee8021x = New CIeee8021x
        Public Property Ieee8021x() As CIeee8021x
            Get
                Return myIeee8021x
            End Get
            Set(ByVal Value As CIeee8021x)
                myIeee8021x = Value
            End Set
        End Property

        Private myCertificateVerification As CCertificateVerification = New CCertificateVerification
        Public Property CertificateVerification() As CCertificateVerification
            Get
                Return myCertificateVerification
            End Get
            Set(ByVal Value As CCertificateVerification)
                myCertificateVerification = Value
            End Set
        End Property

        Private myBmlinksSetting As CBmlinksSetting = New CBmlinksSetting
        Public Property BmlinksSetting() As CBmlinksSetting
            Get
                Return myBmlinksSetting
            End Get
            Set(ByVal Value As CBmlinksSetting)
                myBmlinksSetting = Value
            End Set
        End Property

        Private mySsdpSetting As CSsdpSetting = New CSsdpSetting
        Public Property SsdpSetting() As CSsdpSetting
            Get
                Return mySsdpSetting
            End Get
            Set(ByVal Value As CSsdpSetting)
                mySsdpSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Holds a whole CDeviceFaxSetting, so copying and comparing network settings also copies
        ''' and compares the fax display and all four lines through that class's methods.
        ''' </summary>
        Private myDeviceFaxSetting As CDeviceFaxSetting = New CDeviceFaxSetting
        Public Property DeviceFaxSetting() As CDeviceFaxSetting
            Get
                Return myDeviceFaxSetting
            End Get
            Set(ByVal Value As CDeviceFaxSetting)
                myDeviceFaxSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' SingleSignOnDomain and SingleSignOnService are distinct types and members, and Copy and
        ''' Equals handle each on its own line.
        ''' </summary>
        Private mySingleSignOnDomain As CSingleSignOnDomain = New CSingleSignOnDomain
        Public Property SingleSignOnDomain() As CSingleSignOnDomain
            Get
                Return mySingleSignOnDomain
            End Get
            Set(ByVal Value As CSingleSignOnDomain)
                mySingleSignOnDomain = Value
            End Set
        End Property

        Private mySingleSignOnService As CSingleSignOnService = New CSingleSignOnService
        Public Property SingleSignOnService() As CSingleSignOnService
            Get
                Return mySingleSignOnService
            End Get
            Set(ByVal Value As CSingleSignOnService)
                mySingleSignOnService = Value
            End Set
        End Property

        ''' <summary>
        ''' This is the last object-valued member. Copy and Equals both list it just before
        ''' PswcEnable, which keeps the two methods in the same order.
        ''' </summary>
        Private myAndroidPanel As CAndroidPanel = New CAndroidPanel
        Public Property AndroidPanel() As CAndroidPanel
            Get
                Return myAndroidPanel
            End Get
            Set(ByVal Value As CAndroidPanel)
                myAndroidPanel = Value
            End Set
        End Property

        ''' <summary>
        ''' Unlike every other member, this is a plain string defaulting to "true" rather than an
        ''' object with its own Copy.
        ''' </summary>
        Private myPswcEnable As String = "true"
        ''' <summary>
        ''' XmlIgnore keeps it out of serialized XML. After a save and load, the loaded object holds
        ''' the initializer's "true" whatever the saved object held, while Copy and Equals still
        ''' treat it as a real member.
        ''' </summary>
        <XmlIgnore()> _
        Public Property PswcEnable() As String
            Get
                Return myPswcEnable
            End Get
            Set(ByVal Value As String)
                myPswcEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Builds a new instance, whose initializers create default parts, then overwrites each
        ''' part with a copy of this object's part. A member left out here would keep that default
        ''' rather than this object's value.
        ''' </summary>
        Public Function Copy() As CDeviceNetworkSetting
            Dim objDeviceNetworkSetting As CDeviceNetworkSetting = New CDeviceNetworkSetting

            ' Each Copy here belongs to the member's own type, so how deep the copy goes for any
            ' one member is whatever that type's Copy does.
            objDeviceNetworkSetting.Snmp = Me.Snmp.Copy()
            objDeviceNetworkSetting.TcpipGeneral = Me.TcpipGeneral.Copy()
            objDeviceNetworkSetting.Lpr = Me.Lpr.Copy()
            objDeviceNetworkSetting.RawPort = Me.RawPort.Copy()
            objDeviceNetworkSetting.Ipp = Me.Ipp.Copy()
            objDeviceNetworkSetting.FtpClient = Me.FtpClient.Copy()
            objDeviceNetworkSetting.Http = Me.Http.Copy()
            objDeviceNetworkSetting.MailSend = Me.MailSend.Copy()
            objDeviceNetworkSetting.MailReceive = Me.MailReceive.Copy()
            objDeviceNetworkSetting.Slp = Me.Slp.Copy()
            objDeviceNetworkSetting.Ldap = Me.Ldap.Copy()
            objDeviceNetworkSetting.Ssl = Me.Ssl.Copy()
            objDeviceNetworkSetting.WindowsNetwork = Me.WindowsNetwork.Copy()

            ' The order of these assignments doesn't matter, since each reads one member of Me and
            ' writes a different member of the new object. The blank lines only group them.
            objDeviceNetworkSetting.Ftpd = Me.Ftpd.Copy()
            objDeviceNetworkSetting.OpenApiSetting = Me.OpenApiSetting.Copy()

            objDeviceNetworkSetting.IPFiltering = Me.IPFiltering.Copy()
            objDeviceNetworkSetting.Ntp = Me.Ntp.Copy()
            objDeviceNetworkSetting.TcpSocket = Me.TcpSocket.Copy()
            objDeviceNetworkSetting.Bonjour = Me.Bonjour.Copy()

            objDeviceNetworkSetting.NetworkFax = Me.NetworkFax.Copy()
            objDeviceNetworkSetting.MailReceiveSmtp = Me.MailReceiveSmtp.Copy()

            objDeviceNetworkSetting.Smime = Me.Smime.Copy()
            objDeviceNetworkSetting.WebService = Me.WebService.Copy()
            objDeviceNetworkSetting.WebDav = Me.WebDav.Copy()
            objDeviceNetworkSetting.WebDavSever = Me.WebDavSever.Copy()
            objDeviceNetworkSetting.Ieee8021x = Me.Ieee8021x.Copy()
            objDeviceNetworkSetting.CertificateVerification = Me.CertificateVerification.Copy()
            objDeviceNetworkSetting.BmlinksSetting = Me.BmlinksSetting.Copy()
            objDeviceNetworkSetting.SsdpSetting = Me.SsdpSetting.Copy()
            ' Goes through CDeviceFaxSetting.Copy, which builds new display and line objects.
            objDeviceNetworkSetting.DeviceFaxSetting = Me.DeviceFaxSetting.Copy()
            objDeviceNetworkSetting.SingleSignOnDomain = Me.SingleSignOnDomain.Copy()

            objDeviceNetworkSetting.SingleSignOnService = Me.SingleSignOnService.Copy()
            objDeviceNetworkSetting.AndroidPanel = Me.AndroidPanel.Copy()
            ' Assigned directly because .NET strings are immutable, so sharing the string cannot
            ' let one object change the other.
            objDeviceNetworkSetting.PswcEnable = Me.PswcEnable

            ' The returned object shares no part with this one for any member whose type's Copy
            ' builds a new object.
            Return objDeviceNetworkSetting
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and each of this object's members must be non-Nothing,
        ''' because every line dereferences Me's member first. The check stops at the first
        ''' differing member in Copy's order, so a difference in Snmp ends it without looking
        ''' further.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
            If Not Me.Snmp.Equals(objInfo.Snmp) Then Return False
            If Not Me.TcpipGeneral.Equals(objInfo.TcpipGeneral) Then Return False
            If Not Me.Lpr.Equals(objInfo.Lpr) Then Return False
            If Not Me.RawPort.Equals(objInfo.RawPort) Then Return False
            If Not Me.Ipp.Equals(objInfo.Ipp) Then Return False
            If Not Me.FtpClient.Equals(objInfo.FtpClient) Then Return False
            If Not Me.Http.Equals(objInfo.Http) Then Return False
            If Not Me.MailSend.Equals(objInfo.MailSend) Then Return False
            If Not Me.MailReceive.Equals(objInfo.MailReceive) Then Return False
            If Not Me.Slp.Equals(objInfo.Slp) Then Return False
            If Not Me.Ldap.Equals(objInfo.Ldap) Then Return False
            If Not Me.Ssl.Equals(objInfo.Ssl) Then Return False
            If Not Me.WindowsNetwork.Equals(objInfo.WindowsNetwork) Then Return False
            If Not Me.Ftpd.Equals(objInfo.Ftpd) Then Return False
            If Not Me.OpenApiSetting.Equals(objInfo.OpenApiSetting) Then Return False
            If Not Me.IPFiltering.Equals(objInfo.IPFiltering) Then Return False
            If Not Me.Ntp.Equals(objInfo.Ntp) Then Return False
            If Not Me.TcpSocket.Equals(objInfo.TcpSocket) Then Return False
            If Not Me.Bonjour.Equals(objInfo.Bonjour) Then Return False
            If Not Me.NetworkFax.Equals(objInfo.NetworkFax) Then Return False
            If Not Me.MailReceiveSmtp.Equals(objInfo.MailReceiveSmtp) Then Return False
            If Not Me.Smime.Equals(objInfo.Smime) Then Return False
            If Not Me.WebService.Equals(objInfo.WebService) Then Return False
            ' WebDav is compared by property, so its different XML element name plays no part
            ' here.
            If Not Me.WebDav.Equals(objInfo.WebDav) Then Return False
            If Not Me.WebDavSever.Equals(objInfo.WebDavSever) Then Return False
            If Not Me.Ieee8021x.Equals(objInfo.Ieee8021x) Then Return False
            If Not Me.CertificateVerification.Equals(objInfo.CertificateVerification) Then Return False
            If Not Me.BmlinksSetting.Equals(objInfo.BmlinksSetting) Then Return False
            If Not Me.SsdpSetting.Equals(objInfo.SsdpSetting) Then Return False
            ' Fax settings count as equal only when the display and all four lines match position
            ' by position, per CDeviceFaxSetting.Equals.
            If Not Me.DeviceFaxSetting.Equals(objInfo.DeviceFaxSetting) Then Return False
            If Not Me.SingleSignOnDomain.Equals(objInfo.SingleSignOnDomain) Then Return False
            If Not Me.SingleSignOnService.Equals(objInfo.SingleSignOnService) Then Return False
            If Not Me.AndroidPanel.Equals(objInfo.AndroidPanel) Then Return False
            ' This is an ordinal, case-sensitive string comparison, so "true" and "True" are
            ' unequal. If only the other object's value is Nothing, the result is False rather
            ' than an exception.
            If Not Me.PswcEnable.Equals(objInfo.PswcEnable) Then Return False
            ' Reached only when every member matched, including PswcEnable. Because XML does not
            ' carry that flag, two objects loaded from equal XML can still differ here if one has
            ' had PswcEnable changed afterwards.
            Return True
        End Function


    End Class
End Namespace
