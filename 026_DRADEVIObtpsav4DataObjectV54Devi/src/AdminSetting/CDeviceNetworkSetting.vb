' Holds the network administration settings of one device as a single object. It keeps one
' sub-setting object per area, plus a PswcEnable text flag, and exposes them all through
' read/write properties that System.Xml.Serialization can read and write. Each field starts as a
' fresh instance, and the flag starts as "true", so a new object has every sub-setting set, and so
' does one deserialized from XML that lacks some elements. Copy builds a new holder from each
' sub-setting's own Copy. Equals walks the same members in the same order through each
' sub-setting's own Equals and stops at the first difference. Both methods need every sub-setting
' property to be non-Nothing.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network

Namespace AdminSetting

    ''' <summary>
    ''' Copy, Equals, the field list and the property list all name the same 36 members. A member
    ''' added to one must be added to the others too, or copies will silently keep a default for it
    ''' and comparisons will ignore it.
    ''' </summary>
    Public Class CDeviceNetworkSetting

#Region "Declare Memory"
        '[Function Name]CDeviceNetworkSetting
        '[Parameter]
        'None
        '[Return]
        'None
        '[Function]Constructor
        Public Sub New()
        End Sub
#End Region

#Region "Member Setting Function"
        '[Function Name]Copy
        '[Parameter]
        'None
        '[Return]
        'CDeviceNetworkSetting
        '[Function]Copy Object
        Public Function Copy() As CDeviceNetworkSetting
            ' Built with the parameterless constructor, so every field of the copy first holds its
            ' own default instance and is then replaced below. A member left out of the With block
            ' would keep that default instead of this object's value.
            Dim objCopyObject As New CDeviceNetworkSetting

            ' Each right-hand side reads this object's property and calls Copy on it, so a
            ' sub-setting that was set to Nothing through its setter raises NullReferenceException
            ' here.
            With objCopyObject
                ' The copy gets whatever each sub-setting's own Copy returns; how deep that copy
                ' goes is decided by those classes, not by this method.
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
                ' PswcEnable is a String, and .NET strings are immutable, so assigning the same
                ' reference is enough and no Copy call is needed. Unlike the members above, a
                ' Nothing value here copies as Nothing without error.
                .PswcEnable = PswcEnable
            End With
            ' The returned holder is a separate object, so later replacing a property on either
            ' the copy or the original leaves the other one's property unchanged.
            Return objCopyObject
        End Function
#End Region

#Region "Equals Function"
        '[Function Name]Equals
        '[Parameter]
        'objInfo As CDeviceNetworkSetting
        '[Return]
        'True : Equals
        'False : Not Equals
        '[Function]Check Equals
        Public Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
            ' objInfo is not checked for Nothing; passing Nothing raises NullReferenceException at
            ' the first .Snmp read. The comparison is always run as this object's member against
            ' the other's.
            With objInfo
                ' Each check calls this object's sub-setting Equals with the other holder's
                ' matching sub-setting, in the same order as Copy, and the first mismatch returns
                ' False without evaluating the rest. Example: two holders that differ only in Ntp
                ' pass the 18 checks before it and return False at the Ntp check. A Nothing
                ' sub-setting on this side throws. A Nothing on the other side is handled by that
                ' sub-setting's own Equals.
                If Not Snmp.Equals(.Snmp) Then
                    Return False
                End If
                If Not TcpipGeneral.Equals(.TcpipGeneral) Then
                    Return False
                End If
                If Not Lpr.Equals(.Lpr) Then
                    Return False
                End If
                If Not RawPort.Equals(.RawPort) Then
                    Return False
                End If
                If Not Ipp.Equals(.Ipp) Then
                    Return False
                End If
                If Not FtpClient.Equals(.FtpClient) Then
                    Return False
                End If
                If Not Http.Equals(.Http) Then
                    Return False
                End If
                If Not MailSend.Equals(.MailSend) Then
                    Return False
                End If
                If Not MailReceive.Equals(.MailReceive) Then
                    Return False
                End If
                If Not Slp.Equals(.Slp) Then
                    Return False
                End If
                If Not Ldap.Equals(.Ldap) Then
                    Return False
                End If
                If Not Ssl.Equals(.Ssl) Then
                    Return False
                End If
                If Not NetWare.Equals(.NetWare) Then
                    Return False
                End If
                If Not AppleTalk.Equals(.AppleTalk) Then
                    Return False
                End If
                If Not WindowsNetwork.Equals(.WindowsNetwork) Then
                    Return False
                End If
                If Not Ftpd.Equals(.Ftpd) Then
                    Return False
                End If
                If Not OpenApiSetting.Equals(.OpenApiSetting) Then
                    Return False
                End If
                If Not IPFiltering.Equals(.IPFiltering) Then
                    Return False
                End If
                If Not Ntp.Equals(.Ntp) Then
                    Return False
                End If
                If Not TcpSocket.Equals(.TcpSocket) Then
                    Return False
                End If
                If Not Bonjour.Equals(.Bonjour) Then
                    Return False
                End If
                If Not NetworkFax.Equals(.NetworkFax) Then
                    Return False
                End If
                If Not MailReceiveSmtp.Equals(.MailReceiveSmtp) Then
                    Return False
                End If
                If Not Smime.Equals(.Smime) Then
                    Return False
                End If
                If Not WebService.Equals(.WebService) Then
                    Return False
                End If
                If Not WebDav.Equals(.WebDav) Then
                    Return False
                End If
                If Not WebDavSever.Equals(.WebDavSever) Then
                    Return False
                End If
                If Not Ieee8021x.Equals(.Ieee8021x) Then
                    Return False
                End If
                If Not CertificateVerification.Equals(.CertificateVerification) Then
                    Return False
                End If
                If Not BmlinksSetting.Equals(.BmlinksSetting) Then
                    Return False
                End If
                If Not SsdpSetting.Equals(.SsdpSetting) Then
                    Return False
                End If
                If Not DeviceFaxSetting.Equals(.DeviceFaxSetting) Then
                    Return False
                End If
                If Not SingleSignOnDomain.Equals(.SingleSignOnDomain) Then
                    Return False
                End If
                If Not SingleSignOnService.Equals(.SingleSignOnService) Then
                    Return False
                End If
                If Not AndroidPanel.Equals(.AndroidPanel) Then
                    Return False
                End If
                ' String.Equals compares ordinally and case-sensitively, so "true" and "True"
                ' count as different. A Nothing value on this side throws, while Nothing on the
                ' other side simply gives False.
                If Not PswcEnable.Equals(.PswcEnable) Then
                    Return False
                End If
            End With
            ' Reached only when all 36 checks have passed.
            Return True
        End Function
#End Region

#Region "Member"
        ''' <summary>
        ''' Every field is created with New when the object is constructed. A freshly built object,
        ''' or one built by XmlSerializer through the parameterless constructor, therefore starts
        ''' with a default instance of each sub-setting rather than Nothing. Elements missing from
        ''' the XML leave those defaults in place.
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
        '[Bug11007]
        Private mySmime As New CSmimeSetting
        '[Bug11007]
        Private myWebService As New CWebServiceSetting
        Private myWebDav As New CWebDavSetting
        '20100304
        Private myWebDavServer As New Parameter.CWebDavServerSetting
        Private myIeee8021x As New CIeee8021x
        Private myCertificateVerification As New CCertificateVerification
        Private myBmlinksSetting As New CBmlinksSetting
        '-> 20111222
        Private mySsdpSetting As New CSsdpSetting
        '<-
        '20130301 Support ControlUP Cloud Factory
        Private myDeviceFaxSetting As New CDeviceFaxSetting
        '// 20140522 SSO START
        Private mySingleSignOnDomain As New CSingleSignOnDomain
        Private mySingleSignOnService As New CSingleSignOnService
        '// 20140522 SSO END
        '[Bug27357]:S
        Private myAndroidPanel As New CAndroidPanel
        '[Bug27357]:E
        Private myPswcEnable As String = "true"

#End Region

#Region "Property"

        ''' <summary>
        ''' Every property returns its stored field directly, and every setter stores the given
        ''' value without checks. Nothing is therefore accepted here, and it only fails later, when
        ''' Copy or Equals reaches that member.
        ''' </summary>
        Public Property Snmp() As CSnmp
            Get
                Return Me.mySnmp
            End Get
            Set(ByVal Value As CSnmp)
                Me.mySnmp = Value
            End Set
        End Property

        Public Property TcpipGeneral() As CTcpipGeneral
            Get
                Return Me.myTcpipGeneral
            End Get
            Set(ByVal Value As CTcpipGeneral)
                Me.myTcpipGeneral = Value
            End Set
        End Property

        Public Property Lpr() As CLpr
            Get
                Return Me.myLpr
            End Get
            Set(ByVal Value As CLpr)
                Me.myLpr = Value
            End Set
        End Property

        Public Property RawPort() As CRawPort
            Get
                Return Me.myRawPort
            End Get
            Set(ByVal Value As CRawPort)
                Me.myRawPort = Value
            End Set
        End Property

        Public Property Ipp() As CIpp
            Get
                Return Me.myIpp
            End Get
            Set(ByVal Value As CIpp)
                Me.myIpp = Value
            End Set
        End Property

        Public Property FtpClient() As CFtpClient
            Get
                Return Me.myFtpClient
            End Get
            Set(ByVal Value As CFtpClient)
                Me.myFtpClient = Value
            End Set
        End Property

        Public Property Http() As CHttp
            Get
                Return Me.myHttp
            End Get
            Set(ByVal Value As CHttp)
                Me.myHttp = Value
            End Set
        End Property

        Public Property MailSend() As CMailSend
            Get
                Return Me.myMailSend
            End Get
            Set(ByVal Value As CMailSend)
                Me.myMailSend = Value
            End Set
        End Property

        Public Property MailReceive() As CMailReceive
            Get
                Return Me.myMailReceive
            End Get
            Set(ByVal Value As CMailReceive)
                Me.myMailReceive = Value
            End Set
        End Property

        Public Property Slp() As CSlp
            Get
                Return Me.mySlp
            End Get
            Set(ByVal Value As CSlp)
                Me.mySlp = Value
            End Set
        End Property

        Public Property Ldap() As CLdap
            Get
                Return Me.myLdap
            End Get
            Set(ByVal Value As CLdap)
                Me.myLdap = Value
            End Set
        End Property

        Public Property Ssl() As CSsl
            Get
                Return Me.mySsl
            End Get
            Set(ByVal Value As CSsl)
                Me.mySsl = Value
            End Set
        End Property

        Public Property NetWare() As CNetWare
            Get
                Return Me.myNetWare
            End Get
            Set(ByVal Value As CNetWare)
                Me.myNetWare = Value
            End Set
        End Property

        Public Property AppleTalk() As CAppleTalk
            Get
                Return Me.myAppleTalk
            End Get
            Set(ByVal Value As CAppleTalk)
                Me.myAppleTalk = Value
            End Set
        End Property

        Public Property WindowsNetwork() As CWindowsNetwork
            Get
                Return Me.myWindowsNetwork
            End Get
            Set(ByVal Value As CWindowsNetwork)
                Me.myWindowsNetwork = Value
            End Set
        End Property

        Public Property Ftpd() As CFtpd
            Get
                Return Me.myFtpd
            End Get
            Set(ByVal Value As CFtpd)
                Me.myFtpd = Value
            End Set
        End Property

        Public Property OpenApiSetting() As COpenAPISetting
            Get
                Return Me.myOpenApiSetting
            End Get
            Set(ByVal Value As COpenAPISetting)
                Me.myOpenApiSetting = Value
            End Set
        End Property

        Public Property IPFiltering() As CIPFiltering
            Get
                Return Me.myIPFiltering
            End Get
            Set(ByVal Value As CIPFiltering)
                Me.myIPFiltering = Value
            End Set
        End Property

        Public Property Ntp() As CNtp
            Get
                Return Me.myNtp
            End Get
            Set(ByVal Value As CNtp)
                Me.myNtp = Value
            End Set
        End Property

        Public Property TcpSocket() As CTcpSocket
            Get
                Return Me.myTcpSocket
            End Get
            Set(ByVal Value As CTcpSocket)
                Me.myTcpSocket = Value
            End Set
        End Property


        Public Property Bonjour() As CBonjour
            Get
                Return Me.myBonjour
            End Get
            Set(ByVal Value As CBonjour)
                Me.myBonjour = Value
            End Set
        End Property

        Public Property NetworkFax() As CNetworkFax
            Get
                Return Me.myNetworkFax
            End Get
            Set(ByVal Value As CNetworkFax)
                Me.myNetworkFax = Value
            End Set
        End Property

        Public Property MailReceiveSmtp() As CMailReceiveSmtp
            Get
                Return Me.myMailReceiveSmtp
            End Get
            Set(ByVal Value As CMailReceiveSmtp)
                Me.myMailReceiveSmtp = Value
            End Set
        End Property

        '[Bug11007]
        Public Property Smime() As CSmimeSetting
            Get
                Return Me.mySmime
            End Get
            Set(ByVal Value As CSmimeSetting)
                Me.mySmime = Value
            End Set
        End Property
        '[Bug11007]

        Public Property WebService() As CWebServiceSetting
            Get
                Return Me.myWebService
            End Get
            Set(ByVal Value As CWebServiceSetting)
                Me.myWebService = Value
            End Set
        End Property

        ' <summary>
        ' Property Loading Data Infomation
        ' </summary>
        ' <value>A instance of the CWebDavSetting for holding loading information.</value>
        ' <remarks></remarks> <history>   Created date 20100621 </history>
        <XmlElement(ElementName:="WebDavSetting")>
        Public Property WebDav() As CWebDavSetting
            Get
                ' The XmlElement attribute renames this member's element to WebDavSetting in
                ' serialized XML, so a document must use that name, not WebDav, for the value to
                ' be read back.
                Return Me.myWebDav
            End Get
            Set(ByVal Value As CWebDavSetting)
                Me.myWebDav = Value
            End Set
        End Property
        ''' <summary>
        ''' Property Loading Data Infomation
        ''' </summary>
        ''' <value>A instance of the CDeviceFaxSetting for holding loading information.</value>
        ''' <remarks></remarks>
        ''' <history>
        '''    Created date 20111202
        ''' </history>
        Public Property DeviceFaxSetting() As CDeviceFaxSetting
            Get
                ' Declared here between the WebDAV members, but Copy and Equals handle it later in
                ' their list, after SsdpSetting. The order of declarations in the class does not
                ' change what those methods compare or copy.
                Return Me.myDeviceFaxSetting
            End Get
            Set(ByVal Value As CDeviceFaxSetting)
                Me.myDeviceFaxSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Property Loading Data Infomation
        ''' </summary>
        ''' <value>A instance of the CWebDavServerSetting for holding loading information.</value>
        ''' <remarks></remarks>
        ''' <history>
        '''    Created date 20100621
        ''' </history>
        Public Property WebDavSever() As Parameter.CWebDavServerSetting
            Get
                ' Returns the Parameter-qualified WebDAV server setting. With no XmlElement
                ' attribute, its element name in XML follows the property name WebDavSever as it
                ' stands.
                Return Me.myWebDavServer
            End Get
            Set(ByVal Value As Parameter.CWebDavServerSetting)
                Me.myWebDavServer = Value
            End Set
        End Property

        '20100304

        Public Property Ieee8021x() As CIeee8021x
            Get
                Return Me.myIeee8021x
            End Get
            Set(ByVal Value As CIeee8021x)
                Me.myIeee8021x = Value
            End Set
        End Property

        Public Property CertificateVerification() As CCertificateVerification
            Get
                Return Me.myCertificateVerification
            End Get
            Set(ByVal Value As CCertificateVerification)
                Me.myCertificateVerification = Value
            End Set
        End Property

        Public Property BmlinksSetting() As CBmlinksSetting
            Get
                Return Me.myBmlinksSetting
            End Get
            Set(ByVal Value As CBmlinksSetting)
                Me.myBmlinksSetting = Value
            End Set
        End Property

        '-> 20111222 for SSDP
        Public Property SsdpSetting() As CSsdpSetting
            Get
                Return Me.mySsdpSetting
            End Get
            Set(value As CSsdpSetting)
                Me.mySsdpSetting = value
            End Set
        End Property
        '<-

        ' 20140522 SSO START
        Public Property SingleSignOnDomain() As CSingleSignOnDomain
            Get
                Return Me.mySingleSignOnDomain
            End Get
            Set(ByVal Value As CSingleSignOnDomain)
                mySingleSignOnDomain = Value
            End Set
        End Property

        Public Property SingleSignOnService() As CSingleSignOnService
            Get
                Return Me.mySingleSignOnService
            End Get
            Set(ByVal Value As CSingleSignOnService)
                mySingleSignOnService = Value
            End Set
        End Property
        ' 20140522 SSO END

        '[Bug27357]:S
        Public Property AndroidPanel() As CAndroidPanel
            Get
                Return Me.myAndroidPanel
            End Get
            Set(value As CAndroidPanel)
                Me.myAndroidPanel = value
            End Set
        End Property
        '[Bug27357]:E

        ''' <summary>
        ''' Property for enable PSWC. only support import setting
        ''' </summary>
        <XmlIgnore>
        Public Property PswcEnable() As String
            Get
                ' XmlIgnore keeps XmlSerializer from writing or reading this property. Any value
                ' set here is lost in an XML round trip and comes back as "true" from the field
                ' default, while Copy and Equals still include it.
                Return myPswcEnable
            End Get
            Set(value As String)
                ' Any string is stored, Nothing included. Equals then compares it as exact text,
                ' so callers setting it should use the same spelling and case as the default
                ' "true".
                myPswcEnable = value
            End Set
        End Property
#End Region

    End Class

End Namespace
