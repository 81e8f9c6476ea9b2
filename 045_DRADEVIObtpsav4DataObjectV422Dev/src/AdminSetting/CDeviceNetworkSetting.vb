' Gathers a device's network administration settings into one object built from thirty-two
' sub-setting objects, one per private field, each exposed through a read/write property. Every
' field is created when an instance is constructed, so a new object starts with a default
' sub-object for each area rather than Nothing. Copy builds a second instance and fills each
' property with the Copy of the matching sub-object. Equals walks the same list and stops at the
' first pair whose Equals reports a difference. The XmlElement attribute and the public
' parameterless constructor let XmlSerializer handle the class, with property names as element
' names.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network
Imports System.Xml.Serialization

Namespace AdminSetting
    ''' <summary>
    ''' [ネットワーク設定]クラス
    ''' </summary>
    ''' <remarks>[ネットワーク設定]を保持するクラス</remarks>
    Public Class CDeviceNetworkSetting

#Region " Fields "

        ''' <summary>
        ''' Each field is built with As New when the object is created, before the constructor body
        ''' runs, so every getter returns a usable object until a setter stores Nothing. Copy and
        ''' Equals call members on each of these fields without checking for Nothing, so any field
        ''' left at Nothing makes both methods throw a NullReferenceException.
        ''' </summary>
        Private mySnmp As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CSnmp
        Private myTcpipGeneral As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CTcpipGeneral
        Private myLpr As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CLpr
        Private myRawPort As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CRawPort
        Private myIpp As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CIpp
        Private myFtpClient As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CFtpClient
        Private myHttp As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CHttp
        Private myMailSend As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CMailSend
        Private myMailReceive As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CMailReceive
        Private mySlp As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CSlp
        Private myLdap As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CLdap
        Private mySsl As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CSsl
        Private myNetWare As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CNetWare
        Private myAppleTalk As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CAppleTalk
        Private myWindowsNetwork As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CWindowsNetwork
        Private myFtpd As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CFtpd
        Private myOpenApiSetting As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.COpenAPISetting
        Private myIPFiltering As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CIPFiltering
        Private myNtp As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CNtp
        Private myTcpSocket As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CTcpSocket
        Private myBonjour As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CBonjour
        ''' <summary>
        ''' Fax settings appear twice, as this Network-namespace object and as the CDeviceFaxSetting
        ''' field at the end of the list. Copy and Equals treat them as two independent members.
        ''' </summary>
        Private myNetworkFax As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CNetworkFax
        Private myMailReceiveSmtp As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CMailReceiveSmtp
        Private mySmime As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CSmimeSetting
        Private myWebService As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CWebServiceSetting
        Private myWebDav As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CWebDavSetting
        ''' <summary>
        ''' Unlike its neighbours, this type comes from the Network.Parameter namespace. Its
        ''' property is named WebDavSever, and XmlSerializer uses that spelling as the element name,
        ''' so renaming the property changes the serialized format.
        ''' </summary>
        Private myWebDavServer As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.Parameter.CWebDavServerSetting
        Private myIeee8021x As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CIeee8021x
        Private myCertificateVerification As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CCertificateVerification
        Private myBmlinksSetting As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CBmlinksSetting
        Private mySsdpSetting As New bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CSsdpSetting
        ''' <summary>
        ''' The only field whose type is written without the long Network namespace prefix the
        ''' others use.
        ''' </summary>
        Private myDeviceFaxSetting As New CDeviceFaxSetting

#End Region

#Region " Public Properties "

        ''' <summary>
        ''' SNMP設定
        ''' </summary>
        Public Property Snmp() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CSnmp
            Get
                ' Getters return the stored field as it is, and setters store the value passed in.
                ' Neither calls Copy, so independent duplicates come only from the Copy method.
                Return Me.mySnmp
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CSnmp)
                ' Setters take any value, Nothing included, without validation. Storing Nothing
                ' here means the later Copy or Equals call on this member throws.
                Me.mySnmp = Value
            End Set
        End Property

        ''' <summary>
        ''' TCP/IP全般設定
        ''' </summary>
        Public Property TcpipGeneral() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CTcpipGeneral
            Get
                Return Me.myTcpipGeneral
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CTcpipGeneral)
                Me.myTcpipGeneral = Value
            End Set
        End Property

        ''' <summary>
        ''' LPR設定
        ''' </summary>
        Public Property Lpr() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CLpr
            Get
                Return Me.myLpr
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CLpr)
                Me.myLpr = Value
            End Set
        End Property

        ''' <summary>
        ''' RAWポート設定
        ''' </summary>
        Public Property RawPort() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CRawPort
            Get
                Return Me.myRawPort
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CRawPort)
                Me.myRawPort = Value
            End Set
        End Property

        ''' <summary>
        ''' IPP設定
        ''' </summary>
        Public Property Ipp() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CIpp
            Get
                Return Me.myIpp
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CIpp)
                Me.myIpp = Value
            End Set
        End Property

        ''' <summary>
        ''' FTPクライアント設定
        ''' </summary>
        Public Property FtpClient() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CFtpClient
            Get
                Return Me.myFtpClient
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CFtpClient)
                Me.myFtpClient = Value
            End Set
        End Property

        ''' <summary>
        ''' HTTP設定
        ''' </summary>
        Public Property Http() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CHttp
            Get
                Return Me.myHttp
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CHttp)
                Me.myHttp = Value
            End Set
        End Property

        ''' <summary>
        ''' メール情報登録（送信）
        ''' </summary>
        Public Property MailSend() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CMailSend
            Get
                Return Me.myMailSend
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CMailSend)
                Me.myMailSend = Value
            End Set
        End Property

        ''' <summary>
        ''' メール情報登録（受信）
        ''' </summary>
        Public Property MailReceive() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CMailReceive
            Get
                Return Me.myMailReceive
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CMailReceive)
                Me.myMailReceive = Value
            End Set
        End Property

        ''' <summary>
        ''' SLP設定
        ''' </summary>
        Public Property Slp() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CSlp
            Get
                Return Me.mySlp
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CSlp)
                Me.mySlp = Value
            End Set
        End Property

        ''' <summary>
        ''' LDAP設定
        ''' </summary>
        Public Property Ldap() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CLdap
            Get
                Return Me.myLdap
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CLdap)
                Me.myLdap = Value
            End Set
        End Property

        ''' <summary>
        ''' SSL設定
        ''' </summary>
        Public Property Ssl() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CSsl
            Get
                Return Me.mySsl
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CSsl)
                Me.mySsl = Value
            End Set
        End Property

        ''' <summary>
        ''' NetWare設定
        ''' </summary>
        Public Property NetWare() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CNetWare
            Get
                Return Me.myNetWare
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CNetWare)
                Me.myNetWare = Value
            End Set
        End Property

        ''' <summary>
        ''' AppleTalk設定
        ''' </summary>
        Public Property AppleTalk() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CAppleTalk
            Get
                Return Me.myAppleTalk
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CAppleTalk)
                Me.myAppleTalk = Value
            End Set
        End Property

        ''' <summary>
        ''' Windowsネットワーク設定
        ''' </summary>
        Public Property WindowsNetwork() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CWindowsNetwork
            Get
                Return Me.myWindowsNetwork
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CWindowsNetwork)
                Me.myWindowsNetwork = Value
            End Set
        End Property

        ''' <summary>
        ''' FTP サーバー設定
        ''' </summary>
        Public Property Ftpd() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CFtpd
            Get
                Return Me.myFtpd
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CFtpd)
                Me.myFtpd = Value
            End Set
        End Property

        ''' <summary>
        ''' OpenAPI設定
        ''' </summary>
        Public Property OpenApiSetting() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.COpenAPISetting
            Get
                Return Me.myOpenApiSetting
            End Get
            Set(ByVal value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.COpenAPISetting)
                Me.myOpenApiSetting = value
            End Set
        End Property

        ''' <summary>
        ''' IPアドレスフィルタリング設定
        ''' </summary>
        Public Property IPFiltering() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CIPFiltering
            Get
                Return Me.myIPFiltering
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CIPFiltering)
                Me.myIPFiltering = Value
            End Set
        End Property

        ''' <summary>
        ''' Ntp情報
        ''' </summary>
        Public Property Ntp() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CNtp
            Get
                Return Me.myNtp
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CNtp)
                Me.myNtp = Value
            End Set
        End Property

        ''' <summary>
        ''' TCP/IPソケット通信設定
        ''' </summary>
        Public Property TcpSocket() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CTcpSocket
            Get
                Return Me.myTcpSocket
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CTcpSocket)
                Me.myTcpSocket = Value
            End Set
        End Property

        ''' <summary>
        ''' Bonjour設定
        ''' </summary>
        Public Property Bonjour() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CBonjour
            Get
                Return Me.myBonjour
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CBonjour)
                Me.myBonjour = Value
            End Set
        End Property

        ''' <summary>
        ''' ファクス設定
        ''' </summary>
        Public Property NetworkFax() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CNetworkFax
            Get
                Return Me.myNetworkFax
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CNetworkFax)
                Me.myNetworkFax = Value
            End Set
        End Property

        ''' <summary>
        ''' メール情報登録（受信,SMTP）
        ''' </summary>
        Public Property MailReceiveSmtp() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CMailReceiveSmtp
            Get
                Return Me.myMailReceiveSmtp
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CMailReceiveSmtp)
                Me.myMailReceiveSmtp = Value
            End Set
        End Property

        ''' <summary>
        ''' S/MIME設定
        ''' </summary>
        Public Property Smime() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CSmimeSetting
            Get
                Return Me.mySmime
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CSmimeSetting)
                Me.mySmime = Value
            End Set
        End Property

        ''' <summary>
        ''' Web Service設定
        ''' </summary>
        Public Property WebService() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CWebServiceSetting
            Get
                Return Me.myWebService
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CWebServiceSetting)
                Me.myWebService = Value
            End Set
        End Property

        ''' <summary>
        ''' Renames the XML element, so XmlSerializer writes and reads this property as
        ''' WebDavSetting rather than WebDav. XML holding a WebDavSetting element maps here, while
        ''' every other property uses its own name as the element name.
        ''' </summary>
        <XmlElement(ElementName:="WebDavSetting")> _
        Public Property WebDav() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CWebDavSetting
            Get
                Return Me.myWebDav
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CWebDavSetting)
                Me.myWebDav = Value
            End Set
        End Property

        ''' <summary>
        ''' WebDavサーバ登録設定
        ''' </summary>
        Public Property WebDavSever() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.Parameter.CWebDavServerSetting
            Get
                ' The WebDavSever spelling is also used by Copy and Equals, so a rename has to
                ' update the property, both methods and any stored XML together.
                Return Me.myWebDavServer
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.Parameter.CWebDavServerSetting)
                Me.myWebDavServer = Value
            End Set
        End Property

        ''' <summary>
        ''' IEEE802.1X設定
        ''' </summary>
        Public Property Ieee8021x() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CIeee8021x
            Get
                Return Me.myIeee8021x
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CIeee8021x)
                Me.myIeee8021x = Value
            End Set
        End Property

        ''' <summary>
        ''' 証明書検証設定
        ''' </summary>
        Public Property CertificateVerification() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CCertificateVerification
            Get
                Return Me.myCertificateVerification
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CCertificateVerification)
                Me.myCertificateVerification = Value
            End Set
        End Property

        ''' <summary>
        ''' BmlinksSetting, SsdpSetting and DeviceFaxSetting have no summary but work like the other
        ''' properties. Each is a plain get/set over a field created at construction, and each is
        ''' included in both Copy and Equals.
        ''' </summary>
        Public Property BmlinksSetting() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CBmlinksSetting
            Get
                Return Me.myBmlinksSetting
            End Get
            Set(ByVal value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CBmlinksSetting)
                Me.myBmlinksSetting = value
            End Set
        End Property
        Public Property SsdpSetting() As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CSsdpSetting
            Get
                Return Me.mySsdpSetting
            End Get
            Set(ByVal value As bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CSsdpSetting)
                Me.mySsdpSetting = value
            End Set
        End Property

        ''' <summary>
        ''' The type is written as the bare CDeviceFaxSetting class. Copy assigns this property the
        ''' result of that class's own Copy, which must therefore return a CDeviceFaxSetting.
        ''' </summary>
        Public Property DeviceFaxSetting() As CDeviceFaxSetting
            Get
                Return Me.myDeviceFaxSetting
            End Get
            Set(ByVal value As CDeviceFaxSetting)
                Me.myDeviceFaxSetting = value
            End Set
        End Property
#End Region

#Region " Public Methods "

        ''' <summary>
        ''' The body is empty because the field declarations already initialize every member.
        ''' XmlSerializer needs a public parameterless constructor to create instances during
        ''' deserialization, so removing it or giving it parameters breaks deserialization. Elements
        ''' missing from the XML leave in place the default sub-object the field declaration
        ''' created.
        ''' </summary>
        Public Sub New()
            '処理なし
        End Sub

        ''' <summary>
        ''' このオブジェクトの内容を新しいインスタンスにコピーする
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CDeviceNetworkSetting

            '新しいインスタンスを作成
            Dim objInfo As New CDeviceNetworkSetting

            '内容をコピー
            With objInfo
                ' Each line assigns the sub-object's own Copy through the public setter, so each
                ' sub-type's Copy decides how deep the duplication goes. One by one, these lines
                ' replace the default sub-objects that the new instance's field initializers
                ' created. If any source member is Nothing, that line throws and the method
                ' returns no result.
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
                .BmlinksSetting = Me.BmlinksSetting.Copy
                .SsdpSetting = Me.SsdpSetting.Copy
                ' A sub-setting added to the class needs a line here and a line in Equals. Without
                ' them, the copy keeps a fresh default object for that member and Equals ignores
                ' it.
                .DeviceFaxSetting = Me.DeviceFaxSetting.Copy
            End With

            ' Reached only after all thirty-two members have been assigned. If any sub-object's
            ' Copy throws, the half-filled instance is never returned.
            Return objInfo
        End Function

        ''' <summary>
        ''' このオブジェクトの内容が指定されたオブジェクトと等しいか比較する
        ''' </summary>
        ''' <returns>等しければTrue、異なればFalse</returns>
        Public Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean

            ' objInfo must not be Nothing, because reading .Snmp inside this block would then
            ' throw a NullReferenceException instead of returning False. Each Me member is also
            ' dereferenced before its comparison, so Nothing in any of them throws the same way.
            With objInfo

                ' Members are compared in declaration order, and the method returns False at the
                ' first mismatch without examining later sub-objects. For example, two instances
                ' whose Snmp settings differ return False here, and no other Equals is called.
                ' Which Equals overload runs for each pair depends on how each sub-type declares
                ' it.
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
                If Not Me.NetWare.Equals(.NetWare) Then Return False
                If Not Me.AppleTalk.Equals(.AppleTalk) Then Return False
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
                ' DeviceFaxSetting is checked last, after NetworkFax, so both fax-related objects
                ' must match for the whole object to be equal.
                If Not Me.DeviceFaxSetting.Equals(.DeviceFaxSetting) Then Return False

            End With

            ' True is returned only when all thirty-two comparisons have passed. Two freshly
            ' constructed instances compare equal only if each sub-type's Equals treats two of its
            ' default objects as equal.
            Return True
        End Function

#End Region

    End Class

End Namespace
