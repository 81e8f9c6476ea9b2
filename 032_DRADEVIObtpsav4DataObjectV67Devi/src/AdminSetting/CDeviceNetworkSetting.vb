' Gathers a device's network-related settings into one object: one sub-setting object per protocol
' or feature, plus a single string flag. Every field starts as a new default instance. Each public
' read/write property hands out or replaces that reference directly, and XML serialization with
' System.Xml.Serialization reads and writes the tree through these properties, with one element
' renamed and the flag excluded. Copy builds a fresh instance and fills each member from that
' member's own Copy, while Equals walks the same members in the same order and stops at the first
' mismatch. Adding a setting therefore means changing the field, the property, Copy and Equals
' together.
Imports System.Xml.Serialization

Namespace AdminSetting

    ''' <summary>
    ''' No constructor is declared, so the implicit parameterless one runs the field initializers. A
    ''' new instance therefore holds an object in every member and PswcEnable equal to "true". An
    ''' XML reader starts from this same state, and any element missing from the XML keeps its
    ''' default.
    ''' </summary>
    Public Class CDeviceNetworkSetting

#Region "メンバー定義"

        ''' <summary>【メンバー】SNMP設定</summary>
        Private mySnmp As New Network.CSnmp

        ''' <summary>【メンバー】TCP/IP全般設定</summary>
        Private myTcpipGeneral As New Network.CTcpipGeneral

        ''' <summary>【メンバー】LPR送信設定</summary>
        Private myLpr As New Network.CLpr

        ''' <summary>【メンバー】Rawポート番号設定</summary>
        Private myRawPort As New Network.CRawPort

        ''' <summary>【メンバー】IPP設定</summary>
        Private myIpp As New Network.CIpp

        ''' <summary>【メンバー】FTPクライアント設定</summary>
        Private myFtpClient As New Network.CFtpClient

        ''' <summary>【メンバー】HTTPサーバー設定</summary>
        Private myHttp As New Network.CHttp

        ''' <summary>【メンバー】メール送信設定</summary>
        Private myMailSend As New Network.CMailSend

        ''' <summary>【メンバー】メール受信設定</summary>
        Private myMailReceive As New Network.CMailReceive

        ''' <summary>【メンバー】SLP設定</summary>
        Private mySlp As New Network.CSlp

        ''' <summary>【メンバー】LDAPサーバー設定</summary>
        Private myLdap As New Network.CLdap

        ''' <summary>【メンバー】SSL/TLS設定</summary>
        Private mySsl As New Network.CSsl

        ''' <summary>【メンバー】Windowsネットワーク設定</summary>
        Private myWindowsNetwork As New Network.CWindowsNetwork

        ''' <summary>【メンバー】FTPサーバー設定</summary>
        Private myFtpd As New Network.CFtpd

        ''' <summary>【メンバー】OpenAPI設定</summary>
        Private myOpenApiSetting As New Network.COpenAPISetting

        ''' <summary>【メンバー】IPフィルタリング設定</summary>
        Private myIPFiltering As New Network.CIPFiltering

        ''' <summary>【メンバー】NTP設定</summary>
        Private myNtp As New Network.CNtp

        ''' <summary>【メンバー】Tcp Socket設定</summary>
        Private myTcpSocket As New Network.CTcpSocket

        ''' <summary>【メンバー】Bonjour設定</summary>
        Private myBonjour As New Network.CBonjour

        ''' <summary>【メンバー】ネットワークFAX設定</summary>
        Private myNetworkFax As New Network.CNetworkFax

        ''' <summary>【メンバー】メール受信（SMTP RX）設定</summary>
        Private myMailReceiveSmtp As New Network.CMailReceiveSmtp

        ''' <summary>【メンバー】S/MIME設定</summary>
        Private mySmime As New Network.CSmimeSetting
        ''' <summary>【メンバー】WebService設定</summary>
        Private myWebService As New Network.CWebServiceSetting
        ''' <summary>【メンバー】WebDav設定</summary>
        Private myWebDav As New Network.CWebDavSetting
        ''' <summary>【メンバー】設置先WebDavサーバー設定</summary>
        Private myWebDavServer As New Network.Parameter.CWebDavServerSetting
        ''' <summary>【メンバー】IEEE802.1x設定</summary>
        Private myIeee8021x As New Network.CIeee8021x
        ''' <summary>【メンバー】証明書検証設定</summary>
        Private myCertificateVerification As New Network.CCertificateVerification

        ''' <summary>【メンバー】bmlinks設定</summary>
        Private myBmlinksSetting As New Network.CBmlinksSetting()
        ''' <summary>【メンバー】SSDP設定</summary>
        Private mySsdpSetting As New Network.CSsdpSetting()

        ''' <summary>【メンバー】ファクス設定</summary>
        Private myDeviceFaxSetting As New CDeviceFaxSetting()

        ''' <summary>【メンバー】SingleSignOnDomain設定</summary>
        Private mySingleSignOnDomain As New Network.CSingleSignOnDomain()

        ''' <summary>【メンバー】SingleSignOnService設定</summary>
        Private mySingleSignOnService As New Network.CSingleSignOnService()

        ''' <summary>【メンバー】AndroidPanel設定</summary>
        Private myAndroidPanel As New Network.CAndroidPanel()

        ''' <summary>【メンバー】PSWC動作の可否設定</summary>
        Private myPswcEnable As String = "true"

#End Region

#Region "プロパティ定義"

        ''' <summary>SNMP設定を取得・設定します。</summary>
        Public Property Snmp() As Network.CSnmp
            Get
                ' Getters return the stored object itself, not a copy, so a caller that changes
                ' the returned SNMP setting changes this instance as well. Copy is the way to get
                ' member objects that are not this instance's own references.
                Return mySnmp
            End Get
            Set(ByVal Value As Network.CSnmp)
                ' Setters store the given reference without checking it. Assigning Nothing here is
                ' accepted, but Copy and Equals then throw a NullReferenceException when they
                ' reach this member.
                mySnmp = Value
            End Set
        End Property

        ''' <summary>TCP/IP全般設定を取得・設定します。</summary>
        Public Property TcpipGeneral() As Network.CTcpipGeneral
            Get
                Return myTcpipGeneral
            End Get
            Set(ByVal Value As Network.CTcpipGeneral)
                ' As with every property in this class, the assigned object stays shared with the
                ' caller, so later changes made through the caller's reference show up in this
                ' instance.
                myTcpipGeneral = Value
            End Set
        End Property

        ''' <summary>LPR送信設定を取得・設定します。</summary>
        Public Property Lpr() As Network.CLpr
            Get
                Return myLpr
            End Get
            Set(ByVal Value As Network.CLpr)
                myLpr = Value
            End Set
        End Property

        ''' <summary>RAWポート番号設定を取得・設定します。</summary>
        Public Property RawPort() As Network.CRawPort
            Get
                Return myRawPort
            End Get
            Set(ByVal Value As Network.CRawPort)
                myRawPort = Value
            End Set
        End Property

        ''' <summary>IPP設定を取得・設定します。</summary>
        Public Property Ipp() As Network.CIpp
            Get
                Return myIpp
            End Get
            Set(ByVal Value As Network.CIpp)
                myIpp = Value
            End Set
        End Property

        ''' <summary>FTPクライアント設定を取得・設定します。</summary>
        Public Property FtpClient() As Network.CFtpClient
            Get
                Return myFtpClient
            End Get
            Set(ByVal Value As Network.CFtpClient)
                myFtpClient = Value
            End Set
        End Property

        ''' <summary>HTTPサーバー設定を取得・設定します。</summary>
        Public Property Http() As Network.CHttp
            Get
                Return myHttp
            End Get
            Set(ByVal Value As Network.CHttp)
                myHttp = Value
            End Set
        End Property

        ''' <summary>メール送信設定を取得・設定します。</summary>
        Public Property MailSend() As Network.CMailSend
            Get
                ' Mail sending, mail receiving and SMTP receiving are held in three separate
                ' members, and Copy and Equals handle each of them on its own.
                Return myMailSend
            End Get
            Set(ByVal Value As Network.CMailSend)
                myMailSend = Value
            End Set
        End Property

        ''' <summary>メール受信設定を取得・設定します。</summary>
        Public Property MailReceive() As Network.CMailReceive
            Get
                Return myMailReceive
            End Get
            Set(ByVal Value As Network.CMailReceive)
                myMailReceive = Value
            End Set
        End Property

        ''' <summary>SLP設定を取得・設定します。</summary>
        Public Property Slp() As Network.CSlp
            Get
                Return mySlp
            End Get
            Set(ByVal Value As Network.CSlp)
                mySlp = Value
            End Set
        End Property

        ''' <summary>LDAPサーバー設定を取得・設定します。</summary>
        Public Property Ldap() As Network.CLdap
            Get
                Return myLdap
            End Get
            Set(ByVal Value As Network.CLdap)
                myLdap = Value
            End Set
        End Property

        ''' <summary>SSL/TLS設定を取得・設定します。</summary>
        Public Property Ssl() As Network.CSsl
            Get
                Return mySsl
            End Get
            Set(ByVal Value As Network.CSsl)
                mySsl = Value
            End Set
        End Property

        ''' <summary>Windowsネットワーク設定を取得・設定します。</summary>
        Public Property WindowsNetwork() As Network.CWindowsNetwork
            Get
                Return myWindowsNetwork
            End Get
            Set(ByVal Value As Network.CWindowsNetwork)
                myWindowsNetwork = Value
            End Set
        End Property

        ''' <summary>FTPサーバー設定を取得・設定します。</summary>
        Public Property Ftpd() As Network.CFtpd
            Get
                ' FTP server settings are kept apart from FtpClient; the two are copied and
                ' compared independently.
                Return myFtpd
            End Get
            Set(ByVal Value As Network.CFtpd)
                myFtpd = Value
            End Set
        End Property

        ''' <summary>OpenAPI設定を取得・設定します。</summary>
        Public Property OpenApiSetting() As Network.COpenAPISetting
            Get
                Return myOpenApiSetting
            End Get
            Set(ByVal Value As Network.COpenAPISetting)
                myOpenApiSetting = Value
            End Set
        End Property

        ''' <summary>IPフィルタリング設定を取得・設定します。</summary>
        Public Property IPFiltering() As Network.CIPFiltering
            Get
                Return myIPFiltering
            End Get
            Set(ByVal Value As Network.CIPFiltering)
                myIPFiltering = Value
            End Set
        End Property

        ''' <summary>NTP設定を取得・設定します。</summary>
        Public Property Ntp() As Network.CNtp
            Get
                Return myNtp
            End Get
            Set(ByVal Value As Network.CNtp)
                myNtp = Value
            End Set
        End Property

        ''' <summary>Tcp Socket設定を取得・設定します。</summary>
        Public Property TcpSocket() As Network.CTcpSocket
            Get
                Return myTcpSocket
            End Get
            Set(ByVal Value As Network.CTcpSocket)
                myTcpSocket = Value
            End Set
        End Property

        ''' <summary>Bonjour設定を取得・設定します。</summary>
        Public Property Bonjour() As Network.CBonjour
            Get
                Return myBonjour
            End Get
            Set(ByVal Value As Network.CBonjour)
                myBonjour = Value
            End Set
        End Property

        ''' <summary>ネットワークFAX設定を取得・設定します。</summary>
        Public Property NetworkFax() As Network.CNetworkFax
            Get
                ' Network FAX settings are held separately from DeviceFaxSetting, and the two are
                ' copied and compared as independent members.
                Return myNetworkFax
            End Get
            Set(ByVal Value As Network.CNetworkFax)
                myNetworkFax = Value
            End Set
        End Property

        ''' <summary>メール受信（SMTP RX）設定を取得・設定します。</summary>
        Public Property MailReceiveSmtp() As Network.CMailReceiveSmtp
            Get
                Return myMailReceiveSmtp
            End Get
            Set(ByVal Value As Network.CMailReceiveSmtp)
                myMailReceiveSmtp = Value
            End Set
        End Property

        ''' <summary>S/MIME設定を取得・設定します。</summary>
        Public Property Smime() As Network.CSmimeSetting
            Get
                Return mySmime
            End Get
            Set(ByVal Value As Network.CSmimeSetting)
                mySmime = Value
            End Set
        End Property

        ''' <summary>WebService設定を取得・設定します。</summary>
        Public Property WebService() As Network.CWebServiceSetting
            Get
                Return myWebService
            End Get
            Set(ByVal Value As Network.CWebServiceSetting)
                myWebService = Value
            End Set
        End Property

        ''' <summary>WebDav設定を取得・設定します。</summary>
        <XmlElement("WebDavSetting")>
        Public Property WebDav() As Network.CWebDavSetting
            Get
                ' The XmlElement attribute makes serialization write and read this property under
                ' the element name WebDavSetting rather than WebDav. Renaming the property
                ' therefore leaves the XML unchanged, while editing the attribute changes the
                ' element name the XML must carry.
                Return myWebDav
            End Get
            Set(ByVal value As Network.CWebDavSetting)
                myWebDav = value
            End Set
        End Property

        ''' <summary>設置先Webdavサーバー設定を取得・設定します。</summary>
        Public Property WebDavSever() As Network.Parameter.CWebDavServerSetting
            Get
                ' This property has no XmlElement attribute, so its XML element name is the
                ' property name WebDavSever as spelled, and renaming the property changes the
                ' element the XML must carry.
                Return myWebDavServer
            End Get
            Set(ByVal value As Network.Parameter.CWebDavServerSetting)
                myWebDavServer = value
            End Set
        End Property

        ''' <summary>IEEE802.1x設定を取得・設定します。</summary>
        Public Property Ieee8021x() As Network.CIeee8021x
            Get
                Return myIeee8021x
            End Get
            Set(ByVal value As Network.CIeee8021x)
                myIeee8021x = value
            End Set
        End Property

        ''' <summary>証明書検証設定を取得・設定します。</summary>
        Public Property CertificateVerification() As Network.CCertificateVerification
            Get
                Return myCertificateVerification
            End Get
            Set(ByVal value As Network.CCertificateVerification)
                myCertificateVerification = value
            End Set
        End Property

        ''' <summary>bmlinks設定を取得・設定します。</summary>
        Public Property BmlinksSetting() As Network.CBmlinksSetting
            Get
                Return myBmlinksSetting
            End Get
            Set(ByVal value As Network.CBmlinksSetting)
                myBmlinksSetting = value
            End Set
        End Property

        ''' <summary>SSDP設定を取得・設定します。</summary>
        Public Property SsdpSetting() As Network.CSsdpSetting
            Get
                Return mySsdpSetting
            End Get
            Set(ByVal value As Network.CSsdpSetting)
                mySsdpSetting = value
            End Set
        End Property

        ''' <summary>FAX設定を取得・設定します。</summary>
        Public Property DeviceFaxSetting() As CDeviceFaxSetting
            Get
                ' Unlike the other members, this one is typed CDeviceFaxSetting from this
                ' namespace rather than a Network type, but Copy and Equals treat it the same way.
                Return myDeviceFaxSetting
            End Get
            Set(ByVal value As CDeviceFaxSetting)
                myDeviceFaxSetting = value
            End Set
        End Property

        ''' <summary>シングルサインオンドメイン設定を取得・設定します。</summary>
        Public Property SingleSignOnDomain() As Network.CSingleSignOnDomain
            Get
                Return mySingleSignOnDomain
            End Get
            Set(ByVal value As Network.CSingleSignOnDomain)
                mySingleSignOnDomain = value
            End Set
        End Property

        ''' <summary>シングルサインオンサービス設定を取得・設定します。</summary>
        Public Property SingleSignOnService() As Network.CSingleSignOnService
            Get
                Return mySingleSignOnService
            End Get
            Set(ByVal value As Network.CSingleSignOnService)
                mySingleSignOnService = value
            End Set
        End Property

        ''' <summary>AndroidPanel設定を取得・設定します。</summary>
        Public Property AndroidPanel() As Network.CAndroidPanel
            Get
                Return myAndroidPanel
            End Get
            Set(ByVal value As Network.CAndroidPanel)
                myAndroidPanel = value
            End Set
        End Property

        ''' <summary>pswc動作の可否設定を取得・設定します。</summary>
        <XmlIgnore()>
        Public Property PswcEnable() As String
            Get
                ' XmlIgnore keeps this flag out of serialized XML, so after reading XML it holds
                ' the initializer value "true", yet Copy and Equals both include it.
                Return myPswcEnable
            End Get
            Set(ByVal value As String)
                ' Any string is accepted, including Nothing. The value is text, not a Boolean, so
                ' "true", "True" and "1" are three distinct values here.
                myPswcEnable = value
            End Set
        End Property

#End Region

#Region "メソッド"

        ''' <summary>
        ''' CDeviceNetworkSettingクラスのデータをコピーし、新しいインスタンスを生成します。
        ''' </summary>
        ''' <returns>CDeviceNetworkSettingクラスの新しいインスタンス</returns>
        Public Function Copy() As CDeviceNetworkSetting
            ' The new object already holds default members from the field initializers, and each
            ' line below replaces one of them, so those default objects are simply dropped.
            Dim newObj As New CDeviceNetworkSetting
            With newObj
                ' Each member supplies its own Copy, so how deep the result goes depends on those
                ' member types. This method never assigns this instance's member references
                ' directly, only what each Copy call returns.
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
                .NetworkFax = Me.NetworkFax.Copy
                .MailReceiveSmtp = Me.MailReceiveSmtp.Copy
                .Smime = Me.Smime.Copy
                .WebService = Me.WebService.Copy
                .WebDav = Me.WebDav.Copy
                .WebDavSever = Me.WebDavSever.Copy
                .Ieee8021x = Me.Ieee8021x.Copy
                .CertificateVerification = Me.CertificateVerification.Copy
                .BmlinksSetting = Me.BmlinksSetting.Copy
                .SsdpSetting = Me.SsdpSetting.Copy
                .DeviceFaxSetting = Me.DeviceFaxSetting.Copy
                .SingleSignOnDomain = Me.SingleSignOnDomain.Copy
                .SingleSignOnService = Me.SingleSignOnService.Copy
                .AndroidPanel = Me.AndroidPanel.Copy
                ' Strings cannot be changed in place, so sharing the same string reference gives
                ' the copy an independent value without needing a Copy call.
                .PswcEnable = Me.PswcEnable
            End With
            ' If any member of this instance is Nothing, execution never gets here, because the
            ' Copy call on that member throws first.
            Return newObj
        End Function

        ''' <summary>
        ''' 指定されたCDeviceNetworkSettingオブジェクトの値と等しいかどうかを示します。
        ''' </summary>
        ''' <param name="objInfo">CDeviceNetworkSettingオブジェクト</param>
        ''' <returns>True:等しい、False:等しくない</returns>
        Public Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
            ' This Equals takes a CDeviceNetworkSetting and is a different member from
            ' Object.Equals(Object), so calls made through an Object reference, as collections do,
            ' do not use this comparison. Passing Nothing throws a NullReferenceException at the
            ' first member access.
            With objInfo
                ' Checks run in the same order as Copy and return False at the first difference,
                ' so later members are not compared. For example, if only the Lpr settings differ,
                ' Snmp and TcpipGeneral pass, Lpr fails, and the remaining 31 comparisons never
                ' run. Each comparison uses whatever Equals the member type defines.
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
                ' WebDav and WebDavSever are compared separately, so two objects with equal WebDav
                ' settings but different server settings are unequal.
                If Not Me.WebDavSever.Equals(.WebDavSever) Then Return False
                If Not Me.Ieee8021x.Equals(.Ieee8021x) Then Return False
                If Not Me.CertificateVerification.Equals(.CertificateVerification) Then Return False
                If Not Me.BmlinksSetting.Equals(.BmlinksSetting) Then Return False
                If Not Me.SsdpSetting.Equals(.SsdpSetting) Then Return False
                If Not Me.DeviceFaxSetting.Equals(.DeviceFaxSetting) Then Return False
                If Not Me.SingleSignOnDomain.Equals(.SingleSignOnDomain) Then Return False
                If Not Me.SingleSignOnService.Equals(.SingleSignOnService) Then Return False
                If Not Me.AndroidPanel.Equals(.AndroidPanel) Then Return False
                ' String.Equals compares ordinally and case-sensitively, so "true" against "True"
                ' returns False. If this instance holds Nothing the call throws, while Nothing on
                ' the other side just gives False.
                If Not Me.PswcEnable.Equals(.PswcEnable) Then Return False
            End With
            ' Reached only when all 34 member comparisons succeed, including the string flag that
            ' XML serialization skips.
            Return True
        End Function

#End Region
    End Class

End Namespace
