' Groups a device's network administration settings into one object, holding one child settings
' object per protocol or service plus a single string flag, PswcEnable. Every child field is
' created by its initializer, so a new instance already holds a default object for each, and no
' property returns Nothing unless a caller assigns Nothing. Callers read and replace children
' through plain property pairs that do no checking. Copy duplicates the object by calling each
' child's own Copy, and Equals walks the same children in the same order. The
' System.Xml.Serialization import supplies the attributes that rename the WebDav element and keep
' PswcEnable out of XML.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network

Namespace AdminSetting
    Public Class CDeviceNetworkSetting
        ''' <summary>
        ''' Each field is built by its initializer whenever the class is constructed, including when
        ''' XmlSerializer creates an instance through the parameterless constructor. An element
        ''' missing from the XML therefore leaves that child at its default object rather than
        ''' Nothing.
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
        Private myBonjour As New CBonjour
        Private myNetworkFax As New CNetworkFax
        Private myMailReceiveSmtp As New CMailReceiveSmtp
        Private mySmime As New CSmimeSetting
        Private myWebService As New CWebServiceSetting
        ''' <summary>
        ''' WebDAV
        ''' </summary>
        Private myWebDav As New CWebDavSetting
        ''' <summary>
        ''' WebDav Server
        ''' </summary>
        Private myWebDavServer As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CWebDavServerSetting
        ''' <summary>
        ''' IEEE802.1X
        ''' </summary>
        Private myIeee8021x As New CIeee8021x
        ''' <summary>
        ''' CertificateVerification
        ''' </summary>
        Private myCertificateVerification As New CCertificateVerification
        ''' <summary>
        ''' BmlinksSetting
        ''' </summary>
        Private myBmlinksSetting As New CBmlinksSetting
        Private mySsdpSetting As New CSsdpSetting
        Private myDeviceFaxSetting As New CDeviceFaxSetting
        Private mySingleSignOnDomain As New CSingleSignOnDomain
        Private mySingleSignOnService As New CSingleSignOnService
        Private myAndroidPanel As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CAndroidPanel
        ''' <summary>
        ''' Held as a String, not a Boolean, with the text "true" as its default. The property is
        ''' marked XmlIgnore, so XmlSerializer never writes or reads it. A deserialized instance
        ''' always carries "true" until code sets it, and any other value set before serializing is
        ''' lost on the round trip.
        ''' </summary>
        Private myPswcEnable As String = "true"

        ''' <summary>
        ''' Like every property below, the setter stores the reference it is given without any
        ''' check. Assigning Nothing is accepted here, but Copy and Equals then throw a
        ''' NullReferenceException when they reach this child.
        ''' </summary>
        Public Property Snmp() As CSnmp
            Set(ByVal value As CSnmp)
                Me.mySnmp = value
            End Set
            Get
                Return Me.mySnmp
            End Get
        End Property

        Public Property TcpipGeneral() As CTcpipGeneral
            Set(ByVal value As CTcpipGeneral)
                Me.myTcpipGeneral = value
            End Set
            Get
                Return Me.myTcpipGeneral
            End Get
        End Property

        Public Property Lpr() As CLpr
            Set(ByVal value As CLpr)
                Me.myLpr = value
            End Set
            Get
                Return Me.myLpr
            End Get
        End Property

        Public Property RawPort() As CRawPort
            Set(ByVal value As CRawPort)
                Me.myRawPort = value
            End Set
            Get
                Return Me.myRawPort
            End Get
        End Property


        Public Property Ipp() As CIpp
            Set(ByVal value As CIpp)
                Me.myIpp = value
            End Set
            Get
                Return Me.myIpp
            End Get
        End Property

        Public Property FtpClient() As CFtpClient
            Set(ByVal value As CFtpClient)
                Me.myFtpClient = value
            End Set
            Get
                Return Me.myFtpClient
            End Get
        End Property

        Public Property Http() As CHttp
            Set(ByVal value As CHttp)
                Me.myHttp = value
            End Set
            Get
                Return Me.myHttp
            End Get
        End Property

        Public Property MailSend() As CMailSend
            Set(ByVal value As CMailSend)
                Me.myMailSend = value
            End Set
            Get
                Return Me.myMailSend
            End Get
        End Property

        Public Property MailReceive() As CMailReceive
            Set(ByVal value As CMailReceive)
                Me.myMailReceive = value
            End Set
            Get
                Return Me.myMailReceive
            End Get
        End Property

        Public Property Slp() As CSlp
            Set(ByVal value As CSlp)
                Me.mySlp = value
            End Set
            Get
                Return Me.mySlp
            End Get
        End Property

        Public Property Ldap() As CLdap
            Set(ByVal value As CLdap)
                Me.myLdap = value
            End Set
            Get
                Return Me.myLdap
            End Get
        End Property

        Public Property Ssl() As CSsl
            Set(ByVal value As CSsl)
                Me.mySsl = value
            End Set
            Get
                Return Me.mySsl
            End Get
        End Property

        Public Property WindowsNetwork() As CWindowsNetwork
            Set(ByVal value As CWindowsNetwork)
                Me.myWindowsNetwork = value
            End Set
            Get
                Return Me.myWindowsNetwork
            End Get
        End Property

        Public Property Ftpd() As CFtpd
            Set(ByVal value As CFtpd)
                Me.myFtpd = value
            End Set
            Get
                Return Me.myFtpd
            End Get
        End Property

        Public Property OpenApiSetting() As COpenAPISetting
            Set(ByVal value As COpenAPISetting)
                Me.myOpenApiSetting = value
            End Set
            Get
                Return Me.myOpenApiSetting
            End Get
        End Property

        Public Property IPFiltering() As CIPFiltering
            Set(ByVal value As CIPFiltering)
                Me.myIPFiltering = value
            End Set
            Get
                Return Me.myIPFiltering
            End Get
        End Property

        Public Property Ntp() As CNtp
            Set(ByVal value As CNtp)
                Me.myNtp = value
            End Set
            Get
                Return Me.myNtp
            End Get
        End Property

        Public Property TcpSocket() As CTcpSocket
            Set(ByVal value As CTcpSocket)
                Me.myTcpSocket = value
            End Set
            Get
                Return Me.myTcpSocket
            End Get
        End Property

        Public Property Bonjour() As CBonjour
            Set(ByVal value As CBonjour)
                Me.myBonjour = value
            End Set
            Get
                Return Me.myBonjour
            End Get
        End Property

        Public Property NetworkFax() As CNetworkFax
            Set(ByVal value As CNetworkFax)
                Me.myNetworkFax = value
            End Set
            Get
                Return Me.myNetworkFax
            End Get
        End Property

        Public Property MailReceiveSmtp() As CMailReceiveSmtp
            Set(ByVal value As CMailReceiveSmtp)
                Me.myMailReceiveSmtp = value
            End Set
            Get
                Return Me.myMailReceiveSmtp
            End Get
        End Property

        Public Property Smime() As CSmimeSetting
            Set(ByVal value As CSmimeSetting)
                Me.mySmime = value
            End Set
            Get
                Return Me.mySmime
            End Get
        End Property

        Public Property WebService() As CWebServiceSetting
            Set(ByVal value As CWebServiceSetting)
                Me.myWebService = value
            End Set
            Get
                Return Me.myWebService
            End Get
        End Property

        ''' <summary>
        ''' XmlElement renames the serialized element to WebDavSetting, so XML written or read
        ''' through this class uses that name rather than the property name WebDav. Renaming the
        ''' property alone would not change the XML.
        ''' </summary>
        <XmlElement(ElementName:="WebDavSetting")> _
        Public Property WebDav() As CWebDavSetting
            Set(ByVal value As CWebDavSetting)
                Me.myWebDav = value
            End Set
            Get
                Return Me.myWebDav
            End Get
        End Property

        ''' <summary>
        ''' No attribute applies here, so XmlSerializer uses the property name as it stands,
        ''' WebDavSever, as the element name. Renaming the property would change the XML element
        ''' name, and documents written with the current name would no longer fill this child on
        ''' deserialization.
        ''' </summary>
        Public Property WebDavSever() As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CWebDavServerSetting
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CWebDavServerSetting)
                Me.myWebDavServer = value
            End Set
            Get
                Return Me.myWebDavServer
            End Get
        End Property

        ''' <summary>
        ''' get/set Ieee8021x.
        ''' </summary>
        Public Property Ieee8021x() As CIeee8021x
            Set(ByVal value As CIeee8021x)
                Me.myIeee8021x = value
            End Set
            Get
                Return Me.myIeee8021x
            End Get
        End Property

        ''' <summary>
        ''' get/set CertificateVerification.
        ''' </summary>
        Public Property CertificateVerification() As CCertificateVerification
            Set(ByVal value As CCertificateVerification)
                Me.myCertificateVerification = value
            End Set
            Get
                Return Me.myCertificateVerification
            End Get
        End Property

        Public Property BmlinksSetting() As CBmlinksSetting
            Set(ByVal value As CBmlinksSetting)
                Me.myBmlinksSetting = value
            End Set
            Get
                Return Me.myBmlinksSetting
            End Get
        End Property

        Public Property SsdpSetting() As CSsdpSetting
            Set(ByVal value As CSsdpSetting)
                Me.mySsdpSetting = value
            End Set
            Get
                Return Me.mySsdpSetting
            End Get
        End Property

        Public Property DeviceFaxSetting() As CDeviceFaxSetting
            Set(ByVal value As CDeviceFaxSetting)
                Me.myDeviceFaxSetting = value
            End Set
            Get
                Return Me.myDeviceFaxSetting
            End Get
        End Property

        Public Property SingleSignOnDomain() As CSingleSignOnDomain
            Set(ByVal value As CSingleSignOnDomain)
                Me.mySingleSignOnDomain = value
            End Set
            Get
                Return Me.mySingleSignOnDomain
            End Get
        End Property

        Public Property SingleSignOnService() As CSingleSignOnService
            Set(ByVal value As CSingleSignOnService)
                Me.mySingleSignOnService = value
            End Set
            Get
                Return Me.mySingleSignOnService
            End Get
        End Property

        ''' <summary>
        ''' AndroidPanel.
        ''' </summary>
        Public Property AndroidPanel() As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CAndroidPanel
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CAndroidPanel)
                Me.myAndroidPanel = value
            End Set
            Get
                Return Me.myAndroidPanel
            End Get
        End Property

        ''' <summary>
        ''' PswcEnable.
        ''' </summary>
        <XmlIgnore()> _
        Public Property PswcEnable() As String
            Set(ByVal value As String)
                ' The value is stored exactly as given. Equals later compares it with
                ' String.Equals, which is ordinal and case-sensitive, so "True" and "true" count
                ' as different.
                Me.myPswcEnable = value
            End Set
            Get
                Return Me.myPswcEnable
            End Get
        End Property

        ''' <summary>
        ''' Builds a new instance and replaces each of its default children with the object returned
        ''' by the matching child's Copy. The result holds whatever those Copy methods return, not
        ''' the references held by this instance.
        ''' </summary>
        Public Function Copy() As CDeviceNetworkSetting
            ' The New call already builds a full set of default children and the "true" flag.
            ' Every one of them is overwritten below, so they serve only as placeholders.
            Dim objCopy As New CDeviceNetworkSetting

            ' Each line reads the child through its property and calls Copy on it. A child that
            ' was set to Nothing raises a NullReferenceException here, and no partial copy is
            ' returned.
            objCopy.Snmp = Me.Snmp.Copy
            objCopy.TcpipGeneral = Me.TcpipGeneral.Copy
            objCopy.Lpr = Me.Lpr.Copy
            objCopy.RawPort = Me.RawPort.Copy
            objCopy.Ipp = Me.Ipp.Copy
            objCopy.FtpClient = Me.FtpClient.Copy
            objCopy.Http = Me.Http.Copy
            objCopy.MailSend = Me.MailSend.Copy
            objCopy.MailReceive = Me.MailReceive.Copy
            objCopy.Slp = Me.Slp.Copy
            objCopy.Ldap = Me.Ldap.Copy
            objCopy.Ssl = Me.Ssl.Copy
            objCopy.WindowsNetwork = Me.WindowsNetwork.Copy
            objCopy.Ftpd = Me.Ftpd.Copy
            objCopy.OpenApiSetting = Me.OpenApiSetting.Copy
            objCopy.IPFiltering = Me.IPFiltering.Copy
            objCopy.Ntp = Me.Ntp.Copy
            objCopy.TcpSocket = Me.TcpSocket.Copy
            objCopy.Bonjour = Me.Bonjour.Copy
            objCopy.NetworkFax = Me.NetworkFax.Copy
            objCopy.MailReceiveSmtp = Me.MailReceiveSmtp.Copy
            objCopy.Smime = Me.Smime.Copy
            objCopy.WebService = Me.WebService.Copy
            objCopy.WebDav = Me.WebDav.Copy
            objCopy.WebDavSever = Me.WebDavSever.Copy
            objCopy.Ieee8021x = Me.Ieee8021x.Copy
            objCopy.CertificateVerification = Me.CertificateVerification.Copy
            objCopy.BmlinksSetting = Me.BmlinksSetting.Copy
            objCopy.SsdpSetting = Me.SsdpSetting.Copy
            objCopy.DeviceFaxSetting = Me.DeviceFaxSetting.Copy
            objCopy.SingleSignOnDomain = Me.SingleSignOnDomain.Copy
            objCopy.SingleSignOnService = Me.SingleSignOnService.Copy
            objCopy.AndroidPanel = Me.AndroidPanel.Copy
            ' Strings are immutable in .NET, so sharing the same string reference still gives the
            ' copy an independent value. Later changes to either object's PswcEnable do not affect
            ' the other.
            objCopy.PswcEnable = Me.PswcEnable

            ' Any new child field must also be assigned above. Otherwise the copy keeps the
            ' default object from New instead of this instance's value.
            Return objCopy
        End Function

        ''' <summary>
        ''' Declared Overloads with a CDeviceNetworkSetting parameter, so it runs only when the
        ''' argument's static type is this class. A call through an Object-typed reference, such as
        ''' the default comparer used by generic collections, uses the inherited Object.Equals,
        ''' which compares references.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
            ' The With block dereferences objInfo on the first check. Passing Nothing therefore
            ' throws a NullReferenceException rather than returning False.
            With objInfo
                ' Checks run in the same order as Copy and return False at the first child whose
                ' own Equals reports a difference, leaving later children unexamined. For example,
                ' if only Lpr differs, the Snmp and TcpipGeneral checks pass and the method
                ' returns at the Lpr check without comparing RawPort or anything after it. A child
                ' set to Nothing on this side throws when its Equals is called.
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
                ' PswcEnable is compared here even though it is excluded from XML. Two instances
                ' can therefore serialize to identical XML yet compare unequal when one holds a
                ' value other than "true".
                If Not Me.PswcEnable.Equals(.PswcEnable) Then Return False
            End With
            ' Reached only when every child and the PswcEnable string matched. Adding a new child
            ' field also needs a check above, or differences in it will go unnoticed.
            Return True
        End Function
    End Class
End Namespace
