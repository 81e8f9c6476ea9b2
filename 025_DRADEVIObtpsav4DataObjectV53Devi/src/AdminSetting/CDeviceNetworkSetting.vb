' Holds one settings object for each network feature of a device, plus a fax setting object and a
' string flag, and exposes each through a read/write property. The XmlElement and XmlIgnore
' attributes shape how XmlSerializer writes and reads this object. The constructor fills every
' object field with a fresh default instance, so a new object is fully populated before any
' property is set or any XML is read into it. Copy builds a new instance from each child's own
' Copy result, and Equals compares the children one by one and stops at the first difference. Both
' methods dereference every child, so every object property must be non-null when they are called.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network

Namespace AdminSetting

''' <summary>
''' A new setting needs five matching edits: a field, a property, a line in the constructor, a line
''' in Copy and a check in Equals. If the Copy line is left out, copies silently keep the
''' constructor's default for that setting. If the Equals check is left out, two objects that differ
''' only in that setting compare as equal.
''' </summary>
Public Class CDeviceNetworkSetting

#Region "Variable/Instance declaration"

    ''' <summary>Snmpオブジェクト</summary>
    Private mySnmp As Network.CSnmp
    ''' <summary>TcpipGeneral オブジェクト</summary>
    Private myTcpipGeneral As Network.CTcpipGeneral
    ''' <summary>Lpr オブジェクト</summary>
    Private myLpr As Network.CLpr
    ''' <summary>RawPort オブジェクト</summary>
    Private myRawPort As Network.CRawPort
    ''' <summary>Ipp オブジェクト</summary>
    Private myIpp As Network.CIpp
    ''' <summary>FtpClient オブジェクト</summary>
    Private myFtpClient As Network.CFtpClient
    ''' <summary>Http オブジェクト</summary>
    Private myHttp As Network.CHttp
    ''' <summary>MailSend オブジェクト</summary>
    Private myMailSend As Network.CMailSend
    ''' <summary>MailReceive オブジェクト</summary>
    Private myMailReceive As Network.CMailReceive
    ''' <summary>Slp オブジェクト</summary>
    Private mySlp As Network.CSlp
    ''' <summary>Ldap オブジェクト</summary>
    Private myLdap As Network.CLdap
    ''' <summary>Ssl オブジェクト</summary>
    Private mySsl As Network.CSsl
    ''' <summary>NetWare オブジェクト</summary>
    Private myNetWare As Network.CNetWare
    ''' <summary>AppleTalk オブジェクト</summary>
    Private myAppleTalk As Network.CAppleTalk
    ''' <summary>WindowsNetwork オブジェクト</summary>
    Private myWindowsNetwork As Network.CWindowsNetwork
    ''' <summary>Ftpd オブジェクト</summary>
    Private myFtpd As Network.CFtpd
    ''' <summary>OpenApiSetting オブジェクト</summary>
    Private myOpenApiSetting As Network.COpenAPISetting
    ''' <summary>IPFilteringSetting オブジェクト</summary>
    Private myIPFiltering As Network.CIPFiltering
    ''' <summary>Ntp オブジェクト</summary>
    Private myNtp As Network.CNtp
    ''' <summary>TcpSocket オブジェクト</summary>
    Private myTcpSocket As Network.CTcpSocket
    ''' <summary>Bonjourオブジェクト</summary>
    Private myBonjour As Network.CBonjour
    ''' <summary>NetworkFaxオブジェクト</summary>
    Private myNetworkFax As Network.CNetworkFax
    ''' <summary>Smtpオブジェクト</summary>
    Private myMailReceiveSmtp As Network.CMailReceiveSmtp
    ''' <summary>S/MIMEオブジェクト</summary>
    Private mySmime As Network.CSmimeSetting
    ''' <summary>WebServiceオブジェクト</summary>
    Private myWebService As Network.CWebServiceSetting
    ''' <summary>WebDavオブジェクト</summary>
    Private myWebDav As Network.CWebDavSetting
    ''' <summary>WebDavServerオブジェクト</summary>
    Private myWebDavServer As Network.Parameter.CWebDavServerSetting
    ''' <summary>IEEE8021Xオブジェクト</summary>
    Private myIeee8021x As Network.CIeee8021x
    ''' <summary> Certificate Verificationオブジェクト </summary>
    Private myCertificateVerification As Network.CCertificateVerification
    ''' <summary>Bmlinksオブジェクト</summary>
    Private myBmlinksSetting As Network.CBmlinksSetting
    ''' <summary>SsdpSettingオブジェクト</summary>
    Private mySsdpSetting As Network.CSsdpSetting

    ''' <summary> DeviceFaxSettingオブジェクト </summary>
    Private myDeviceFaxSetting As CDeviceFaxSetting

    ''' <summary>
    ''' These three fields have no summary, but they are handled like the others: the constructor
    ''' creates them, Copy duplicates them through their own Copy, and Equals compares them near the
    ''' end of its chain.
    ''' </summary>
    Private mySingleSignOnDomain As Network.CSingleSignOnDomain
    Private mySingleSignOnService As Network.CSingleSignOnService
    Private myAndroidPanel As Network.CAndroidPanel

    ''' <summary>PswcEnable</summary>
    Private myPswcEnable As String = "true"

#End Region

#Region "Property"

    ''' <summary>
    ''' Every property below is a plain pass-through to its field. The setter does no validation and
    ''' accepts Nothing. A Nothing stored here makes the next Copy or Equals call throw a
    ''' NullReferenceException when it reaches this child.
    ''' </summary>
    Public Property Snmp() As Network.CSnmp
        Get
            Return Me.mySnmp
        End Get
        Set(ByVal value As Network.CSnmp)
            Me.mySnmp = value
        End Set
    End Property

    ''' <summary>
    ''' The same pass-through pattern applies. With no XmlElement attribute, XmlSerializer uses the
    ''' property name as the element name, so renaming a property changes the XML it reads and
    ''' writes.
    ''' </summary>
    Public Property TcpipGeneral() As Network.CTcpipGeneral
        Get
            Return Me.myTcpipGeneral
        End Get
        Set(ByVal value As Network.CTcpipGeneral)
            Me.myTcpipGeneral = value
        End Set
    End Property

    Public Property Lpr() As Network.CLpr
        Get
            Return Me.myLpr
        End Get
        Set(ByVal value As Network.CLpr)
            Me.myLpr = value
        End Set
    End Property

    Public Property RawPort() As Network.CRawPort
        Get
            Return Me.myRawPort
        End Get
        Set(ByVal value As Network.CRawPort)
            Me.myRawPort = value
        End Set
    End Property

    Public Property Ipp() As Network.CIpp
        Get
            Return Me.myIpp
        End Get
        Set(ByVal value As Network.CIpp)
            Me.myIpp = value
        End Set
    End Property

    Public Property FtpClient() As Network.CFtpClient
        Get
            Return Me.myFtpClient
        End Get
        Set(ByVal value As Network.CFtpClient)
            Me.myFtpClient = value
        End Set
    End Property

    Public Property Http() As Network.CHttp
        Get
            Return Me.myHttp
        End Get
        Set(ByVal value As Network.CHttp)
            Me.myHttp = value
        End Set
    End Property

    Public Property MailSend() As Network.CMailSend
        Get
            Return Me.myMailSend
        End Get
        Set(ByVal value As Network.CMailSend)
            Me.myMailSend = value
        End Set
    End Property

    Public Property MailReceive() As Network.CMailReceive
        Get
            Return Me.myMailReceive
        End Get
        Set(ByVal value As Network.CMailReceive)
            Me.myMailReceive = value
        End Set
    End Property

    Public Property Slp() As Network.CSlp
        Get
            Return Me.mySlp
        End Get
        Set(ByVal value As Network.CSlp)
            Me.mySlp = value
        End Set
    End Property

    Public Property Ldap() As Network.CLdap
        Get
            Return Me.myLdap
        End Get
        Set(ByVal value As Network.CLdap)
            Me.myLdap = value
        End Set
    End Property

    ''' <summary>
    ''' The setter keeps whatever the caller passes. If the caller still holds that same instance,
    ''' later changes on either side are seen by both until Copy is used to separate them.
    ''' </summary>
    Public Property Ssl() As Network.CSsl
        Get
            Return Me.mySsl
        End Get
        Set(ByVal value As Network.CSsl)
            Me.mySsl = value
        End Set
    End Property

    Public Property NetWare() As Network.CNetWare
        Get
            Return Me.myNetWare
        End Get
        Set(ByVal value As Network.CNetWare)
            Me.myNetWare = value
        End Set
    End Property

    Public Property AppleTalk() As Network.CAppleTalk
        Get
            Return Me.myAppleTalk
        End Get
        Set(ByVal value As Network.CAppleTalk)
            Me.myAppleTalk = value
        End Set
    End Property

    Public Property WindowsNetwork() As Network.CWindowsNetwork
        Get
            Return Me.myWindowsNetwork
        End Get
        Set(ByVal value As Network.CWindowsNetwork)
            Me.myWindowsNetwork = value
        End Set
    End Property

    Public Property Ftpd() As Network.CFtpd
        Get
            Return Me.myFtpd
        End Get
        Set(ByVal value As Network.CFtpd)
            Me.myFtpd = value
        End Set
    End Property

    Public Property OpenApiSetting() As Network.COpenAPISetting
        Get
            Return Me.myOpenApiSetting
        End Get
        Set(ByVal value As Network.COpenAPISetting)
            Me.myOpenApiSetting = value
        End Set
    End Property

    ''' <summary>
    ''' The property name here differs from the field name used in the summary tag. XmlSerializer
    ''' uses the property name, IPFiltering, as the element name.
    ''' </summary>
    Public Property IPFiltering() As Network.CIPFiltering
        Get
            Return Me.myIPFiltering
        End Get
        Set(ByVal value As Network.CIPFiltering)
            Me.myIPFiltering = value
        End Set
    End Property

    Public Property Ntp() As Network.CNtp
        Get
            Return Me.myNtp
        End Get
        Set(ByVal value As Network.CNtp)
            Me.myNtp = value
        End Set
    End Property

    Public Property TcpSocket() As Network.CTcpSocket
        Get
            Return Me.myTcpSocket
        End Get
        Set(ByVal value As Network.CTcpSocket)
            Me.myTcpSocket = value
        End Set
    End Property

    Public Property Bonjour() As Network.CBonjour
        Get
            Return Me.myBonjour
        End Get
        Set(ByVal value As Network.CBonjour)
            Me.myBonjour = value
        End Set
    End Property

    Public Property NetworkFax() As Network.CNetworkFax
        Get
            Return Me.myNetworkFax
        End Get
        Set(ByVal value As Network.CNetworkFax)
            Me.myNetworkFax = value
        End Set
    End Property

    Public Property MailReceiveSmtp() As Network.CMailReceiveSmtp
        Get
            Return Me.myMailReceiveSmtp
        End Get
        Set(ByVal value As Network.CMailReceiveSmtp)
            Me.myMailReceiveSmtp = value
        End Set
    End Property

    Public Property Smime() As Network.CSmimeSetting
        Get
            Return Me.mySmime
        End Get
        Set(ByVal value As Network.CSmimeSetting)
            Me.mySmime = value
        End Set
    End Property

    Public Property WebService() As Network.CWebServiceSetting
        Get
            Return Me.myWebService
        End Get
        Set(ByVal value As Network.CWebServiceSetting)
            Me.myWebService = value
        End Set
    End Property

    ''' <summary>
    ''' XmlElement makes the serialized element WebDavSetting instead of WebDav. The C# name of this
    ''' property can change without affecting stored XML, but changing the ElementName value breaks
    ''' reading of existing XML.
    ''' </summary>
    <XmlElement(ElementName:="WebDavSetting")> _
    Public Property WebDav() As Network.CWebDavSetting
        Get
            Return Me.myWebDav
        End Get
        Set(ByVal value As Network.CWebDavSetting)
            Me.myWebDav = value
        End Set
    End Property

    ''' <summary>
    ''' The name WebDavSever is used as the XML element name as it stands. Correcting its spelling
    ''' would stop XML written under this name from loading into the property, which would then keep
    ''' its constructor default. Its type is the only one taken from the Network.Parameter
    ''' namespace.
    ''' </summary>
    Public Property WebDavSever() As Network.Parameter.CWebDavServerSetting
        Get
            Return Me.myWebDavServer
        End Get
        Set(ByVal value As Network.Parameter.CWebDavServerSetting)
            Me.myWebDavServer = value
        End Set
    End Property

    Public Property Ieee8021x() As Network.CIeee8021x
        Get
            Return Me.myIeee8021x
        End Get
        Set(ByVal value As Network.CIeee8021x)
            Me.myIeee8021x = value
        End Set
    End Property

    Public Property CertificateVerification() As Network.CCertificateVerification
        Get
            Return Me.myCertificateVerification
        End Get
        Set(ByVal value As Network.CCertificateVerification)
            Me.myCertificateVerification = value
        End Set
    End Property

    Public Property BmlinksSetting() As Network.CBmlinksSetting
        Get
            Return Me.myBmlinksSetting
        End Get
        Set(ByVal value As Network.CBmlinksSetting)
            Me.myBmlinksSetting = value
        End Set
    End Property

    Public Property SsdpSetting() As Network.CSsdpSetting
        Get
            Return Me.mySsdpSetting
        End Get
        Set(ByVal value As Network.CSsdpSetting)
            Me.mySsdpSetting = value
        End Set
    End Property

    ''' <summary>
    ''' CDeviceFaxSetting is referenced without the Network prefix, so it is resolved from the
    ''' AdminSetting namespace or the imported one. It is a sibling setting kept inside the network
    ''' settings and is copied and compared like the other children.
    ''' </summary>
    Public Property DeviceFaxSetting() As CDeviceFaxSetting
        Get
            Return Me.myDeviceFaxSetting
        End Get
        Set(ByVal value As CDeviceFaxSetting)
            Me.myDeviceFaxSetting = value
        End Set
    End Property

    ''' <summary>
    ''' This and the next two properties have no XML attributes, so they serialize under their
    ''' property names like the other settings.
    ''' </summary>
    Public Property SingleSignOnDomain() As Network.CSingleSignOnDomain
        Get
            Return Me.mySingleSignOnDomain
        End Get
        Set(ByVal value As Network.CSingleSignOnDomain)
            Me.mySingleSignOnDomain = value
        End Set
    End Property

    Public Property SingleSignOnService() As Network.CSingleSignOnService
        Get
            Return Me.mySingleSignOnService
        End Get
        Set(ByVal value As Network.CSingleSignOnService)
            Me.mySingleSignOnService = value
        End Set
    End Property

    Public Property AndroidPanel() As Network.CAndroidPanel
        Get
            Return Me.myAndroidPanel
        End Get
        Set(ByVal value As Network.CAndroidPanel)
            Me.myAndroidPanel = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this value out of XML in both directions. After deserialization it holds
    ''' whatever the constructor left, which is the field initializer "true", whatever value the
    ''' source object had. Only Copy carries a different value over.
    ''' </summary>
    <XmlIgnore()> _
    Public Property PswcEnable() As String
        Get
            Return Me.myPswcEnable
        End Get
        Set(ByVal value As String)
            Me.myPswcEnable = value
        End Set
    End Property

#End Region

#Region "Constructor"

    ''' <summary>
    ''' XmlSerializer needs this public parameterless constructor. When reading XML, it creates the
    ''' object here and then replaces only the children that appear as elements. A child missing
    ''' from the XML therefore keeps the fresh default created below instead of becoming Nothing.
    ''' </summary>
    Public Sub New()

        ' Each child is created independently. No line depends on an earlier one, so the order
        ' here only mirrors the field list.
        Me.mySnmp = New Network.CSnmp
        Me.myTcpipGeneral = New Network.CTcpipGeneral
        Me.myLpr = New Network.CLpr
        Me.myRawPort = New Network.CRawPort
        Me.myIpp = New Network.CIpp
        Me.myFtpClient = New Network.CFtpClient
        Me.myHttp = New Network.CHttp
        Me.myMailSend = New Network.CMailSend
        Me.myMailReceive = New Network.CMailReceive
        Me.mySlp = New Network.CSlp
        Me.myLdap = New Network.CLdap
        Me.mySsl = New Network.CSsl
        Me.myNetWare = New Network.CNetWare
        Me.myAppleTalk = New Network.CAppleTalk
        Me.myWindowsNetwork = New Network.CWindowsNetwork
        Me.myFtpd = New Network.CFtpd
        Me.myOpenApiSetting = New Network.COpenAPISetting
        Me.myIPFiltering = New Network.CIPFiltering
        Me.myNtp = New Network.CNtp
        Me.myTcpSocket = New Network.CTcpSocket
        Me.myBonjour = New Network.CBonjour
        Me.myNetworkFax = New Network.CNetworkFax
        Me.myMailReceiveSmtp = New Network.CMailReceiveSmtp
        Me.mySmime = New Network.CSmimeSetting
        Me.myWebService = New Network.CWebServiceSetting
        Me.myWebDav = New Network.CWebDavSetting
        Me.myWebDavServer = New Network.Parameter.CWebDavServerSetting
        Me.myIeee8021x = New Network.CIeee8021x
        Me.myCertificateVerification = New Network.CCertificateVerification
        Me.myBmlinksSetting = New Network.CBmlinksSetting
        Me.mySsdpSetting = New Network.CSsdpSetting

        ' These four objects are created last, matching the order they take in Copy and Equals.
        Me.myDeviceFaxSetting = New CDeviceFaxSetting
        Me.mySingleSignOnDomain = New Network.CSingleSignOnDomain
        Me.mySingleSignOnService = New Network.CSingleSignOnService
        Me.myAndroidPanel = New Network.CAndroidPanel

    End Sub

#End Region


#Region "Method"

#Region "Copy"
    ''' <summary>
    ''' The new instance's constructor first creates defaults for every child, and each one is then
    ''' replaced by the Copy result of this object's child. Each copied child is a separate instance
    ''' from this object's child, as far as that child's own Copy provides.
    ''' </summary>
    Public Function Copy() As CDeviceNetworkSetting

        Dim myDeviceNetworkSetting As New CDeviceNetworkSetting
        With myDeviceNetworkSetting
            ' A Nothing child on this object throws at its line. The partly filled copy is then
            ' discarded and the exception reaches the caller.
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
            ' The misspelled property name is used on both sides, so this line follows the
            ' WebDavSever property and must change with it.
            .WebDavSever = Me.WebDavSever.Copy
            .Ieee8021x = Me.Ieee8021x.Copy
            .CertificateVerification = Me.CertificateVerification.Copy
            .BmlinksSetting = Me.BmlinksSetting.Copy
            .SsdpSetting = Me.SsdpSetting.Copy

            ' The fax setting is copied through its own Copy like the network children, even
            ' though its type sits outside the Network namespace.
            .DeviceFaxSetting = Me.DeviceFaxSetting.Copy
            .SingleSignOnDomain = Me.SingleSignOnDomain.Copy
            .SingleSignOnService = Me.SingleSignOnService.Copy
            .AndroidPanel = Me.AndroidPanel.Copy

            ' The string is assigned directly without a Copy call. This is sufficient because .NET
            ' strings are immutable, so neither object can change the shared text. This is the
            ' only way a value other than "true" survives into a new instance, since XML never
            ' carries it.
            .PswcEnable = Me.PswcEnable

        End With
        ' The returned object compares equal to this one through the Equals below, as long as each
        ' child's Copy and Equals agree with each other.
        Return myDeviceNetworkSetting

    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' This is an Overloads version, not an override of Object.Equals. It runs only when the
    ''' argument's static type is CDeviceNetworkSetting. Collections, dictionaries and calls typed
    ''' as Object still use Object.Equals and GetHashCode, which compare by reference.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean

        ' objInfo must not be Nothing. The first member access through the With block would throw
        ' a NullReferenceException instead of returning False.
        With objInfo
            ' The checks run in field order and return on the first mismatch. For example, if Snmp
            ' and TcpipGeneral match but Lpr differs, the method returns False after three
            ' comparisons and never looks at the remaining children.
            If Me.Snmp.Equals(.Snmp) = False Then
                Return False
            End If

            If Me.TcpipGeneral.Equals(.TcpipGeneral) = False Then
                Return False
            End If

            If Me.Lpr.Equals(.Lpr) = False Then
                Return False
            End If

            ' Each child decides equality through its own Equals. What counts as equal here
            ' depends entirely on those member-by-member rules.
            If Me.RawPort.Equals(.RawPort) = False Then
                Return False
            End If

            If Me.Ipp.Equals(.Ipp) = False Then
                Return False
            End If

            If Me.FtpClient.Equals(.FtpClient) = False Then
                Return False
            End If

            If Me.Http.Equals(.Http) = False Then
                Return False
            End If

            If Me.MailSend.Equals(.MailSend) = False Then
                Return False
            End If

            If Me.MailReceive.Equals(.MailReceive) = False Then
                Return False
            End If

            If Me.Slp.Equals(.Slp) = False Then
                Return False
            End If

            If Me.Ldap.Equals(.Ldap) = False Then
                Return False
            End If

            If Me.Ssl.Equals(.Ssl) = False Then
                Return False
            End If

            If Me.NetWare.Equals(.NetWare) = False Then
                Return False
            End If

            If Me.AppleTalk.Equals(.AppleTalk) = False Then
                Return False
            End If

            If Me.WindowsNetwork.Equals(.WindowsNetwork) = False Then
                Return False
            End If

            If Me.Ftpd.Equals(.Ftpd) = False Then
                Return False
            End If

            If Me.OpenApiSetting.Equals(.OpenApiSetting) = False Then
                Return False
            End If

            ' A Nothing child on either side can still throw here instead of returning False.
            ' Whether it throws depends on whether the child's own Equals accepts Nothing.
            If Me.IPFiltering.Equals(.IPFiltering) = False Then
                Return False
            End If

            If Me.Ntp.Equals(.Ntp) = False Then
                Return False
            End If

            If Me.TcpSocket.Equals(.TcpSocket) = False Then
                Return False
            End If

            If Me.Bonjour.Equals(.Bonjour) = False Then
                Return False
            End If

            If Me.NetworkFax.Equals(.NetworkFax) = False Then
                Return False
            End If

            If Me.MailReceiveSmtp.Equals(.MailReceiveSmtp) = False Then
                Return False
            End If

            If Me.Smime.Equals(.Smime) = False Then
                Return False
            End If

            If Me.WebService.Equals(.WebService) = False Then
                Return False
            End If

            If Me.WebDav.Equals(.WebDav) = False Then
                Return False
            End If

            ' Like Copy, this check uses the WebDavSever name and must be kept in step with that
            ' property.
            If Me.WebDavSever.Equals(.WebDavSever) = False Then
                Return False
            End If

            If Me.Ieee8021x.Equals(.Ieee8021x) = False Then
                Return False
            End If

            If Me.CertificateVerification.Equals(.CertificateVerification) = False Then
                Return False
            End If

            If Me.BmlinksSetting.Equals(.BmlinksSetting) = False Then
                Return False
            End If

            If Me.SsdpSetting.Equals(.SsdpSetting) = False Then
                Return False
            End If

            ' The fax setting and the three following children are compared after all the network
            ' children. A difference in them is found only when every earlier check has passed.
            If Me.DeviceFaxSetting.Equals(.DeviceFaxSetting) = False Then
                Return False
            End If

            If Me.SingleSignOnDomain.Equals(.SingleSignOnDomain) = False Then
                Return False
            End If

            If Me.SingleSignOnService.Equals(.SingleSignOnService) = False Then
                Return False
            End If

            If Me.AndroidPanel.Equals(.AndroidPanel) = False Then
                Return False
            End If

            ' String.Equals(String) is ordinal and case-sensitive, so "true" and "True" are
            ' unequal. Me.PswcEnable being Nothing throws. A Nothing value on objInfo alone
            ' returns False.
            If Me.PswcEnable.Equals(.PswcEnable) = False Then
                Return False
            End If

        End With

        ' This line is reached only after all 36 checks pass: 35 child objects compared by their
        ' own Equals, plus the PswcEnable string.
        Return True

    End Function
#End Region

#End Region

End Class

End Namespace
