' Holds a device's network-related administration settings, one sub-setting object per protocol or
' service, and lets callers read, replace, duplicate and compare them as a unit. Each sub-setting
' is created when the instance is built and is exposed through a read/write property backed by a
' private field. Copy builds a new instance and fills every property with the result of that
' sub-setting's own Copy. Equals walks the same sub-settings in the same order and stops at the
' first mismatch. The XmlSerialization import supplies the attribute that renames one property's
' XML element.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.Parameter

Namespace AdminSetting

    ''' <summary>
    ''' Network設定クラス
    ''' </summary>
    Public Class CDeviceNetworkSetting

#Region "Variable"

        ''' <summary>
        ''' Every field is created with New, so a freshly constructed instance never starts with a
        ''' Nothing sub-setting. Copy and Equals call members on each field with no Nothing check,
        ''' so assigning Nothing through a property makes those calls run against a Nothing
        ''' reference. When you add a sub-setting here, also add it to the property list, Copy and
        ''' Equals. If it is left out of Copy, copies keep a fresh default for it. If it is left out
        ''' of Equals, differences in it are ignored.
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
        Private myBmlinksSetting As New CBmlinksSetting
        Private mySsdpSetting As New CSsdpSetting
        ''' <summary>
        ''' Fax settings sit in this network aggregate. Like the other fields, the object is
        ''' replaced wholesale through its property and is never merged.
        ''' </summary>
        Private myDeviceFaxSetting As New CDeviceFaxSetting

        ''' <summary>
        ''' The two single sign-on parts are separate objects with separate properties. They are
        ''' copied and compared one after the other as the last two entries in Copy and Equals.
        ''' </summary>
        Private mySingleSignOnDomain As New CSingleSignOnDomain
        Private mySingleSignOnService As New CSingleSignOnService

#End Region


#Region "Property"

        ''' <summary>
        ''' Each property below is a plain pass-through. The getter returns the stored reference,
        ''' and the setter stores exactly the reference it is given, without copying. A caller that
        ''' assigns an object and keeps changing it is therefore changing this setting too. Use Copy
        ''' when an independent snapshot is needed.
        ''' </summary>
        Public Property Snmp() As CSnmp
            Get
                Return mySnmp
            End Get
            Set(ByVal Value As CSnmp)
                mySnmp = Value
            End Set
        End Property

        ''' <summary>
        ''' With no XmlElement attribute, XmlSerializer reads and writes this property under its own
        ''' name. Renaming any property without such an attribute therefore changes the XML element
        ''' name.
        ''' </summary>
        Public Property TcpipGeneral() As CTcpipGeneral
            Get
                Return myTcpipGeneral
            End Get
            Set(ByVal Value As CTcpipGeneral)
                myTcpipGeneral = Value
            End Set
        End Property

        Public Property Lpr() As CLpr
            Get
                Return myLpr
            End Get
            Set(ByVal Value As CLpr)
                myLpr = Value
            End Set
        End Property

        Public Property RawPort() As CRawPort
            Get
                Return myRawPort
            End Get
            Set(ByVal Value As CRawPort)
                myRawPort = Value
            End Set
        End Property

        Public Property Ipp() As CIpp
            Get
                Return myIpp
            End Get
            Set(ByVal Value As CIpp)
                myIpp = Value
            End Set
        End Property

        Public Property FtpClient() As CFtpClient
            Get
                Return myFtpClient
            End Get
            Set(ByVal Value As CFtpClient)
                myFtpClient = Value
            End Set
        End Property

        Public Property Http() As CHttp
            Get
                Return myHttp
            End Get
            Set(ByVal Value As CHttp)
                myHttp = Value
            End Set
        End Property

        Public Property MailSend() As CMailSend
            Get
                Return myMailSend
            End Get
            Set(ByVal Value As CMailSend)
                myMailSend = Value
            End Set
        End Property

        Public Property MailReceive() As CMailReceive
            Get
                Return myMailReceive
            End Get
            Set(ByVal Value As CMailReceive)
                myMailReceive = Value
            End Set
        End Property

        Public Property Slp() As CSlp
            Get
                Return mySlp
            End Get
            Set(ByVal Value As CSlp)
                mySlp = Value
            End Set
        End Property

        Public Property Ldap() As CLdap
            Get
                Return myLdap
            End Get
            Set(ByVal Value As CLdap)
                myLdap = Value
            End Set
        End Property

        ''' <summary>
        ''' The stored SSL object is replaced only through this setter. Copy assigns it from
        ''' Ssl.Copy rather than from the field.
        ''' </summary>
        Public Property Ssl() As CSsl
            Get
                Return mySsl
            End Get
            Set(ByVal Value As CSsl)
                mySsl = Value
            End Set
        End Property

        Public Property NetWare() As CNetWare
            Get
                Return myNetWare
            End Get
            Set(ByVal Value As CNetWare)
                myNetWare = Value
            End Set
        End Property

        Public Property AppleTalk() As CAppleTalk
            Get
                Return myAppleTalk
            End Get
            Set(ByVal Value As CAppleTalk)
                myAppleTalk = Value
            End Set
        End Property

        Public Property WindowsNetwork() As CWindowsNetwork
            Get
                Return myWindowsNetwork
            End Get
            Set(ByVal Value As CWindowsNetwork)
                myWindowsNetwork = Value
            End Set
        End Property

        Public Property Ftpd() As CFtpd
            Get
                Return myFtpd
            End Get
            Set(ByVal Value As CFtpd)
                myFtpd = Value
            End Set
        End Property

        Public Property OpenApiSetting() As COpenAPISetting
            Get
                Return myOpenApiSetting
            End Get
            Set(ByVal Value As COpenAPISetting)
                myOpenApiSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' IP filtering is one object like the others, so the whole filter definition is swapped at
        ''' once when this setter is used.
        ''' </summary>
        Public Property IPFiltering() As CIPFiltering
            Get
                Return myIPFiltering
            End Get
            Set(ByVal Value As CIPFiltering)
                myIPFiltering = Value
            End Set
        End Property

        Public Property Ntp() As CNtp
            Get
                Return myNtp
            End Get
            Set(ByVal Value As CNtp)
                myNtp = Value
            End Set
        End Property

        Public Property TcpSocket() As CTcpSocket
            Get
                Return myTcpSocket
            End Get
            Set(ByVal Value As CTcpSocket)
                myTcpSocket = Value
            End Set
        End Property

        Public Property Bonjour() As CBonjour
            Get
                Return myBonjour
            End Get
            Set(ByVal Value As CBonjour)
                myBonjour = Value
            End Set
        End Property

        Public Property NetworkFax() As CNetworkFax
            Get
                Return myNetworkFax
            End Get
            Set(ByVal Value As CNetworkFax)
                myNetworkFax = Value
            End Set
        End Property

        Public Property MailReceiveSmtp() As CMailReceiveSmtp
            Get
                Return myMailReceiveSmtp
            End Get
            Set(ByVal Value As CMailReceiveSmtp)
                myMailReceiveSmtp = Value
            End Set
        End Property

        Public Property Smime() As CSmimeSetting
            Get
                Return mySmime
            End Get
            Set(ByVal Value As CSmimeSetting)
                mySmime = Value
            End Set
        End Property

        Public Property WebService() As CWebServiceSetting
            Get
                Return myWebService
            End Get
            Set(ByVal Value As CWebServiceSetting)
                myWebService = Value
            End Set
        End Property
        ''' <summary>
        ''' This attribute makes XmlSerializer use the element name WebDavSetting instead of the
        ''' property name WebDav. The property can be renamed without affecting XML. Changing
        ''' ElementName would stop existing XML from mapping onto this property.
        ''' </summary>
        <XmlElement(ElementName:="WebDavSetting")>
        Public Property WebDav() As CWebDavSetting
            Get
                Return myWebDav
            End Get
            Set(ByVal Value As CWebDavSetting)
                myWebDav = Value
            End Set
        End Property

        ''' <summary>
        ''' The property name WebDavSever is also its XML element name, because it has no attribute.
        ''' Correcting the spelling would change the serialized element and break reading of XML
        ''' written under the current name.
        ''' </summary>
        Public Property WebDavSever() As CWebDavServerSetting
            Get
                Return myWebDavServer
            End Get
            Set(ByVal Value As CWebDavServerSetting)
                myWebDavServer = Value
            End Set
        End Property

        Public Property Ieee8021x() As CIeee8021x
            Get
                Return myIeee8021x
            End Get
            Set(ByVal Value As CIeee8021x)
                myIeee8021x = Value
            End Set
        End Property

        Public Property CertificateVerification() As CCertificateVerification
            Get
                Return myCertificateVerification
            End Get
            Set(ByVal Value As CCertificateVerification)
                myCertificateVerification = Value
            End Set
        End Property

        Public Property BmlinksSetting() As CBmlinksSetting
            Get
                Return myBmlinksSetting
            End Get
            Set(ByVal Value As CBmlinksSetting)
                myBmlinksSetting = Value
            End Set
        End Property

        Public Property SsdpSetting() As CSsdpSetting
            Get
                Return mySsdpSetting
            End Get
            Set(ByVal Value As CSsdpSetting)
                mySsdpSetting = Value
            End Set
        End Property

        Public Property DeviceFaxSetting() As CDeviceFaxSetting
            Get
                Return myDeviceFaxSetting
            End Get
            Set(ByVal Value As CDeviceFaxSetting)
                myDeviceFaxSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' The domain and service parts of single sign-on are exposed independently. Setting one
        ''' does not touch the other.
        ''' </summary>
        Public Property SingleSignOnDomain() As CSingleSignOnDomain
            Get
                Return mySingleSignOnDomain
            End Get
            Set(ByVal Value As CSingleSignOnDomain)
                mySingleSignOnDomain = Value
            End Set
        End Property

        Public Property SingleSignOnService() As CSingleSignOnService
            Get
                Return mySingleSignOnService
            End Get
            Set(ByVal Value As CSingleSignOnService)
                mySingleSignOnService = Value
            End Set
        End Property

#End Region


#Region "Public Function"

        ''' <summary>
        ''' The new instance's constructor has already allocated default sub-settings, and each one
        ''' is then overwritten. The result's properties hold whatever each sub-setting's Copy
        ''' returns. How deep the copy goes depends on those Copy implementations, not on this
        ''' method. The source is read through its properties, so a property set to Nothing makes
        ''' the matching Copy call run against Nothing.
        ''' </summary>
        Public Function Copy() As CDeviceNetworkSetting
            Dim obj As New CDeviceNetworkSetting
            With obj
                ' Assignments go through the new object's setters. For example, obj.Snmp ends up
                ' holding the value returned by mySnmp.Copy, and the default CSnmp made by the
                ' constructor is discarded.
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
                ' The result is assigned through the WebDav property, which is the one carrying
                ' the XmlElement rename. The copy therefore serializes under the same element
                ' name.
                .WebDav = WebDav.Copy
                .WebDavSever = WebDavSever.Copy
                .Ieee8021x = Ieee8021x.Copy
                .CertificateVerification = CertificateVerification.Copy
                .BmlinksSetting = BmlinksSetting.Copy
                .SsdpSetting = SsdpSetting.Copy
                .DeviceFaxSetting = DeviceFaxSetting.Copy
                .SingleSignOnDomain = SingleSignOnDomain.Copy
                ' This is the last of the 34 assignments, matching the 34 fields. Any sub-setting
                ' added later needs its own line here.
                .SingleSignOnService = SingleSignOnService.Copy
            End With
            Return obj
        End Function

        ''' <summary>
        ''' This takes a CDeviceNetworkSetting and does not override Object.Equals(Object). A call
        ''' through an Object-typed reference, or from a collection relying on Object.Equals, uses
        ''' the inherited comparison instead of this one.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
            ' Reading .Snmp from a Nothing objInfo raises NullReferenceException, so passing
            ' Nothing throws instead of returning False.
            With objInfo
                ' In VB, Not binds more loosely than =, so this reads as Not (x = True) and simply
                ' negates the sub-setting's result. For example, if Snmp.Equals returns True, the
                ' expression is Not True, which is False, and checking continues. If it returns
                ' False, the method returns False right away and the later comparisons are
                ' skipped.
                If Not Snmp.Equals(.Snmp) = True Then Return False
                If Not TcpipGeneral.Equals(.TcpipGeneral) = True Then Return False
                If Not Lpr.Equals(.Lpr) = True Then Return False
                If Not RawPort.Equals(.RawPort) = True Then Return False
                If Not Ipp.Equals(.Ipp) = True Then Return False
                If Not FtpClient.Equals(.FtpClient) = True Then Return False
                If Not Http.Equals(.Http) = True Then Return False
                If Not MailSend.Equals(.MailSend) = True Then Return False
                If Not MailReceive.Equals(.MailReceive) = True Then Return False
                If Not Slp.Equals(.Slp) = True Then Return False
                If Not Ldap.Equals(.Ldap) = True Then Return False
                If Not Ssl.Equals(.Ssl) = True Then Return False
                If Not NetWare.Equals(.NetWare) = True Then Return False
                If Not AppleTalk.Equals(.AppleTalk) = True Then Return False
                If Not WindowsNetwork.Equals(.WindowsNetwork) = True Then Return False
                If Not Ftpd.Equals(.Ftpd) = True Then Return False
                If Not OpenApiSetting.Equals(.OpenApiSetting) = True Then Return False
                If Not IPFiltering.Equals(.IPFiltering) = True Then Return False
                If Not Ntp.Equals(.Ntp) = True Then Return False
                If Not TcpSocket.Equals(.TcpSocket) = True Then Return False
                If Not Bonjour.Equals(.Bonjour) = True Then Return False
                If Not NetworkFax.Equals(.NetworkFax) = True Then Return False
                If Not MailReceiveSmtp.Equals(.MailReceiveSmtp) = True Then Return False
                If Not Smime.Equals(.Smime) = True Then Return False
                If Not WebService.Equals(.WebService) = True Then Return False
                ' The comparison goes through the WebDav property, so it covers the same object
                ' that is serialized as WebDavSetting.
                If Not WebDav.Equals(.WebDav) = True Then Return False
                If Not WebDavSever.Equals(.WebDavSever) = True Then Return False
                If Not Ieee8021x.Equals(.Ieee8021x) = True Then Return False
                If Not CertificateVerification.Equals(.CertificateVerification) = True Then Return False
                If Not BmlinksSetting.Equals(.BmlinksSetting) = True Then Return False
                If Not SsdpSetting.Equals(.SsdpSetting) = True Then Return False
                If Not DeviceFaxSetting.Equals(.DeviceFaxSetting) = True Then Return False
                If Not SingleSignOnDomain.Equals(.SingleSignOnDomain) = True Then Return False
                ' This is the last check, and the comparisons follow the same order as Copy.
                ' Because Equals stops at the first mismatch, this order decides which sub-setting
                ' Equals methods actually run.
                If Not SingleSignOnService.Equals(.SingleSignOnService) = True Then Return False
            End With
            ' This line is reached only when all 34 sub-setting comparisons returned True.
            Return True
        End Function

#End Region

    End Class

End Namespace
