' Holds a device's network-protocol settings as thirty-one member objects, one per protocol or
' service, behind read/write properties so the whole set can be passed, duplicated and compared as
' one value. Most member types come from the namespace aliased BizSysobj. The WebDAV server
' setting alone comes from the Parameter sub-namespace aliased ServiceParamDataObject. Every
' member is created at construction, Copy replaces each with that member's own Copy, and Equals
' compares them pairwise in declaration order. A setting added here must appear in the property
' list, the fields, Copy and Equals together, or duplication and comparison will silently ignore
' it.
Imports BizSysobj = DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network
Imports ServiceParamDataObject = DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter

Namespace AdminSetting
    '''********************************************************************************
    ''' <summary>デバイスネットワーク情報設定情報を管理する為のクラス</summary>
    '''********************************************************************************
    Public Class CDeviceNetworkSetting


#Region "プロパティ"

        ''' <summary>Snmp設定</summary>
        Public Property Snmp() As BizSysobj.CSnmp
            Get
                ' On a new container this returns the default instance created by the field
                ' initialiser. It returns whatever was last assigned after the setter has run.
                Return mySnmp
            End Get
            Set(ByVal objVal As BizSysobj.CSnmp)
                ' Like every setter in this class, this stores the given value as it is, including
                ' Nothing. Copy and Equals later call members such as Snmp.Copy and Snmp.Equals
                ' without a check, so a member set to Nothing makes both methods throw.
                mySnmp = objVal
            End Set
        End Property
        ''' <summary>TcpIp設定</summary>
        Public Property TcpipGeneral() As BizSysobj.CTcpipGeneral
            Get
                Return myTcpipGeneral
            End Get
            Set(ByVal objVal As BizSysobj.CTcpipGeneral)
                myTcpipGeneral = objVal
            End Set
        End Property
        ''' <summary>Lpr設定</summary>
        Public Property Lpr() As BizSysobj.CLpr
            Get
                Return myLpr
            End Get
            Set(ByVal objVal As BizSysobj.CLpr)
                myLpr = objVal
            End Set
        End Property
        ''' <summary>RawPort設定</summary>
        Public Property RawPort() As BizSysobj.CRawPort
            Get
                Return myRawPort
            End Get
            Set(ByVal objVal As BizSysobj.CRawPort)
                myRawPort = objVal
            End Set
        End Property
        ''' <summary>Ipp設定</summary>
        Public Property Ipp() As BizSysobj.CIpp
            Get
                Return myIpp
            End Get
            Set(ByVal objVal As BizSysobj.CIpp)
                myIpp = objVal
            End Set
        End Property
        ''' <summary>FtpClient設定</summary>
        Public Property FtpClient() As BizSysobj.CFtpClient
            Get
                Return myFtpClient
            End Get
            Set(ByVal objVal As BizSysobj.CFtpClient)
                myFtpClient = objVal
            End Set
        End Property
        ''' <summary>Http設定</summary>
        Public Property Http() As BizSysobj.CHttp
            Get
                Return myHttp
            End Get
            Set(ByVal objVal As BizSysobj.CHttp)
                myHttp = objVal
            End Set
        End Property
        ''' <summary>MailSend設定</summary>
        Public Property MailSend() As BizSysobj.CMailSend
            Get
                Return myMailSend
            End Get
            Set(ByVal objVal As BizSysobj.CMailSend)
                myMailSend = objVal
            End Set
        End Property
        ''' <summary>MailReceive設定</summary>
        Public Property MailReceive() As BizSysobj.CMailReceive
            Get
                Return myMailReceive
            End Get
            Set(ByVal objVal As BizSysobj.CMailReceive)
                myMailReceive = objVal
            End Set
        End Property
        ''' <summary>Slp設定</summary>
        Public Property Slp() As BizSysobj.CSlp
            Get
                Return mySlp
            End Get
            Set(ByVal objVal As BizSysobj.CSlp)
                mySlp = objVal
            End Set
        End Property
        ''' <summary>Ldap設定</summary>
        Public Property Ldap() As BizSysobj.CLdap
            Get
                Return myLdap
            End Get
            Set(ByVal objVal As BizSysobj.CLdap)
                myLdap = objVal
            End Set
        End Property
        ''' <summary>Ssl設定</summary>
        Public Property Ssl() As BizSysobj.CSsl
            Get
                Return mySsl
            End Get
            Set(ByVal objVal As BizSysobj.CSsl)
                mySsl = objVal
            End Set
        End Property
        ''' <summary>NetWare設定</summary>
        Public Property NetWare() As BizSysobj.CNetWare
            Get
                Return myNetWare
            End Get
            Set(ByVal objVal As BizSysobj.CNetWare)
                myNetWare = objVal
            End Set
        End Property
        ''' <summary>AppleTalk設定</summary>
        Public Property AppleTalk() As BizSysobj.CAppleTalk
            Get
                Return myAppleTalk
            End Get
            Set(ByVal objVal As BizSysobj.CAppleTalk)
                myAppleTalk = objVal
            End Set
        End Property
        ''' <summary>WindowsNetwork設定</summary>
        Public Property WindowsNetwork() As BizSysobj.CWindowsNetwork
            Get
                Return myWindowsNetwork
            End Get
            Set(ByVal objVal As BizSysobj.CWindowsNetwork)
                myWindowsNetwork = objVal
            End Set
        End Property
        ''' <summary>Ftpd設定</summary>
        Public Property Ftpd() As BizSysobj.CFtpd
            Get
                Return myFtpd
            End Get
            Set(ByVal objVal As BizSysobj.CFtpd)
                myFtpd = objVal
            End Set
        End Property
        ''' <summary>OpenApi設定</summary>
        Public Property OpenApiSetting() As BizSysobj.COpenAPISetting
            Get
                Return myOpenApiSetting
            End Get
            Set(ByVal objVal As BizSysobj.COpenAPISetting)
                myOpenApiSetting = objVal
            End Set
        End Property
        ''' <summary>IPFiltering設定</summary>
        Public Property IPFiltering() As BizSysobj.CIPFiltering
            Get
                Return myIPFiltering
            End Get
            Set(ByVal objVal As BizSysobj.CIPFiltering)
                myIPFiltering = objVal
            End Set
        End Property
        ''' <summary>Ntp設定</summary>
        Public Property Ntp() As BizSysobj.CNtp
            Get
                Return myNtp
            End Get
            Set(ByVal objVal As BizSysobj.CNtp)
                myNtp = objVal
            End Set
        End Property

        ''' <summary>TcpSocket設定</summary>
        Public Property TcpSocket() As BizSysobj.CTcpSocket
            Get
                Return myTcpSocket
            End Get
            Set(ByVal objVal As BizSysobj.CTcpSocket)
                myTcpSocket = objVal
            End Set
        End Property

        ''' <summary>Bonjour設定</summary>
        Public Property Bonjour() As BizSysobj.CBonjour
            Get
                Return myBonjour
            End Get
            Set(ByVal objVal As BizSysobj.CBonjour)
                myBonjour = objVal
            End Set
        End Property

        ''' <summary>NetworkFax設定</summary>
        Public Property NetworkFax() As BizSysobj.CNetworkFax
            Get
                Return myNetworkFax
            End Get
            Set(ByVal objVal As BizSysobj.CNetworkFax)
                myNetworkFax = objVal
            End Set
        End Property

        ''' <summary>メール受信SMTP設定</summary>
        Public Property MailReceiveSmtp() As BizSysobj.CMailReceiveSmtp
            Get
                Return myMailReceiveSmtp
            End Get
            Set(ByVal objVal As BizSysobj.CMailReceiveSmtp)
                myMailReceiveSmtp = objVal
            End Set
        End Property

        ''' <summary>S/MIME設定</summary>
        Public Property Smime As BizSysobj.CSmimeSetting
            Get
                Return mySmime
            End Get
            Set(ByVal value As BizSysobj.CSmimeSetting)
                mySmime = value
            End Set
        End Property
        ''' <summary>Web service設定</summary>
        Public Property WebService As BizSysobj.CWebServiceSetting
            Get
                Return myWebService
            End Get
            Set(ByVal value As BizSysobj.CWebServiceSetting)
                myWebService = value
            End Set
        End Property

        ''' <summary>WebDAV設定情報</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="WebDavSetting")> _
        Public Property WebDav() As BizSysobj.CWebDavSetting
            Get
                ' The XmlElement attribute above the property makes XmlSerializer write and read
                ' this member under the element name WebDavSetting instead of the property name.
                ' Renaming the property leaves the XML unchanged, but changing that element name
                ' would stop XML written with the old name from mapping to this property.
                Return myWebDav
            End Get
            Set(ByVal objVal As BizSysobj.CWebDavSetting)
                myWebDav = objVal
            End Set
        End Property

        ''' <summary>WebDAVサーバー情報</summary>
        Public Property WebDavSever() As ServiceParamDataObject.CWebDavServerSetting
            Get
                ' Without an XmlElement attribute, XmlSerializer writes this member under its
                ' property name WebDavSever. It is kept as a separate member from WebDav above and
                ' is copied and compared on its own.
                Return myWebDavServer
            End Get
            Set(ByVal objVal As ServiceParamDataObject.CWebDavServerSetting)
                myWebDavServer = objVal
            End Set
        End Property

        ''' <summary>IEEE802.1X設定</summary>
        Public Property Ieee8021x() As BizSysobj.CIeee8021x
            Get
                Return myIeee8021x
            End Get
            Set(ByVal objVal As BizSysobj.CIeee8021x)
                myIeee8021x = objVal
            End Set
        End Property

        ''' <summary>証明書に関する設定</summary>
        Public Property CertificateVerification() As BizSysobj.CCertificateVerification
            Get
                Return myCertificateVerification
            End Get
            Set(ByVal objVal As BizSysobj.CCertificateVerification)
                myCertificateVerification = objVal
            End Set
        End Property
        ''' <summary>BmLINKS設定</summary>
        Public Property BmlinksSetting() As BizSysobj.CBmlinksSetting
            Get
                Return myBmlinksSetting
            End Get
            Set(ByVal objVal As BizSysobj.CBmlinksSetting)
                myBmlinksSetting = objVal
            End Set
        End Property
        ''' <summary>SSDP設定</summary>
        Public Property SsdpSetting() As BizSysobj.CSsdpSetting
            Get
                Return mySsdpSetting
            End Get
            Set(ByVal objVal As BizSysobj.CSsdpSetting)
                mySsdpSetting = objVal
            End Set
        End Property
#End Region


#Region "内部変数"

        ''' <summary>
        ''' Each field is initialised with New, so a freshly constructed container holds a default
        ''' instance of every setting. This is what lets Copy and Equals call members here without
        ''' Nothing checks.
        ''' </summary>
        Private mySnmp As New BizSysobj.CSnmp                                       'Snmp設定
        Private myTcpipGeneral As New BizSysobj.CTcpipGeneral                       'tcpipGeneral設定
        Private myLpr As New BizSysobj.CLpr                                         'Lpr設定
        Private myRawPort As New BizSysobj.CRawPort                                 'RawPort設定
        Private myIpp As New BizSysobj.CIpp                                         'Ipp設定
        Private myFtpClient As New BizSysobj.CFtpClient                             'FtpClient設定
        Private myHttp As New BizSysobj.CHttp                                       'Http設定
        Private myMailSend As New BizSysobj.CMailSend                               'MailSend設定
        Private myMailReceive As New BizSysobj.CMailReceive                         'MailReceive設定
        Private mySlp As New BizSysobj.CSlp                                         'Slp設定
        Private myLdap As New BizSysobj.CLdap                                       'Ldap設定
        Private mySsl As New BizSysobj.CSsl                                         'Ssl設定
        Private myNetWare As New BizSysobj.CNetWare                                 'NetWare設定
        Private myAppleTalk As New BizSysobj.CAppleTalk                             'AppleTalk設定
        Private myWindowsNetwork As New BizSysobj.CWindowsNetwork                   'WindowsNetwork設定
        Private myFtpd As New BizSysobj.CFtpd                                       'Ftpd設定
        Private myOpenApiSetting As New BizSysobj.COpenAPISetting                   'OpenApi設定
        Private myIPFiltering As New BizSysobj.CIPFiltering                         'IPFiltering設定
        Private myNtp As New BizSysobj.CNtp                                         'Ntp設定
        Private myTcpSocket As New BizSysobj.CTcpSocket                             'TcpSocket設定
        Private myBonjour As New BizSysobj.CBonjour                                 'Bonjour設定
        Private myNetworkFax As New BizSysobj.CNetworkFax                           'NetworkFax設定
        Private myMailReceiveSmtp As New BizSysobj.CMailReceiveSmtp                 'メール受信SMTP設定
        Private mySmime As New BizSysobj.CSmimeSetting                              'S/MIME設定
        Private myWebService As New BizSysobj.CWebServiceSetting                    'Web service設定
        Private myWebDav As New BizSysobj.CWebDavSetting                            'WebDAV設定情報
        ''' <summary>
        ''' This is the only field whose type comes from the Parameter namespace rather than from
        ''' the BizSysobj alias.
        ''' </summary>
        Private myWebDavServer As New ServiceParamDataObject.CWebDavServerSetting   'WebDAVサーバー情報
        Private myIeee8021x As New BizSysobj.CIeee8021x                             'IEEE802.1X設定
        Private myCertificateVerification As New BizSysobj.CCertificateVerification '証明書に関する設定
        Private myBmlinksSetting As New BizSysobj.CBmlinksSetting                   'BmLINKS設定
        Private mySsdpSetting As New BizSysobj.CSsdpSetting                         'SSDP設定
#End Region

#Region "コピー"
        ''' <summary>指定オブジェクトの値で設定します。</summary>
        ''' <returns>ディープコピーされたオブジェクト</returns>
        Public Function Copy() As CDeviceNetworkSetting
            ' The new container starts with default instances from its field initialisers, and
            ' each line below replaces one with a copy of this container's setting. For example,
            ' if Ntp were left out of the list, the copy would hold a default Ntp instead of the
            ' source's value, and Equals would then report the two as different.
            Dim myDeviceNetworkSetting As New CDeviceNetworkSetting

            ' Inside this With block the unqualified dotted names on the left are the new
            ' container's properties, while the Me-qualified names on the right read from this
            ' container.
            With myDeviceNetworkSetting
                ' Each member is duplicated through its own Copy, so how deep the copy goes for a
                ' given setting is decided by that setting's type.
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
                ' The WebDAV server setting is copied separately from the WebDav setting on the
                ' previous line, and both are needed for the copy to carry all the WebDAV values.
                .WebDavSever = Me.WebDavSever.Copy
                .Ieee8021x = Me.Ieee8021x.Copy
                .CertificateVerification = Me.CertificateVerification.Copy
                .BmlinksSetting = Me.BmlinksSetting.Copy
                .SsdpSetting = Me.SsdpSetting.Copy
            End With
            ' The result holds, in place of the defaults built at construction, whatever each
            ' member's Copy returned.
            Return myDeviceNetworkSetting
        End Function
#End Region

#Region "比較"
        ''' <summary>
        ''' 指定オブジェクトインスタンスと自身の内包する値が等しいかを返します。
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>等しい場合はTrue、それ以外の場合はFalse</returns>
        Public Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
            ' objInfo must not be Nothing, because the first access through it throws. The checks
            ' run in declaration order and stop at the first member whose Equals returns False.
            ' For example, two containers that differ only in Ntp pass the first eighteen checks
            ' and return False at the Ntp check without examining TcpSocket or later members. The
            ' parameter is typed, so a call through a variable typed Object does not reach this
            ' method.
            With objInfo
                'Snmp設定
                If Not Me.Snmp.Equals(.Snmp) Then Return False
                'TcpIp設定
                If Not Me.TcpipGeneral.Equals(.TcpipGeneral) Then Return False
                'Lpr設定
                If Not Me.Lpr.Equals(.Lpr) Then Return False
                'RawPort設定
                If Not Me.RawPort.Equals(.RawPort) Then Return False
                'Ipp設定
                If Not Me.Ipp.Equals(.Ipp) Then Return False
                'FtpClient設定
                If Not Me.FtpClient.Equals(.FtpClient) Then Return False
                'Http設定
                If Not Me.Http.Equals(.Http) Then Return False
                'MailSend設定
                If Not Me.MailSend.Equals(.MailSend) Then Return False
                'MailReceive設定
                If Not Me.MailReceive.Equals(.MailReceive) Then Return False
                'Slp設定
                If Not Me.Slp.Equals(.Slp) Then Return False
                'Ldap設定
                If Not Me.Ldap.Equals(.Ldap) Then Return False
                'Ssl設定
                If Not Me.Ssl.Equals(.Ssl) Then Return False
                'NetWare設定
                If Not Me.NetWare.Equals(.NetWare) Then Return False
                'AppleTalk設定
                If Not Me.AppleTalk.Equals(.AppleTalk) Then Return False
                'WindowsNetwork設定
                If Not Me.WindowsNetwork.Equals(.WindowsNetwork) Then Return False
                'Ftpd設定
                If Not Me.Ftpd.Equals(.Ftpd) Then Return False
                'OpenApi設定
                If Not Me.OpenApiSetting.Equals(.OpenApiSetting) Then Return False
                'IPFiltering設定
                If Not Me.IPFiltering.Equals(.IPFiltering) Then Return False
                'Ntp設定
                If Not Me.Ntp.Equals(.Ntp) Then Return False
                'TcpSocket設定
                If Not Me.TcpSocket.Equals(.TcpSocket) Then Return False
                'Bonjour設定
                If Not Me.Bonjour.Equals(.Bonjour) Then Return False
                'NetworkFax設定
                If Not Me.NetworkFax.Equals(.NetworkFax) Then Return False
                'メール受信SMTP設定
                If Not Me.MailReceiveSmtp.Equals(.MailReceiveSmtp) Then Return False
                'S/MIME設定
                If Not Me.Smime.Equals(.Smime) Then Return False
                'Web service設定
                If Not Me.WebService.Equals(.WebService) Then Return False
                'WebDAV設定情報
                If Not Me.WebDav.Equals(.WebDav) Then Return False
                'WebDAVサーバー情報
                If Not Me.WebDavSever.Equals(.WebDavSever) Then Return False
                'IEEE802.1X設定
                If Not Me.Ieee8021x.Equals(.Ieee8021x) Then Return False
                '証明書に関する設定
                If Not Me.CertificateVerification.Equals(.CertificateVerification) Then Return False
                'BmLINKS設定
                If Not Me.BmlinksSetting.Equals(.BmlinksSetting) Then Return False
                'SSDP設定
                If Not Me.SsdpSetting.Equals(.SsdpSetting) Then Return False
            End With
            ' Reached only after all thirty-one members compared equal. A setting that exists in
            ' the class but is not checked above would be ignored, so two containers differing
            ' only in it would be reported equal.
            Return True
        End Function
#End Region

    End Class
End Namespace
