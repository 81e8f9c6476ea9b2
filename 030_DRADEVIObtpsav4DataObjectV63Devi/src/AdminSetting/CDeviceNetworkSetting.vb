' Groups the network-related sub-settings of a device (protocols, mail, security, discovery, fax,
' single sign-on, panel) into one object that XmlSerializer can read and write through its public
' read/write properties. Each sub-setting lives in a private field that starts as a fresh default
' instance, so a new container exposes a populated object through each class-typed property until
' a caller replaces it. Copy builds a second container by asking each child for its own Copy.
' Equals walks the children in declaration order and returns False at the first one whose own
' Equals reports a difference. The string flag PswcEnable is copied and compared too, but it is
' kept out of the XML.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Consts


''' <summary> 
'''デバイスの「ネットワーク設定」に関する情報を管理するクラス 
''' </summary> 
Namespace AdminSetting

    ''' <summary>
    ''' Has no explicit constructor, so the implicit parameterless one runs the field initializers.
    ''' XmlSerializer needs such a constructor, and Copy relies on it to create the target before
    ''' overwriting each field.
    ''' </summary>
    Public Class CDeviceNetworkSetting

#Region "プロパティ"

        ''' <summary>
        ''' Every field below is created with New at construction, so the getters return an object
        ''' rather than Nothing on a freshly built instance. Copy and Equals depend on that, because
        ''' they call methods on each child without testing for Nothing.
        ''' </summary>
        Private mySnmp As New Network.CSnmp
        Private myTcpipGeneral As New Network.CTcpipGeneral
        Private myLpr As New Network.CLpr
        Private myRawPort As New Network.CRawPort
        Private myIpp As New Network.CIpp
        Private myFtpClient As New Network.CFtpClient
        Private myHttp As New Network.CHttp
        Private myMailSend As New Network.CMailSend
        Private myMailReceive As New Network.CMailReceive
        Private mySlp As New Network.CSlp
        Private myLdap As New Network.CLdap
        Private mySsl As New Network.CSsl
        Private myNetWare As New Network.CNetWare
        Private myAppleTalk As New Network.CAppleTalk
        Private myWindowsNetwork As New Network.CWindowsNetwork
        Private myFtpd As New Network.CFtpd
        Private myOpenApiSetting As New Network.COpenAPISetting
        Private myIPFiltering As New Network.CIPFiltering
        Private myNtp As New Network.CNtp
        Private myTcpSocket As New Network.CTcpSocket
        Private myBonjour As New Network.CBonjour
        Private myNetworkFax As New Network.CNetworkFax
        Private myMailReceiveSmtp As New Network.CMailReceiveSmtp
        Private mySmime As New Network.CSmimeSetting
        Private myWebService As New Network.CWebServiceSetting
        Private myWebDav As New Network.CWebDavSetting
        ''' <summary>
        ''' Unlike the neighbouring fields, this type comes from the Network.Parameter namespace,
        ''' yet Copy and Equals treat it exactly like the others.
        ''' </summary>
        Private myWebDavServer As New Network.Parameter.CWebDavServerSetting
        Private myIeee8021x As New Network.CIeee8021x
        Private myCertificateVerification As New Network.CCertificateVerification
        Private myBmlinksSetting As New Network.CBmlinksSetting
        Private mySsdpSetting As New Network.CSsdpSetting
        ''' <summary>
        ''' This fax setting type is referenced without the Network qualifier, yet it takes part in
        ''' Copy and Equals exactly like the network children.
        ''' </summary>
        Private myDeviceFaxSetting As New CDeviceFaxSetting
        Private mySingleSignOnDomain As New Network.CSingleSignOnDomain
        Private mySingleSignOnService As New Network.CSingleSignOnService
        Private myAndroidPanel As New Network.CAndroidPanel
        ''' <summary>
        ''' Held as text rather than Boolean, with the lowercase string "true" as default. Equals
        ''' compares it with String.Equals, which is ordinal and case-sensitive, so "True" and
        ''' "true" count as different.
        ''' </summary>
        Private myPswcEnable As String = "true"

        ''' <summary> 
        ''' SNMP設定情報 
        ''' </summary> 
        Public Property Snmp() As Network.CSnmp
            Get
                ' Getters hand out the stored instance itself, so changes a caller makes through
                ' the returned object show up in this container. Use Copy when an independent
                ' snapshot is needed.
                Return mySnmp
            End Get
            Set(ByVal Value As Network.CSnmp)
                ' Setters accept any value without validation, including Nothing. Because Copy and
                ' Equals call Copy and Equals on each child, a child set to Nothing makes those
                ' methods throw NullReferenceException.
                mySnmp = Value
            End Set
        End Property
        ''' <summary> 
        ''' TCPip 一般設定情報 
        ''' </summary> 
        Public Property TcpipGeneral() As Network.CTcpipGeneral
            Get
                Return myTcpipGeneral
            End Get
            Set(ByVal Value As Network.CTcpipGeneral)
                myTcpipGeneral = Value
            End Set
        End Property
        ''' <summary> 
        ''' LPR設定情報 
        ''' </summary> 
        Public Property Lpr() As Network.CLpr
            Get
                Return myLpr
            End Get
            Set(ByVal Value As Network.CLpr)
                myLpr = Value
            End Set
        End Property
        ''' <summary> 
        ''' RAW Port設定情報 
        ''' </summary> 
        Public Property RawPort() As Network.CRawPort
            Get
                Return myRawPort
            End Get
            Set(ByVal Value As Network.CRawPort)
                myRawPort = Value
            End Set
        End Property
        ''' <summary> 
        ''' IPP設定情報 
        ''' </summary> 
        Public Property Ipp() As Network.CIpp
            Get
                Return myIpp
            End Get
            Set(ByVal Value As Network.CIpp)
                myIpp = Value
            End Set
        End Property
        ''' <summary> 
        ''' FTPClient設定情報 
        ''' </summary> 
        Public Property FtpClient() As Network.CFtpClient
            Get
                Return myFtpClient
            End Get
            Set(ByVal Value As Network.CFtpClient)
                myFtpClient = Value
            End Set
        End Property
        ''' <summary> 
        ''' HTTP設定情報 
        ''' </summary> 
        Public Property Http() As Network.CHttp
            Get
                Return myHttp
            End Get
            Set(ByVal Value As Network.CHttp)
                myHttp = Value
            End Set
        End Property
        ''' <summary> 
        ''' MailSend設定情報 
        ''' </summary> 
        Public Property MailSend() As Network.CMailSend
            Get
                Return myMailSend
            End Get
            Set(ByVal Value As Network.CMailSend)
                myMailSend = Value
            End Set
        End Property
        ''' <summary> 
        ''' MailReceive設定情報 
        ''' </summary> 
        Public Property MailReceive() As Network.CMailReceive
            Get
                Return myMailReceive
            End Get
            Set(ByVal Value As Network.CMailReceive)
                myMailReceive = Value
            End Set
        End Property
        ''' <summary> 
        ''' SLP設定情報 
        ''' </summary> 
        Public Property Slp() As Network.CSlp
            Get
                Return mySlp
            End Get
            Set(ByVal Value As Network.CSlp)
                mySlp = Value
            End Set
        End Property
        ''' <summary> 
        ''' LDAP設定情報 
        ''' </summary> 
        Public Property Ldap() As Network.CLdap
            Get
                Return myLdap
            End Get
            Set(ByVal Value As Network.CLdap)
                myLdap = Value
            End Set
        End Property
        ''' <summary> 
        ''' SSL設定情報 
        ''' </summary> 
        Public Property Ssl() As Network.CSsl
            Get
                Return mySsl
            End Get
            Set(ByVal Value As Network.CSsl)
                mySsl = Value
            End Set
        End Property
        ''' <summary> 
        ''' NetWare設定情報 
        ''' </summary> 
        Public Property NetWare() As Network.CNetWare
            Get
                Return myNetWare
            End Get
            Set(ByVal Value As Network.CNetWare)
                myNetWare = Value
            End Set
        End Property
        ''' <summary> 
        ''' Apple Talk設定情報 
        ''' </summary> 
        Public Property AppleTalk() As Network.CAppleTalk
            Get
                Return myAppleTalk
            End Get
            Set(ByVal Value As Network.CAppleTalk)
                myAppleTalk = Value
            End Set
        End Property
        ''' <summary> 
        ''' Windows Network設定情報 
        ''' </summary> 
        Public Property WindowsNetwork() As Network.CWindowsNetwork
            Get
                Return myWindowsNetwork
            End Get
            Set(ByVal Value As Network.CWindowsNetwork)
                myWindowsNetwork = Value
            End Set
        End Property
        ''' <summary> 
        ''' FTPd設定情報 
        ''' </summary> 
        Public Property Ftpd() As Network.CFtpd
            Get
                Return myFtpd
            End Get
            Set(ByVal Value As Network.CFtpd)
                myFtpd = Value
            End Set
        End Property
        ''' <summary> 
        ''' WEB連携設定情報 
        ''' </summary> 
        Public Property OpenApiSetting() As Network.COpenAPISetting
            Get
                Return myOpenApiSetting
            End Get
            Set(ByVal Value As Network.COpenAPISetting)
                myOpenApiSetting = Value
            End Set
        End Property
        ''' <summary> 
        ''' IPアドレスフィルタリング設定情報 
        ''' </summary> 
        Public Property IPFiltering() As Network.CIPFiltering
            Get
                Return myIPFiltering
            End Get
            Set(ByVal Value As Network.CIPFiltering)
                myIPFiltering = Value
            End Set
        End Property
        ''' <summary> 
        ''' NTP設定情報 
        ''' </summary> 
        Public Property Ntp() As Network.CNtp
            Get
                Return myNtp
            End Get
            Set(ByVal Value As Network.CNtp)
                myNtp = Value
            End Set
        End Property
        ''' <summary> 
        ''' TcpSocket設定情報 
        ''' </summary> 
        Public Property TcpSocket() As Network.CTcpSocket
            Get
                Return myTcpSocket
            End Get
            Set(ByVal Value As Network.CTcpSocket)
                myTcpSocket = Value
            End Set
        End Property
        ''' <summary> 
        ''' Bonjour設定情報 
        ''' </summary> 
        Public Property Bonjour() As Network.CBonjour
            Get
                Return myBonjour
            End Get
            Set(ByVal Value As Network.CBonjour)
                myBonjour = Value
            End Set
        End Property
        ''' <summary> 
        ''' 拡張機能同時利用設定情報 
        ''' </summary> 
        Public Property NetworkFax() As Network.CNetworkFax
            Get
                Return myNetworkFax
            End Get
            Set(ByVal Value As Network.CNetworkFax)
                myNetworkFax = Value
            End Set
        End Property
        ''' <summary> 
        ''' SMTP受信設定 
        ''' </summary> 
        Public Property MailReceiveSmtp() As Network.CMailReceiveSmtp
            Get
                Return myMailReceiveSmtp
            End Get
            Set(ByVal Value As Network.CMailReceiveSmtp)
                myMailReceiveSmtp = Value
            End Set
        End Property

        ''' <summary>
        ''' Smimeの設定項目 
        ''' </summary> 
        Public Property Smime() As Network.CSmimeSetting
            Get
                Return mySmime
            End Get
            Set(ByVal Value As Network.CSmimeSetting)
                mySmime = Value
            End Set
        End Property

        ''' <summary>
        ''' Web Service の設定項目 
        ''' </summary> 
        Public Property WebService() As Network.CWebServiceSetting
            Get
                Return myWebService
            End Get
            Set(ByVal Value As Network.CWebServiceSetting)
                myWebService = Value
            End Set
        End Property
        ''' <summary>
        ''' WebDav の設定項目 
        ''' </summary> 
        <XmlElement(ElementName:="WebDavSetting")>
        Public Property WebDav() As Network.CWebDavSetting
            Get
                ' The XmlElement attribute makes XmlSerializer write and read this property under
                ' the element name WebDavSetting. The property can therefore be renamed without
                ' changing the XML, but changing the attribute would stop existing documents from
                ' mapping here.
                Return myWebDav
            End Get
            Set(ByVal Value As Network.CWebDavSetting)
                myWebDav = Value
            End Set
        End Property
        ''' <summary>
        ''' WebDavサーバ設定
        ''' </summary> 
        Public Property WebDavSever As Network.Parameter.CWebDavServerSetting
            Get
                ' Without an XmlElement attribute, the element name is the property name
                ' WebDavSever as spelled. Renaming the property would change the XML element, and
                ' existing serialized data would no longer fill it.
                Return myWebDavServer
            End Get
            Set(ByVal Value As Network.Parameter.CWebDavServerSetting)
                myWebDavServer = Value
            End Set
        End Property
        ''' <summary>
        ''' IEEE802.1X設定
        ''' </summary>
        Public Property Ieee8021x() As Network.CIeee8021x
            Get
                Return myIeee8021x
            End Get
            Set(ByVal Value As Network.CIeee8021x)
                myIeee8021x = Value
            End Set
        End Property
        ''' <summary>
        ''' サーバ証明書検証設定
        ''' </summary>
        Public Property CertificateVerification() As Network.CCertificateVerification
            Get
                Return myCertificateVerification
            End Get
            Set(ByVal Value As Network.CCertificateVerification)
                myCertificateVerification = Value
            End Set
        End Property

        ''' <summary>
        ''' Netトランスファー設定情報
        ''' </summary>
        Public Property BmlinksSetting() As Network.CBmlinksSetting
            Get
                Return myBmlinksSetting
            End Get
            Set(ByVal Value As Network.CBmlinksSetting)
                myBmlinksSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' SSDP設定情報
        ''' </summary>
        Public Property SsdpSetting() As Network.CSsdpSetting
            Get
                Return mySsdpSetting
            End Get
            Set(ByVal Value As Network.CSsdpSetting)
                mySsdpSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' FAX設定項目
        ''' </summary>
        Public Property DeviceFaxSetting() As CDeviceFaxSetting
            Get
                ' Copy and Equals call this child's own Copy and Equals just as for the Network
                ' types, so CDeviceFaxSetting has to provide both.
                Return myDeviceFaxSetting
            End Get
            Set(ByVal Value As CDeviceFaxSetting)
                myDeviceFaxSetting = Value
            End Set
        End Property

        ''' <summary> 
        ''' シングルサインオンドメイン設定情報 
        ''' </summary> 
        Public Property SingleSignOnDomain() As Network.CSingleSignOnDomain
            Get
                Return mySingleSignOnDomain
            End Get
            Set(ByVal Value As Network.CSingleSignOnDomain)
                mySingleSignOnDomain = Value
            End Set
        End Property

        ''' <summary>  
        ''' シングルサインオンサービスの有効・無効を切り替えるための情報
        ''' </summary>  
        Public Property SingleSignOnService() As Network.CSingleSignOnService
            Get
                Return mySingleSignOnService
            End Get
            Set(ByVal Value As Network.CSingleSignOnService)
                mySingleSignOnService = Value
            End Set
        End Property

        ''' <summary>
        ''' AndroidPanel設定情報
        ''' </summary>
        Public Property AndroidPanel() As Network.CAndroidPanel
            Get
                Return myAndroidPanel
            End Get
            Set(ByVal Value As Network.CAndroidPanel)
                myAndroidPanel = Value
            End Set
        End Property

        ''' <summary> 
        ''' PSWC有効項目 
        ''' </summary> 
        <XmlIgnore()>
        Public Property PswcEnable() As String
            Get
                ' The XmlIgnore attribute keeps this value out of serialized XML, so a
                ' deserialized instance keeps the field default "true" whatever the source
                ' instance held. Only Copy carries the actual value across.
                Return myPswcEnable
            End Get
            Set(ByVal Value As String)
                myPswcEnable = Value
            End Set
        End Property

#End Region

#Region "メソッド"

        ''' <summary> 
        ''' インスタンスの複製を作成する 
        ''' </summary> 
        Public Function Copy() As CDeviceNetworkSetting
            ' Constructing the target runs all field initializers, creating default children that
            ' the assignments below immediately replace with copies of this instance's children.
            Dim copyInfo As New CDeviceNetworkSetting
            ' objInfo is only a second reference to the same new object, used as the With target;
            ' copyInfo is what gets returned.
            Dim objInfo As CDeviceNetworkSetting = copyInfo
            With objInfo
                ' Each assignment takes whatever the child's own Copy returns, so how deep the
                ' duplicate goes depends on each child type's Copy. This method adds no copying of
                ' its own beyond that.
                .Snmp = Me.Snmp.Copy()
                .TcpipGeneral = Me.TcpipGeneral.Copy
                .Lpr = Me.Lpr.Copy

                ' The assignments follow the property declaration order. A new sub-setting added
                ' to the class must also be added here and in Equals; otherwise copies carry the
                ' fresh default instead of the source value, and Equals ignores it.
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
                .BmlinksSetting = Me.BmlinksSetting.Copy
                .SsdpSetting = Me.SsdpSetting.Copy
                ' The fax child is duplicated through its own Copy like the network children, so
                ' the copy does not share this object with the original unless that Copy returns
                ' the same instance.
                .DeviceFaxSetting = Me.DeviceFaxSetting.Copy
                .SingleSignOnDomain = Me.SingleSignOnDomain.Copy
                .SingleSignOnService = Me.SingleSignOnService.Copy
                .AndroidPanel = Me.AndroidPanel.Copy
                ' Strings are immutable in .NET, so sharing the same string reference between
                ' original and copy is enough. Assigning a new value to either side later does not
                ' affect the other.
                .PswcEnable = Me.PswcEnable
            End With
            ' Clearing the alias does not affect the returned object, because copyInfo still
            ' references it.
            objInfo = Nothing
            Return copyInfo
        End Function

        ''' <summary> 
        ''' インスタンスの内容が等しいか検査する 
        ''' </summary> 
        Public Overloads Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
            ' objInfo must not be Nothing, because the first member access through the With block
            ' would throw NullReferenceException rather than return False. This method overloads
            ' rather than overrides Object.Equals, so it runs only when the argument's static type
            ' is CDeviceNetworkSetting; calls through an Object-typed reference still use the
            ' inherited Equals.
            With objInfo
                ' Each line calls Equals on this instance's child, so this instance's children
                ' must be non-Nothing, while a Nothing child on objInfo is simply passed as the
                ' argument. Example: if only Ldap differs, the checks for Snmp through Slp pass,
                ' the Ldap line returns False, and nothing after it is evaluated.
                If (Not Me.Snmp.Equals(.Snmp)) Then Return False
                If (Not Me.TcpipGeneral.Equals(.TcpipGeneral)) Then Return False
                If (Not Me.Lpr.Equals(.Lpr)) Then Return False
                If (Not Me.RawPort.Equals(.RawPort)) Then Return False
                If (Not Me.Ipp.Equals(.Ipp)) Then Return False
                If (Not Me.FtpClient.Equals(.FtpClient)) Then Return False
                If (Not Me.Http.Equals(.Http)) Then Return False
                If (Not Me.MailSend.Equals(.MailSend)) Then Return False
                If (Not Me.MailReceive.Equals(.MailReceive)) Then Return False
                If (Not Me.Slp.Equals(.Slp)) Then Return False
                If (Not Me.Ldap.Equals(.Ldap)) Then Return False
                If (Not Me.Ssl.Equals(.Ssl)) Then Return False
                If (Not Me.NetWare.Equals(.NetWare)) Then Return False
                If (Not Me.AppleTalk.Equals(.AppleTalk)) Then Return False
                If (Not Me.WindowsNetwork.Equals(.WindowsNetwork)) Then Return False
                If (Not Me.Ftpd.Equals(.Ftpd)) Then Return False
                ' The order of the checks does not change the result. It only decides how many
                ' children are compared before a mismatch ends the method.
                If (Not Me.OpenApiSetting.Equals(.OpenApiSetting)) Then Return False
                If (Not Me.IPFiltering.Equals(.IPFiltering)) Then Return False
                If (Not Me.Ntp.Equals(.Ntp)) Then Return False
                If (Not Me.TcpSocket.Equals(.TcpSocket)) Then Return False
                If (Not Me.Bonjour.Equals(.Bonjour)) Then Return False
                If (Not Me.NetworkFax.Equals(.NetworkFax)) Then Return False
                If (Not Me.MailReceiveSmtp.Equals(.MailReceiveSmtp)) Then Return False
                If (Not Me.Smime.Equals(.Smime)) Then Return False
                If (Not Me.WebService.Equals(.WebService)) Then Return False
                If (Not Me.WebDav.Equals(.WebDav)) Then Return False
                ' The WebDav server setting is compared separately from the WebDav setting above,
                ' so both must match for the containers to count as equal.
                If (Not Me.WebDavSever.Equals(.WebDavSever)) Then Return False
                If (Not Me.Ieee8021x.Equals(.Ieee8021x)) Then Return False
                If (Not Me.CertificateVerification.Equals(.CertificateVerification)) Then Return False
                If (Not Me.BmlinksSetting.Equals(.BmlinksSetting)) Then Return False
                If (Not Me.SsdpSetting.Equals(.SsdpSetting)) Then Return False
                If (Not Me.DeviceFaxSetting.Equals(.DeviceFaxSetting)) Then Return False
                If (Not Me.SingleSignOnDomain.Equals(.SingleSignOnDomain)) Then Return False
                If (Not Me.SingleSignOnService.Equals(.SingleSignOnService)) Then Return False
                If (Not Me.AndroidPanel.Equals(.AndroidPanel)) Then Return False
                ' If this instance's PswcEnable is Nothing, the call throws. If only the
                ' argument's value is Nothing, String.Equals returns False.
                If (Not Me.PswcEnable.Equals(.PswcEnable)) Then Return False
            End With
            ' Reached only when all thirty-six checks above have passed, so True means every child
            ' and the PswcEnable string matched.
            Return True
        End Function
#End Region
    End Class
End Namespace
