' Holds one device's network administration settings as a set of per-protocol setting objects and
' supports XML serialization, cloning and comparison of the whole set. Each protocol group lives
' in its own private field, is created when the object is built, and is exposed through a
' read/write property. When the object goes through XmlSerializer, each property becomes an
' element named after the property unless an attribute says otherwise. Copy builds a new instance
' by asking every part to copy itself, and Equals walks the parts in a fixed order and stops at
' the first one whose own Equals reports a difference. PswcEnable is the one plain string value,
' and it is kept out of the XML, so it moves only through code such as Copy and Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.Parameter
Namespace AdminSetting
    Public Class CDeviceNetworkSetting
        ''' <summary>
        ''' Every part is created eagerly here, so a newly constructed object has a non-Nothing
        ''' instance in each slot. When XmlSerializer reads XML that lacks some of these elements,
        ''' it leaves these defaults in place. Copy and Equals depend on this because they call a
        ''' method on every part without checking for Nothing first.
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
        Private myDeviceFaxSetting As New CDeviceFaxSetting
        Private mySingleSignOnDomain As New CSingleSignOnDomain
        Private mySingleSignOnService As New CSingleSignOnService
        Private myAndroidPanel As New CAndroidPanel

        ''' <summary>
        ''' Each setter stores the given reference as it is, so afterwards the caller and this
        ''' object share the same part and a change through either one is seen by both. Call Copy on
        ''' the part first when an independent value is needed. Nothing is accepted here, but Copy
        ''' and Equals would then fail with a NullReferenceException when they reach that part.
        ''' </summary>
        Public Property Snmp As CSnmp
            Set(value As CSnmp)
                mySnmp = value
            End Set
            Get
                Return mySnmp
            End Get
        End Property
        Public Property TcpipGeneral As CTcpipGeneral
            Set(value As CTcpipGeneral)
                myTcpipGeneral = value
            End Set
            Get
                Return myTcpipGeneral
            End Get
        End Property
        Public Property Lpr As CLpr
            Set(value As CLpr)
                myLpr = value
            End Set
            Get
                Return myLpr
            End Get
        End Property
        Public Property RawPort As CRawPort
            Set(value As CRawPort)
                myRawPort = value
            End Set
            Get
                Return myRawPort
            End Get
        End Property
        Public Property Ipp As CIpp
            Set(value As CIpp)
                myIpp = value
            End Set
            Get
                Return myIpp
            End Get
        End Property
        Public Property FtpClient As CFtpClient
            Set(value As CFtpClient)
                myFtpClient = value
            End Set
            Get
                Return myFtpClient
            End Get
        End Property
        Public Property Http As CHttp
            Set(value As CHttp)
                myHttp = value
            End Set
            Get
                Return myHttp
            End Get
        End Property
        Public Property MailSend As CMailSend
            Set(value As CMailSend)
                myMailSend = value
            End Set
            Get
                Return myMailSend
            End Get
        End Property
        Public Property MailReceive As CMailReceive
            Set(value As CMailReceive)
                myMailReceive = value
            End Set
            Get
                Return myMailReceive
            End Get
        End Property
        Public Property Slp As CSlp
            Set(value As CSlp)
                mySlp = value
            End Set
            Get
                Return mySlp
            End Get
        End Property
        Public Property Ldap As CLdap
            Set(value As CLdap)
                myLdap = value
            End Set
            Get
                Return myLdap
            End Get
        End Property
        Public Property Ssl As CSsl
            Set(value As CSsl)
                mySsl = value
            End Set
            Get
                Return mySsl
            End Get
        End Property
        Public Property NetWare As CNetWare
            Set(value As CNetWare)
                myNetWare = value
            End Set
            Get
                Return myNetWare
            End Get
        End Property
        Public Property AppleTalk As CAppleTalk
            Set(value As CAppleTalk)
                myAppleTalk = value
            End Set
            Get
                Return myAppleTalk
            End Get
        End Property
        Public Property WindowsNetwork As CWindowsNetwork
            Set(value As CWindowsNetwork)
                myWindowsNetwork = value
            End Set
            Get
                Return myWindowsNetwork
            End Get
        End Property
        Public Property Ftpd As CFtpd
            Set(value As CFtpd)
                myFtpd = value
            End Set
            Get
                Return myFtpd
            End Get
        End Property
        Public Property OpenApiSetting As COpenAPISetting
            Set(value As COpenAPISetting)
                myOpenApiSetting = value
            End Set
            Get
                Return myOpenApiSetting
            End Get
        End Property
        Public Property IPFiltering As CIPFiltering
            Set(value As CIPFiltering)
                myIPFiltering = value
            End Set
            Get
                Return myIPFiltering
            End Get
        End Property
        Public Property Ntp As CNtp
            Set(value As CNtp)
                myNtp = value
            End Set
            Get
                Return myNtp
            End Get
        End Property
        Public Property TcpSocket As CTcpSocket
            Set(value As CTcpSocket)
                myTcpSocket = value
            End Set
            Get
                Return myTcpSocket
            End Get
        End Property
        Public Property Bonjour As CBonjour
            Set(value As CBonjour)
                myBonjour = value
            End Set
            Get
                Return myBonjour
            End Get
        End Property
        Public Property NetworkFax As CNetworkFax
            Set(value As CNetworkFax)
                myNetworkFax = value
            End Set
            Get
                Return myNetworkFax
            End Get
        End Property
        Public Property MailReceiveSmtp As CMailReceiveSmtp
            Set(value As CMailReceiveSmtp)
                myMailReceiveSmtp = value
            End Set
            Get
                Return myMailReceiveSmtp
            End Get
        End Property
        Public Property Smime As CSmimeSetting
            Set(value As CSmimeSetting)
                mySmime = value
            End Set
            Get
                Return mySmime
            End Get
        End Property

        Public Property WebService As CWebServiceSetting
            Set(value As CWebServiceSetting)
                myWebService = value
            End Set
            Get
                Return myWebService
            End Get
        End Property
        ''' <summary>
        ''' The attribute writes and reads this part under the element name WebDavSetting instead of
        ''' the property name WebDav. Changing the ElementName breaks round-tripping of XML that was
        ''' written before the change.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="WebDavSetting")> _
        Public Property WebDav As CWebDavSetting
            Set(value As CWebDavSetting)
                myWebDav = value
            End Set
            Get
                Return myWebDav
            End Get
        End Property

        ''' <summary>
        ''' No attribute is present, so the XML element takes the property name exactly as spelled,
        ''' WebDavSever. Renaming the property therefore changes the element name, and stored XML
        ''' would no longer fill this part, which would keep its default instance.
        ''' </summary>
        Public Property WebDavSever As CWebDavServerSetting
            Set(value As CWebDavServerSetting)
                myWebDavServer = value
            End Set
            Get
                Return myWebDavServer
            End Get
        End Property
        '2012/07/04 x509 Start
        Public Property Ieee8021x As CIeee8021x
            Set(value As CIeee8021x)
                myIeee8021x = value
            End Set
            Get
                Return myIeee8021x
            End Get
        End Property
        '2012/07/04 x509 End

        '2013/05/16 start
        Public Property CertificateVerification As CCertificateVerification
            Set(value As CCertificateVerification)
                myCertificateVerification = value
            End Set
            Get
                Return myCertificateVerification
            End Get
        End Property
        '2013/05/16 end

        '2017/07/04 bmlinks start
        Public Property BmlinksSetting As CBmlinksSetting
            Set(value As CBmlinksSetting)
                myBmlinksSetting = value
            End Set
            Get
                Return myBmlinksSetting
            End Get
        End Property
        '2017/07/04 bmlinks end

        '2019/01/14 SSDP setting Start
        Public Property SsdpSetting As CSsdpSetting
            Set(value As CSsdpSetting)
                mySsdpSetting = value
            End Set
            Get
                Return mySsdpSetting
            End Get
        End Property
        '2019/01/14 SSDP setting End

        Public Property DeviceFaxSetting As CDeviceFaxSetting
            Set(value As CDeviceFaxSetting)
                myDeviceFaxSetting = value
            End Set
            Get
                Return myDeviceFaxSetting
            End Get
        End Property

        Public Property SingleSignOnDomain As CSingleSignOnDomain
            Set(value As CSingleSignOnDomain)
                mySingleSignOnDomain = value
            End Set
            Get
                Return mySingleSignOnDomain
            End Get
        End Property

        Public Property SingleSignOnService As CSingleSignOnService
            Set(value As CSingleSignOnService)
                mySingleSignOnService = value
            End Set
            Get
                Return mySingleSignOnService
            End Get
        End Property

        Public Property AndroidPanel As CAndroidPanel
            Set(value As CAndroidPanel)
                myAndroidPanel = value
            End Set
            Get
                Return myAndroidPanel
            End Get
        End Property
        '******************* pswcEnable Start***************************
        Private myPswcEnable As String = "true"
        ''' <summary>
        ''' XmlIgnore keeps this value out of serialized XML. An object read back from XML therefore
        ''' carries the field default "true", whatever value was set before it was written. Only
        ''' in-memory operations such as Copy and Equals carry the real value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property PswcEnable As String
            Get
                Return myPswcEnable
            End Get
            Set(value As String)
                myPswcEnable = value
            End Set
        End Property
        '******************* pswcEnable End***************************

        Public Function Copy() As CDeviceNetworkSetting
            ' Builds the clone by assigning the result of each part's own Copy to the matching
            ' property of a fresh instance. How deep the clone goes, and whether it shares
            ' anything with the source, depends on each part's Copy method. The parts created by
            ' the New constructor are replaced at once, so those initial instances are discarded.
            Dim Ret As New CDeviceNetworkSetting
            With Ret
                ' The assignments do not depend on each other, so their order has no effect. Any
                ' part set to Nothing on the source raises an exception at its line, and no partly
                ' built clone is returned.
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
                .WebDavSever = Me.WebDavSever.Copy
                .Ieee8021x = Me.Ieee8021x.Copy
                .CertificateVerification = Me.CertificateVerification.Copy
                '2018/07/13 BMlinks start
                .BmlinksSetting = Me.BmlinksSetting.Copy
                '2018/07/13 BMlinks end
                '2019/01/14 SSDP setting Start
                .SsdpSetting = Me.SsdpSetting.Copy
                '2019/01/14 SSDP setting End
                .DeviceFaxSetting = Me.myDeviceFaxSetting.Copy
                .SingleSignOnDomain = Me.SingleSignOnDomain.Copy
                .SingleSignOnService = Me.SingleSignOnService.Copy
                .AndroidPanel = Me.AndroidPanel.Copy
                ' Strings are immutable, so sharing the same string reference gives the clone an
                ' independent value without an explicit copy.
                .PswcEnable = Me.PswcEnable
            End With
            ' A part added later must be given a line here and a check in Equals. Otherwise the
            ' clone would keep a default instance for that part, and Equals would not notice that
            ' the two objects differ.
            Return Ret
        End Function
        '2012/04/18 add for the BI Resolve #24 Start
        Public Function Equals(objInfo As CDeviceNetworkSetting) As Boolean
            ' This is a separate overload that takes a CDeviceNetworkSetting; it leaves the
            ' inherited Equals(Object) unchanged. Only calls whose argument is typed as this class
            ' reach it, and comparisons made through Object, such as List.Contains, still use the
            ' inherited method. A Nothing argument throws at the first check, because each check
            ' reads a member of objInfo.
            With objInfo
                ' The checks run in field order and return at the first mismatch. For example, if
                ' only Snmp differs, the method returns False here and no later part is compared.
                ' If only AndroidPanel differs, every earlier check passes and the method returns
                ' False at the AndroidPanel check. Each part's own Equals decides what counts as
                ' equal for that part.
                If Not Me.Snmp.Equals(.Snmp) Then
                    Return False
                End If
                If Not Me.TcpipGeneral.Equals(.TcpipGeneral) Then
                    Return False
                End If
                If Not Me.Lpr.Equals(.Lpr) Then
                    Return False
                End If
                If Not Me.RawPort.Equals(.RawPort) Then
                    Return False
                End If
                If Not Me.Ipp.Equals(.Ipp) Then
                    Return False
                End If
                If Not Me.FtpClient.Equals(.FtpClient) Then
                    Return False
                End If
                If Not Me.Http.Equals(.Http) Then
                    Return False
                End If
                If Not Me.MailSend.Equals(.MailSend) Then
                    Return False
                End If
                If Not Me.MailReceive.Equals(.MailReceive) Then
                    Return False
                End If
                If Not Me.Slp.Equals(.Slp) Then
                    Return False
                End If
                If Not Me.Ldap.Equals(.Ldap) Then
                    Return False
                End If
                If Not Me.Ssl.Equals(.Ssl) Then
                    Return False
                End If
                If Not Me.NetWare.Equals(.NetWare) Then
                    Return False
                End If
                If Not Me.AppleTalk.Equals(.AppleTalk) Then
                    Return False
                End If
                If Not Me.WindowsNetwork.Equals(.WindowsNetwork) Then
                    Return False
                End If
                If Not Me.Ftpd.Equals(.Ftpd) Then
                    Return False
                End If
                If Not Me.OpenApiSetting.Equals(.OpenApiSetting) Then
                    Return False
                End If
                If Not Me.IPFiltering.Equals(.IPFiltering) Then
                    Return False
                End If
                If Not Me.Ntp.Equals(.Ntp) Then
                    Return False
                End If
                If Not Me.TcpSocket.Equals(.TcpSocket) Then
                    Return False
                End If
                If Not Me.Bonjour.Equals(.Bonjour) Then
                    Return False
                End If
                If Not Me.NetworkFax.Equals(.NetworkFax) Then
                    Return False
                End If
                If Not Me.MailReceiveSmtp.Equals(.MailReceiveSmtp) Then
                    Return False
                End If
                If Not Me.Smime.Equals(.Smime) Then
                    Return False
                End If
                If Not Me.WebService.Equals(.WebService) Then
                    Return False
                End If
                If Not Me.WebDav.Equals(.WebDav) Then
                    Return False
                End If
                If Not Me.WebDavSever.Equals(.WebDavSever) Then
                    Return False
                End If
                If Not Me.Ieee8021x.Equals(.Ieee8021x) Then
                    Return False
                End If
                If Not Me.CertificateVerification.Equals(.CertificateVerification) Then
                    Return False
                End If
                If Not Me.BmlinksSetting.Equals(.BmlinksSetting) Then
                    Return False
                End If
                If Not Me.SsdpSetting.Equals(.SsdpSetting) Then
                    Return False
                End If
                ' The private field of the other instance can be read here because the code runs
                ' inside the same class. It holds the same reference that the DeviceFaxSetting
                ' property returns.
                If Not Me.myDeviceFaxSetting.Equals(.myDeviceFaxSetting) Then
                    Return False
                End If
                If Not Me.SingleSignOnDomain.Equals(.SingleSignOnDomain) Then
                    Return False
                End If
                If Not Me.SingleSignOnService.Equals(.SingleSignOnService) Then
                    Return False
                End If
                If Not Me.AndroidPanel.Equals(.AndroidPanel) Then
                    Return False
                End If
                ' String.Equals compares ordinally and is case-sensitive, so "true" and "True"
                ' count as different here. The call is made on this object's value, so a
                ' PswcEnable set to Nothing on this side throws. Nothing on the other side only
                ' gives False.
                If Not Me.PswcEnable.Equals(.PswcEnable) Then
                    Return False
                End If
            End With
            ' The method reaches this line only after every part and PswcEnable have matched.
            Return True
        End Function
        '2012/04/18 add for the BI Resolve #24 End
    End Class

End Namespace
