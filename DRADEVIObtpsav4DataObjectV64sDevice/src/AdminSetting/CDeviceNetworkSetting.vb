' Gathers a device's network setting objects, one per protocol or service, together with a
' PswcEnable text flag, so they can be copied and compared as a whole. Every member is created at
' its declaration, so a new instance, including one built by XmlSerializer, starts with each
' sub-setting present. Copy asks each member for its own Copy, and Equals asks each member for its
' own Equals, both in field order. A new setting therefore needs a field, a property, a line in
' Copy and a check in Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Network

Namespace AdminSetting
    ''' <summary>
    ''' Unlike the AdminInfo classes, this type has no XmlType attribute, so XmlSerializer gives it
    ''' the default XML namespace.
    ''' </summary>
    Public Class CDeviceNetworkSetting

#Region "Member Variable"
        'SNMP
        Private mySnmp As CSnmp = New CSnmp()
        'TCP/IP
        Private myTcpipGeneral As CTcpipGeneral = New CTcpipGeneral()
        'LPR
        Private myLpr As CLpr = New CLpr()
        'Port9100
        Private myRawPort As CRawPort = New CRawPort()
        'IPP
        Private myIpp As CIpp = New CIpp()
        'ファイル転送
        Private myFtpClient As CFtpClient = New CFtpClient()
        'Http Server
        Private myHttp As CHttp = New CHttp()
        'SMTP
        Private myMailSend As CMailSend = New CMailSend()
        'POP3
        Private myMailReceive As CMailReceive = New CMailReceive()
        'SLP
        Private mySlp As CSlp = New CSlp()
        'LDAP
        Private myLdap As CLdap = New CLdap()
        'SSL
        Private mySsl As CSsl = New CSsl()
        'Windows ネットワーク
        Private myWindowsNetwork As CWindowsNetwork = New CWindowsNetwork()
        'FTP Server
        Private myFtpd As CFtpd = New CFtpd()
        'Open API(SOAP)
        Private myOpenApiSetting As COpenAPISetting = New COpenAPISetting
        'IPフィルタリング
        Private myIPFiltering As CIPFiltering = New CIPFiltering()
        'NTP
        Private myNtp As CNtp = New CNtp()
        'TCP Socket
        Private myTcpSocket As CTcpSocket = New CTcpSocket()
        'Bonjour
        Private myBonjour As CBonjour = New CBonjour()
        'ネットワークFAX
        Private myNetworkFax As CNetworkFax = New CNetworkFax()
        'MailReceiveSmtp
        Private myMailReceiveSmtp As CMailReceiveSmtp = New CMailReceiveSmtp()

        'S/MIME
        Private mySmime As CSmimeSetting = New CSmimeSetting

        'WebService設定
        Private myWebService As CWebServiceSetting = New CWebServiceSetting

        'WebDav Client設定
        Private myWebDav As CWebDavSetting = New CWebDavSetting

        'WebDav Server設定
        Private myWebDavServer As Network.Parameter.CWebDavServerSetting = New Network.Parameter.CWebDavServerSetting

        'Network 802.1x設定
        Private myIeee8021x As CIeee8021x = New CIeee8021x

        ' Certificate Verification
        Private myCertificateVerification As CCertificateVerification = New CCertificateVerification

        'Bmlinks設定
        Private myBmlinksSetting As CBmlinksSetting = New CBmlinksSetting

        '' SSDP を追加 2018/01/04 TH_S3_27002
        Private mySsdpSetting As CSsdpSetting = New CSsdpSetting

        ''' <summary>
        ''' Like every member above, this one is created where it is declared. That is why Copy and
        ''' Equals can call into each member of a fresh instance without Nothing checks.
        ''' </summary>
        Private myDeviceFaxSetting As CDeviceFaxSetting = New CDeviceFaxSetting

        'SingleSignOnDomain
        Private mySingleSignOnDomain As CSingleSignOnDomain = New CSingleSignOnDomain

        'SingleSignOnService
        Private mySingleSignOnService As CSingleSignOnService = New CSingleSignOnService

        'AndroidPanel
        Private myAndroidPanel As CAndroidPanel = New CAndroidPanel

        '' =========== 2019/07/29 A3Y-S3-36017 Start ===========
        'Web Browser Setting Change防止
        Private myPswcEnable As String = "true"
        '' ===========  2019/07/29 A3Y-S3-36017 End  ===========
#End Region

#Region "Property"
        ''' <summary>
        ''' SNMP information
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Property Snmp() As CSnmp
            Set(ByVal Value As CSnmp)
                ' Setters store the value as given, with no Nothing check. A member set to Nothing
                ' makes Copy and Equals fail when they call its methods.
                Me.mySnmp = Value
            End Set
            Get
                ' Getters return the stored member itself, not a copy; use Copy when a separate
                ' snapshot is needed.
                Return Me.mySnmp
            End Get
        End Property

        ''' <summary>
        ''' TCPIP General Information
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Property TcpipGeneral() As CTcpipGeneral
            Set(ByVal Value As CTcpipGeneral)
                ' XmlSerializer writes each public read/write property like this one as an element
                ' named after it. When reading, an absent element leaves the member created by the
                ' field initializer in place.
                Me.myTcpipGeneral = Value
            End Set
            Get
                Return Me.myTcpipGeneral
            End Get
        End Property

        ''' <summary>
        ''' Lpr information
        ''' </summary>
        ''' <remarks>LPR
        ''' </remarks>
        Public Property Lpr() As CLpr
            Set(ByVal Value As CLpr)
                Me.myLpr = Value
            End Set
            Get
                Return Me.myLpr
            End Get
        End Property

        ''' <summary>
        ''' RawPort information
        ''' </summary>
        ''' <remarks>RawPort
        ''' </remarks>
        Public Property RawPort() As CRawPort
            Set(ByVal Value As CRawPort)
                Me.myRawPort = Value
            End Set
            Get
                Return Me.myRawPort
            End Get
        End Property

        ''' <summary>
        ''' Ipp information
        ''' </summary>
        ''' <remarks>IPP
        ''' </remarks>
        Public Property Ipp() As CIpp
            Set(ByVal Value As CIpp)
                Me.myIpp = Value
            End Set
            Get
                Return Me.myIpp
            End Get
        End Property

        ''' <summary>
        ''' Ftp information
        ''' </summary>
        ''' <remarks></remarks>
        Public Property FtpClient() As CFtpClient
            Set(ByVal Value As CFtpClient)
                Me.myFtpClient = Value
            End Set
            Get
                Return Me.myFtpClient
            End Get
        End Property

        ''' <summary>
        ''' Http information
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Http() As CHttp
            Set(ByVal Value As CHttp)
                Me.myHttp = Value
            End Set
            Get
                Return Me.myHttp
            End Get
        End Property

        ''' <summary>
        ''' MailSend information
        ''' </summary>
        ''' <remarks></remarks>
        Public Property MailSend() As CMailSend
            Set(ByVal Value As CMailSend)
                Me.myMailSend = Value
            End Set
            Get
                Return Me.myMailSend
            End Get
        End Property

        ''' <summary>
        ''' MailReceive information
        ''' </summary>
        ''' <remarks></remarks>
        Public Property MailReceive() As CMailReceive
            Set(ByVal Value As CMailReceive)
                Me.myMailReceive = Value
            End Set
            Get
                Return Me.myMailReceive
            End Get
        End Property

        ''' <summary>
        ''' Slp information
        ''' </summary>
        ''' <remarks>SLP
        ''' </remarks>
        Public Property Slp() As CSlp
            Set(ByVal Value As CSlp)
                Me.mySlp = Value
            End Set
            Get
                Return Me.mySlp
            End Get
        End Property

        ''' <summary>
        ''' Ldap infomation
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Ldap() As CLdap
            Set(ByVal Value As CLdap)
                Me.myLdap = Value
            End Set
            Get
                Return Me.myLdap
            End Get
        End Property

        ''' <summary>
        ''' Ssl information
        ''' </summary>
        ''' <remarks>SSL
        ''' </remarks>
        Public Property Ssl() As CSsl
            Set(ByVal Value As CSsl)
                Me.mySsl = Value
            End Set
            Get
                Return Me.mySsl
            End Get
        End Property

        ''' <summary>
        ''' Windows Network information
        ''' </summary>
        ''' <remarks>Windows Network
        ''' </remarks>
        Public Property WindowsNetwork() As CWindowsNetwork
            Set(ByVal Value As CWindowsNetwork)
                Me.myWindowsNetwork = Value
            End Set
            Get
                Return Me.myWindowsNetwork
            End Get
        End Property

        ''' <summary>
        ''' Ftpd information
        ''' </summary>
        ''' <remarks>Ftpd
        ''' </remarks>
        Public Property Ftpd() As CFtpd
            Set(ByVal Value As CFtpd)
                Me.myFtpd = Value
            End Set
            Get
                Return Me.myFtpd
            End Get
        End Property

        ''' <summary>
        '''  Open API(SOAP)設定
        ''' </summary>
        ''' <remarks>Open API(SOAP)
        ''' </remarks>
        Public Property OpenApiSetting() As COpenAPISetting
            Set(ByVal Value As COpenAPISetting)
                Me.myOpenApiSetting = Value
            End Set
            Get
                Return Me.myOpenApiSetting
            End Get
        End Property

        ''' <summary>
        ''' IPフィルタリングの情報
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Property IPFiltering() As CIPFiltering
            Set(ByVal Value As CIPFiltering)
                Me.myIPFiltering = Value
            End Set
            Get
                Return Me.myIPFiltering
            End Get
        End Property

        ''' <summary>
        ''' Ntp 設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Ntp() As CNtp
            Set(ByVal Value As CNtp)
                Me.myNtp = Value
            End Set
            Get
                Return Me.myNtp
            End Get
        End Property

        ''' <summary>
        ''' Tcp Socket 設定
        ''' </summary>
        ''' <remarks>proj.H連携
        ''' </remarks>
        Public Property TcpSocket() As CTcpSocket
            Set(ByVal Value As CTcpSocket)
                Me.myTcpSocket = Value
            End Set
            Get
                Return Me.myTcpSocket
            End Get
        End Property

        ''' <summary>
        ''' Bonjour 設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Bonjour() As CBonjour
            Set(ByVal Value As CBonjour)
                Me.myBonjour = Value
            End Set
            Get
                Return Me.myBonjour
            End Get
        End Property

        ''' <summary>
        '''  NetworkFax 設定
        ''' </summary>
        ''' <remarks>proj.H連携
        ''' </remarks>
        Public Property NetworkFax() As CNetworkFax
            Set(ByVal Value As CNetworkFax)
                Me.myNetworkFax = Value
            End Set
            Get
                Return Me.myNetworkFax
            End Get
        End Property

        ''' <summary>
        '''   MailReceiveSmtp 設定
        ''' </summary>
        ''' <remarks>proj.H連携
        ''' </remarks>
        Public Property MailReceiveSmtp() As CMailReceiveSmtp
            Set(ByVal Value As CMailReceiveSmtp)
                Me.myMailReceiveSmtp = Value
            End Set
            Get
                Return Me.myMailReceiveSmtp
            End Get
        End Property

        ''' <summary>
        '''   S/MIME 設定
        ''' </summary>
        ''' <remarks>proj.H連携
        ''' </remarks>
        Public Property Smime() As CSmimeSetting
            Set(ByVal Value As CSmimeSetting)
                Me.mySmime = Value
            End Set
            Get
                Return Me.mySmime
            End Get
        End Property

        ''' <summary>
        '''   WebService 設定
        ''' </summary>
        ''' <remarks>proj.H連携
        ''' </remarks>
        Public Property WebService() As CWebServiceSetting
            Set(ByVal Value As CWebServiceSetting)
                Me.myWebService = Value
            End Set
            Get
                Return Me.myWebService
            End Get
        End Property

        ''' <summary>
        '''   WebDav Setting
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="WebDavSetting")>
        Public Property WebDav() As CWebDavSetting
            Set(ByVal value As CWebDavSetting)
                ' The XmlElement attribute above writes this property as WebDavSetting, so
                ' renaming the property leaves the XML unchanged. Renaming any other property here
                ' changes its element name.
                Me.myWebDav = value
            End Set
            Get
                Return Me.myWebDav
            End Get
        End Property

        ''' <summary>
        '''   WebDav Server Setting
        ''' </summary>
        ''' <remarks></remarks>
        Public Property WebDavSever() As Network.Parameter.CWebDavServerSetting
            Set(ByVal Value As Network.Parameter.CWebDavServerSetting)
                ' With no XmlElement attribute, the element is named WebDavSever after the
                ' property, so saved XML depends on that spelling.
                Me.myWebDavServer = Value
            End Set
            Get
                Return Me.myWebDavServer
            End Get
        End Property

        ''' <summary>
        ''' Network 802.1x Setting
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Ieee8021x() As CIeee8021x
            Set(ByVal Value As CIeee8021x)
                Me.myIeee8021x = Value
            End Set
            Get
                Return Me.myIeee8021x
            End Get
        End Property

        ''' <summary>
        ''' Certificate Verification
        ''' </summary>
        ''' <remarks></remarks>
        Public Property CertificateVerification() As CCertificateVerification
            Set(ByVal value As CCertificateVerification)
                Me.myCertificateVerification = value
            End Set
            Get
                Return Me.myCertificateVerification
            End Get
        End Property

        ''' <summary>
        ''' Bmlinks Setting Information
        ''' </summary>
        ''' <remarks></remarks>
        Public Property BmlinksSetting() As CBmlinksSetting
            Set(ByVal value As CBmlinksSetting)
                Me.myBmlinksSetting = value
            End Set
            Get
                Return Me.myBmlinksSetting
            End Get
        End Property

        '' SSDP を追加 2018/01/04 TH_S3_27002
        Public Property SsdpSetting() As CSsdpSetting
            Set(value As CSsdpSetting)
                ' Same pattern as the other setters; the missing Me qualifier still refers to the
                ' same field.
                mySsdpSetting = value
            End Set
            Get
                Return mySsdpSetting
            End Get
        End Property

        ''Fax情報
        Public Property DeviceFaxSetting() As CDeviceFaxSetting
            Set(ByVal Value As CDeviceFaxSetting)
                Me.myDeviceFaxSetting = Value
            End Set
            Get
                Return Me.myDeviceFaxSetting
            End Get
        End Property

        ''' <summary>
        ''' シングルサインオンドメイン設定情報
        ''' </summary>
        Public Property SingleSignOnDomain() As CSingleSignOnDomain
            Set(ByVal Value As CSingleSignOnDomain)
                Me.mySingleSignOnDomain = Value
            End Set
            Get
                Return Me.mySingleSignOnDomain
            End Get
        End Property

        ''' <summary>
        ''' シングルサインオンサービス設定情報
        ''' </summary>
        Public Property SingleSignOnService() As CSingleSignOnService
            Set(ByVal Value As CSingleSignOnService)
                Me.mySingleSignOnService = Value
            End Set
            Get
                Return Me.mySingleSignOnService
            End Get
        End Property

        ''' <summary>
        ''' Androidパネル
        ''' </summary>
        Public Property AndroidPanel() As CAndroidPanel
            Set(ByVal Value As CAndroidPanel)
                Me.myAndroidPanel = Value
            End Set
            Get
                Return Me.myAndroidPanel
            End Get
        End Property

        '' =========== 2019/07/29 A3Y-S3-36017 Start ===========
        ''' <summary>
        ''' Web Browserの設定変更を無効にする (PSWC Setting Enable/Disable)
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property PswcEnable() As String
            Get
                ' XmlIgnore keeps this value out of XmlSerializer output and input, so a
                ' deserialized instance holds the "true" default from its field initializer. Copy
                ' and Equals still carry and compare it.
                Return Me.myPswcEnable
            End Get
            Set(ByVal value As String)
                ' Stored as text and compared with String.Equals, so "True" and "true" count as
                ' different, and a Nothing value here makes Equals throw.
                Me.myPswcEnable = value
            End Set
        End Property
        '' ===========  2019/07/29 A3Y-S3-36017 End  ===========

#End Region

#Region "Constructor"
        Public Sub New()

            ' VB runs the field initializers right after this base call, so by the end of New each
            ' sub-setting and the PswcEnable default are in place. XmlSerializer relies on this
            ' public parameterless constructor.
            MyBase.New()


        End Sub
#End Region

#Region "Clone"
        ''' <summary>
        ''' Copy Network Setting 
        ''' </summary>
        ''' <returns>Copy Network Setting</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceNetworkSetting
            ' Starts from a new instance whose defaults are all replaced below. Any member left
            ' out of this list would keep a fresh default instead of the source's value.
            Dim tmpNewCls As New CDeviceNetworkSetting
            With tmpNewCls
                ' Each sub-setting is replaced by the result of its own Copy method, so those
                ' types decide how deep the duplicate goes; the source object is only read.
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
                .Ldap = Me.Ldap.Copy   'PhaseH対応 LDAP Setting 2008.02.13
                .Ssl = Me.Ssl.Copy          'PhaseI対応 SSL 2008.02.16
                .WindowsNetwork = Me.WindowsNetwork.Copy 'PhaseH対応 Windowsネットワーク 2008.12.09
                .Ftpd = Me.Ftpd.Copy 'PhaseH対応 FTpd 2009.03.25
                .OpenApiSetting = Me.OpenApiSetting.Copy
                .IPFiltering = Me.IPFiltering.Copy
                .Ntp = Me.Ntp.Copy  'PhaseK対応 Ntp 2010.02.02
                .TcpSocket = Me.TcpSocket.Copy
                .Bonjour = Me.Bonjour.Copy
                .NetworkFax = Me.NetworkFax.Copy
                .MailReceiveSmtp = Me.MailReceiveSmtp.Copy
                .Smime = Me.Smime.Copy
                .WebService = Me.WebService.Copy ' PhaseM対応 WebService Setting 2012.04.
                .WebDav = Me.WebDav.Copy
                .WebDavSever = Me.WebDavSever.Copy
                .Ieee8021x = Me.Ieee8021x.Copy 'PhaseR　802.1x設定対応 2015.10.8
                .CertificateVerification = Me.CertificateVerification.Copy
                .BmlinksSetting = Me.BmlinksSetting.Copy
                '' SSDP を追加 2018/01/04 TH_S3_27002
                .SsdpSetting = Me.SsdpSetting.Copy
                ' DeviceFaxSetting and the members after it follow the same pattern. PswcEnable is
                ' a string and is assigned directly, since strings are immutable.
                .DeviceFaxSetting = Me.DeviceFaxSetting.Copy
                'SingleSignOnDomain
                .SingleSignOnDomain = Me.SingleSignOnDomain.Copy
                'SingleSignOnService
                .SingleSignOnService = Me.SingleSignOnService.Copy
                'AndroidPanel
                .AndroidPanel = Me.AndroidPanel.Copy
                '' =========== 2019/07/29 A3Y-S3-36017 Start ===========
                'Web Browser Setting Change防止
                .PswcEnable = Me.PswcEnable
                '' ===========  2019/07/29 A3Y-S3-36017 End  ===========
            End With
            Return tmpNewCls

        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' A typed overload beside Object.Equals, not an override, so collections and Object-typed
        ''' calls still compare by reference. objInfo must not be Nothing, as every check reads its
        ''' members.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
            ' Assigning to the function name sets the pending return value. Each Exit Function
            ' below therefore returns False, exactly as the Return False lines do, so the two
            ' forms are interchangeable here.
            Equals = False

            With objInfo
                ' Checks run in field order and stop at the first member whose Equals reports a
                ' difference. For example, two settings that differ only in Ntp pass every earlier
                ' check and return False at the Ntp check.
                If Not Me.Snmp.Equals(.Snmp) Then
                    Exit Function
                End If

                If Not Me.TcpipGeneral.Equals(.TcpipGeneral) Then
                    Exit Function
                End If

                If Not Me.Lpr.Equals(.Lpr) Then
                    Exit Function
                End If

                If Not Me.RawPort.Equals(.RawPort) Then
                    Exit Function
                End If

                If Not Me.Ipp.Equals(.Ipp) Then
                    Exit Function
                End If

                If Not Me.FtpClient.Equals(.FtpClient) Then
                    Exit Function
                End If

                If Not Me.Http.Equals(.Http) Then
                    Exit Function
                End If

                If Not Me.MailSend.Equals(.MailSend) Then
                    Exit Function
                End If

                If Not Me.MailReceive.Equals(.MailReceive) Then
                    Exit Function
                End If

                If Not Me.Slp.Equals(.Slp) Then
                    Exit Function
                End If

                If Not Me.Ldap.Equals(.Ldap) Then
                    Exit Function
                End If

                If Not Me.Ssl.Equals(.Ssl) Then
                    Exit Function
                End If

                If Not Me.WindowsNetwork.Equals(.WindowsNetwork) Then
                    Exit Function
                End If

                If Not Me.Ftpd.Equals(.Ftpd) Then
                    Exit Function
                End If

                If Not Me.OpenApiSetting.Equals(.OpenApiSetting) Then
                    Return False
                End If

                If Not Me.IPFiltering.Equals(.IPFiltering) Then
                    Exit Function
                End If

                If Not Me.Ntp.Equals(.Ntp) Then
                    Exit Function
                End If

                ' Check order affects only how much work is done before a mismatch. The final
                ' answer depends on all members matching, so new checks can go anywhere in the
                ' block.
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

                ' PHASE M対応 WebService Setting 2012.04.19
                If Not Me.WebService.Equals(.WebService) Then
                    Return False
                End If

                If Not Me.WebDav.Equals(.WebDav) Then
                    Exit Function
                End If

                If Not Me.WebDavSever.Equals(.WebDavSever) Then
                    Exit Function
                End If

                If Not Me.Ieee8021x.Equals(.Ieee8021x) Then
                    Exit Function
                End If

                If Not Me.CertificateVerification.Equals(.CertificateVerification) Then
                    Exit Function
                End If

                If Not Me.BmlinksSetting.Equals(.BmlinksSetting) Then
                    Exit Function
                End If

                '' SSDP を追加 2018/01/04 TH_S3_27002
                If Not Me.SsdpSetting.Equals(.SsdpSetting) Then
                    Exit Function
                End If

                If Not Me.DeviceFaxSetting.Equals(.DeviceFaxSetting) Then
                    Exit Function
                End If

                'SingleSignOnDomain
                If Not Me.SingleSignOnDomain.Equals(.SingleSignOnDomain) Then
                    Exit Function
                End If

                'SingleSignOnService
                If Not Me.SingleSignOnService.Equals(.SingleSignOnService) Then
                    Exit Function
                End If

                'AndroidPanel
                If Not Me.AndroidPanel.Equals(.AndroidPanel) Then
                    Exit Function
                End If

                '' =========== 2019/07/29 A3Y-S3-36017 Start ===========
                'Web Browser Setting Change防止
                If Not Me.PswcEnable.Equals(.PswcEnable) Then
                    Exit Function
                End If
                '' ===========  2019/07/29 A3Y-S3-36017 End  ===========

            End With
            ' Reached only after every member and PswcEnable matched. A result of Copy compares
            ' True against its source as long as each member's Copy and Equals agree.
            Return True
        End Function
#End Region

    End Class

End Namespace
