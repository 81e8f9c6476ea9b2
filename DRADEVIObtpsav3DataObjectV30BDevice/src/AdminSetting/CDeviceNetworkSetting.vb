' Holds the device's network settings as twenty-four sub-objects from the Network namespace, each
' created when the object is built and exposed through a read/write property that XmlSerializer
' maps. Copy makes a new instance and fills every property with the result of that member's own
' Copy. Equals asks each member's Equals in turn and returns False at the first mismatch. Fields,
' Copy lines and Equals branches follow the same order, so a new setting must be added in all
' three places.
Option Strict On

Imports System.Xml.Serialization

Namespace AdminSetting

    '*****
    ' 機能: ネットワーク設定（一覧）を保持するクラス
    '
    ' 備考: 
    '*****
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting")> _
    Public Class CDeviceNetworkSetting

#Region "プロパティ設定"

        ''' <summary>
        ''' Created here rather than on demand, so a new instance, or one deserialized from XML
        ''' without this element, already holds a value that Copy and Equals can call into without a
        ''' check.
        ''' </summary>
        Private mySnmp As New Network.CSnmp
        ''' <summary>
        ''' [R/W]SNMP設定
        ''' </summary>
        ''' <value>CSnmpオブジェクト</value>
        ''' <returns>CSnmpオブジェクト</returns>
        ''' <remarks>SNMP（機種依存設定）（EIAP: 690-931-548）</remarks>
        Public Property Snmp() As Network.CSnmp
            Get
                ' XmlSerializer names the element after this property, so renaming Snmp changes
                ' the XML this class reads and writes.
                Return mySnmp
            End Get
            Set(ByVal Value As Network.CSnmp)
                ' No check is made; if Nothing is stored here, Copy and Equals throw
                ' NullReferenceException when they reach Snmp.
                mySnmp = Value
            End Set
        End Property

        Private myTcpipGeneral As New Network.CTcpipGeneral
        ''' <summary>
        ''' [R/W]TCP/IP設定（全般）
        ''' </summary>
        ''' <value>CTcpipGeneralオブジェクト</value>
        ''' <returns>CTcpipGeneralオブジェクト</returns>
        ''' <remarks>TCP/IP設定（機種依存設定）</remarks>
        Public Property TcpipGeneral() As Network.CTcpipGeneral
            Get
                Return myTcpipGeneral
            End Get
            Set(ByVal Value As Network.CTcpipGeneral)
                ' Replacing the member after a Copy leaves the copy alone, since the copy keeps
                ' the value its own Copy call produced.
                myTcpipGeneral = Value
            End Set
        End Property

        Private myLpr As New Network.CLpr
        ''' <summary>
        ''' [R/W]LPR設定
        ''' </summary>
        ''' <value>CLprオブジェクト</value>
        ''' <returns>CLprオブジェクト</returns>
        ''' <remarks>LPR設定（機種依存設定）（EIAP: 690-931-504）</remarks>
        Public Property Lpr() As Network.CLpr
            Get
                Return myLpr
            End Get
            Set(ByVal Value As Network.CLpr)
                myLpr = Value
            End Set
        End Property

        Private myRawPort As New Network.CRawPort
        ''' <summary>
        ''' [R/W]RAW(9100)設定
        ''' </summary>
        ''' <value>CRawPortオブジェクト</value>
        ''' <returns>CRawPortオブジェクト</returns>
        ''' <remarks>RAW(9100)設定（機種依存設定）（EIAP: 690-931-501）</remarks>
        Public Property RawPort() As Network.CRawPort
            Get
                Return myRawPort
            End Get
            Set(ByVal Value As Network.CRawPort)
                ' Stores the given value itself; if the same object is also held elsewhere,
                ' changes made through one holder show up in the other.
                myRawPort = Value
            End Set
        End Property

        Private myIpp As New Network.CIpp
        ''' <summary>
        ''' [R/W]IPP設定
        ''' </summary>
        ''' <value>CIppオブジェクト</value>
        ''' <returns>CIppオブジェクト</returns>
        ''' <remarks>IPP設定（機種依存設定）（EIAP: 690-931-505）</remarks>
        Public Property Ipp() As Network.CIpp
            Get
                Return myIpp
            End Get
            Set(ByVal Value As Network.CIpp)
                myIpp = Value
            End Set
        End Property

        Private myFtpClient As New Network.CFtpClient
        ''' <summary>
        ''' [R/W]FTPクライアント設定
        ''' </summary>
        ''' <value>CFtpClientオブジェクト</value>
        ''' <returns>CFtpClientオブジェクト</returns>
        ''' <remarks>FTPクライアント設定（機種依存設定）（EIAP: 690-931-550）</remarks>
        Public Property FtpClient() As Network.CFtpClient
            Get
                Return myFtpClient
            End Get
            Set(ByVal Value As Network.CFtpClient)
                myFtpClient = Value
            End Set
        End Property

        Private myHttp As New Network.CHttp
        ''' <summary>
        ''' [R/W]HTTP設定
        ''' </summary>
        ''' <value>CHttpオブジェクト</value>
        ''' <returns>CHttpオブジェクト</returns>
        ''' <remarks>HTTP設定（機種依存設定）（EIAP: 690-931-512）</remarks>
        Public Property Http() As Network.CHttp
            Get
                Return myHttp
            End Get
            Set(ByVal Value As Network.CHttp)
                myHttp = Value
            End Set
        End Property

        Private myMailSend As New Network.CMailSend
        ''' <summary>
        ''' [R/W]メール送信設定
        ''' </summary>
        ''' <value>CMailSendオブジェクト</value>
        ''' <returns>CMailSendオブジェクト</returns>
        ''' <remarks>メール送信設定（機種依存設定）（EIAP: 690-931-551）</remarks>
        Public Property MailSend() As Network.CMailSend
            Get
                Return myMailSend
            End Get
            Set(ByVal Value As Network.CMailSend)
                myMailSend = Value
            End Set
        End Property

        Private myMailReceive As New Network.CMailReceive
        ''' <summary>
        ''' [R/W]メール受信設定
        ''' </summary>
        ''' <value>CMailReceiveオブジェクト</value>
        ''' <returns>CMailReceiveオブジェクト</returns>
        ''' <remarks>メール受信設定（機種依存設定）（EIAP: 690-931-551）</remarks>
        Public Property MailReceive() As Network.CMailReceive
            Get
                Return myMailReceive
            End Get
            Set(ByVal Value As Network.CMailReceive)
                myMailReceive = Value
            End Set
        End Property

        Private mySlp As New Network.CSlp
        ''' <summary>
        ''' [R/W]SLP設定
        ''' </summary>
        ''' <value>CSlpオブジェクト</value>
        ''' <returns>CSlpオブジェクト</returns>
        ''' <remarks>SLP設定（機種依存設定）（EIAP: 690-931-549）</remarks>
        Public Property Slp() As Network.CSlp
            Get
                Return mySlp
            End Get
            Set(ByVal Value As Network.CSlp)
                mySlp = Value
            End Set
        End Property

        Private myLdap As New Network.CLdap
        ''' <summary>
        ''' [R/W]LDAP設定
        ''' </summary>
        ''' <value>CLdapオブジェクト</value>
        ''' <returns>CLdapオブジェクト</returns>
        ''' <remarks>LDAP設定（機種依存設定）（EIAP: 690-931-520）</remarks>
        Public Property Ldap() As Network.CLdap
            Get
                Return myLdap
            End Get
            Set(ByVal Value As Network.CLdap)
                myLdap = Value
            End Set
        End Property

        Private mySsl As New Network.CSsl
        ''' <summary>
        ''' [R/W]SSL設定
        ''' </summary>
        ''' <value>CSslオブジェクト</value>
        ''' <returns>CSslオブジェクト</returns>
        ''' <remarks>SSL設定（機種依存設定）（EIAP: 690-931-521）</remarks>
        Public Property Ssl() As Network.CSsl
            Get
                Return mySsl
            End Get
            Set(ByVal Value As Network.CSsl)
                mySsl = Value
            End Set
        End Property

        Private myNetWare As New Network.CNetWare
        ''' <summary>
        ''' [R/W]NetWare設定
        ''' </summary>
        ''' <value>CNetWareオブジェクト</value>
        ''' <returns>CNetWareオブジェクト</returns>
        ''' <remarks>NetWare設定（機種依存設定）（EIAP: 690-931-502）</remarks>
        Public Property NetWare() As Network.CNetWare
            Get
                Return myNetWare
            End Get
            Set(ByVal Value As Network.CNetWare)
                myNetWare = Value
            End Set
        End Property

        Private myAppleTalk As New Network.CAppleTalk
        ''' <summary>
        ''' [R/W]AppleTalk設定
        ''' </summary>
        ''' <value>CAppleTalkオブジェクト</value>
        ''' <returns>CAppleTalkオブジェクト</returns>
        ''' <remarks>AppleTalk設定（機種依存設定）（EIAP: 690-931-553）</remarks>
        Public Property AppleTalk() As Network.CAppleTalk
            Get
                Return myAppleTalk
            End Get
            Set(ByVal Value As Network.CAppleTalk)
                myAppleTalk = Value
            End Set
        End Property

        Private myWindowsNetwork As New Network.CWindowsNetwork
        ''' <summary>
        ''' [R/W]Windowsネットワーク設定
        ''' </summary>
        ''' <value>CWindowsNetworkオブジェクト</value>
        ''' <returns>CWindowsNetworkオブジェクト</returns>
        ''' <remarks>Windowsネットワーク設定（機種依存設定）（EIAP: 690-931-503）</remarks>
        Public Property WindowsNetwork() As Network.CWindowsNetwork
            Get
                Return myWindowsNetwork
            End Get
            Set(ByVal Value As Network.CWindowsNetwork)
                myWindowsNetwork = Value
            End Set
        End Property

        Private myFtpd As New Network.CFtpd
        ''' <summary>
        ''' [R/W]FTPサーバー設定
        ''' </summary>
        ''' <value>CFtpdオブジェクト</value>
        ''' <returns>CFtpdオブジェクト</returns>
        ''' <remarks>FTPサーバー設定（機種依存設定）（EIAP: 690-931-510）</remarks>
        Public Property Ftpd() As Network.CFtpd
            Get
                Return myFtpd
            End Get
            Set(ByVal Value As Network.CFtpd)
                myFtpd = Value
            End Set
        End Property

        Private myOpenApiSetting As New Network.COpenAPISetting
        ''' <summary>
        ''' [R/W]OpenAPI設定
        ''' </summary>
        ''' <value>COpenAPISettingオブジェクト</value>
        ''' <returns>OpenAPI機能を制御する設定値を示すCOpenAPISettingオブジェクト</returns>
        ''' <remarks>OpenAPI設定（機種依存設定）（EIAP: 690-931-519-*）</remarks>
        Public Property OpenApiSetting() As Network.COpenAPISetting
            Get
                Return myOpenApiSetting
            End Get
            Set(ByVal Value As Network.COpenAPISetting)
                myOpenApiSetting = Value
            End Set
        End Property

        Private myIPFiltering As New Network.CIPFiltering
        ''' <summary>
        ''' [R/W]IP Address Filtering 設定
        ''' </summary>
        ''' <value>CIPFilteringオブジェクト</value>
        ''' <returns>CIPFilteringオブジェクト</returns>
        ''' <remarks>IP Address Filtering 設定（機種依存設定）（EIAP: 690-931-554-*）</remarks>
        Public Property IPFiltering() As Network.CIPFiltering
            Get
                Return myIPFiltering
            End Get
            Set(ByVal Value As Network.CIPFiltering)
                myIPFiltering = Value
            End Set
        End Property

        Private myNtp As New Network.CNtp
        ''' <summary>
        ''' [R/W]NTP設定
        ''' </summary>
        ''' <value>CNtpオブジェクト</value>
        ''' <returns>CNtpオブジェクト</returns>
        ''' <remarks>NTP設定（機種依存設定）（EIAP: 690-931-555）</remarks>
        Public Property Ntp() As Network.CNtp
            Get
                Return myNtp
            End Get
            Set(ByVal Value As Network.CNtp)
                myNtp = Value
            End Set
        End Property

        Private myTcpSocket As New Network.CTcpSocket
        ''' <summary>
        ''' [R/W]TCPソケットタイムアウト設定
        ''' </summary>
        ''' <value>CTcpSocketオブジェクト</value>
        ''' <returns>CTcpSocketオブジェクト</returns>
        ''' <remarks>TCPソケットタイムアウト設定（機種依存設定）（EIAP: 690-931-524-*）</remarks>
        Public Property TcpSocket() As Network.CTcpSocket
            Get
                Return myTcpSocket
            End Get
            Set(ByVal Value As Network.CTcpSocket)
                myTcpSocket = Value
            End Set
        End Property

        Private myBonjour As New Network.CBonjour
        ''' <summary>
        ''' [R/W]Bonjourモード設定
        ''' </summary>
        ''' <value>CBonjourオブジェクト</value>
        ''' <returns>CBonjourオブジェクト</returns>
        ''' <remarks>Bonjourモード設定（機種依存設定）（EIAP: 690-931-559）</remarks>
        Public Property Bonjour() As Network.CBonjour
            Get
                Return myBonjour
            End Get
            Set(ByVal Value As Network.CBonjour)
                myBonjour = Value
            End Set
        End Property

        Private myNetworkFax As New Network.CNetworkFax
        ''' <summary>
        ''' [R/W]Networkファクス設定
        ''' </summary>
        ''' <value>CNetworkFaxオブジェクト</value>
        ''' <returns>CNetworkFaxオブジェクト</returns>
        ''' <remarks>Networkファクス設定（機種依存設定）（EIAP: 690-931-556）</remarks>
        Public Property NetworkFax() As Network.CNetworkFax
            Get
                Return myNetworkFax
            End Get
            Set(ByVal Value As Network.CNetworkFax)
                myNetworkFax = Value
            End Set
        End Property

        Private myMailReceiveSmtp As New Network.CMailReceiveSmtp
        ''' <summary>
        ''' [R/W]メール受信(SMTP)設定
        ''' </summary>
        ''' <value>CMailReceiveSmtpオブジェクト</value>
        ''' <returns>CMailReceiveSmtpオブジェクト</returns>
        ''' <remarks>メール受信(SMTP)設定（機種依存設定）（EIAP: 690-931-501-*）</remarks>
        Public Property MailReceiveSmtp() As Network.CMailReceiveSmtp
            Get
                Return myMailReceiveSmtp
            End Get
            Set(ByVal Value As Network.CMailReceiveSmtp)
                myMailReceiveSmtp = Value
            End Set
        End Property

        Private mySmime As New Network.CSmimeSetting
        ''' <summary>
        ''' [R/W]S/MIME設定
        ''' </summary>
        ''' <value>CSmimeSettingオブジェクト</value>
        ''' <returns>CSmimeSettingオブジェクト</returns>
        ''' <remarks>S/MIME設定（機種依存設定）（EIAP: 690-931-560-*）</remarks>
        Public Property Smime() As Network.CSmimeSetting
            Get
                Return mySmime
            End Get
            Set(ByVal Value As Network.CSmimeSetting)
                mySmime = Value
            End Set
        End Property

#End Region

#Region " 複製関数 "
        '*****
        ' 機能: オブジェクトの複製を作成する
        '
        ' 返値: 作成された複製
        '
        ' 備考: 
        '*****
        Public Function Copy() As CDeviceNetworkSetting
            ' Creating retObj runs every field initializer, so it briefly holds twenty-four fresh
            ' default members that the With block then replaces one by one.
            Dim retObj As New CDeviceNetworkSetting
            ' Every property is overwritten here; one left out would keep the fresh default in the
            ' copy instead of the source's value.
            With retObj
                ' Each line calls the member's own Copy, and how deep that goes is up to each
                ' member type; an exception from any of them propagates out and retObj is dropped.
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
            End With
            Return retObj
        End Function
#End Region

#Region " 比較関数 "
        '*****
        ' 機能: オブジェクトの内容を比較する
        '
        ' 返値: 一致するか否か
        '
        ' 備考: 
        '*****
        Public Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
            ' A Nothing objInfo throws NullReferenceException at the first .Snmp access.
            With objInfo
                ' Members are compared in declaration order, and the chain ends at the first one
                ' that differs, so later members are never asked. With a difference only in Smime,
                ' all twenty-three earlier Equals calls run before False comes back.
                If Me.Snmp.Equals(.Snmp) = False Then
                    Return False
                ElseIf Me.TcpipGeneral.Equals(.TcpipGeneral) = False Then
                    Return False
                ElseIf Me.Lpr.Equals(.Lpr) = False Then
                    Return False
                ElseIf Me.RawPort.Equals(.RawPort) = False Then
                    Return False
                ElseIf Me.Ipp.Equals(.Ipp) = False Then
                    Return False
                ElseIf Me.FtpClient.Equals(.FtpClient) = False Then
                    Return False
                ElseIf Me.Http.Equals(.Http) = False Then
                    Return False
                ElseIf Me.MailSend.Equals(.MailSend) = False Then
                    Return False
                ElseIf Me.MailReceive.Equals(.MailReceive) = False Then
                    Return False
                ElseIf Me.Slp.Equals(.Slp) = False Then
                    Return False
                ElseIf Me.Ldap.Equals(.Ldap) = False Then
                    Return False
                ElseIf Me.Ssl.Equals(.Ssl) = False Then
                    Return False
                ElseIf Me.NetWare.Equals(.NetWare) = False Then
                    Return False
                ElseIf Me.AppleTalk.Equals(.AppleTalk) = False Then
                    Return False
                ElseIf Me.WindowsNetwork.Equals(.WindowsNetwork) = False Then
                    Return False
                ElseIf Me.Ftpd.Equals(.Ftpd) = False Then
                    Return False
                ElseIf Me.OpenApiSetting.Equals(.OpenApiSetting) = False Then
                    Return False
                ElseIf Me.IPFiltering.Equals(.IPFiltering) = False Then
                    Return False
                ElseIf Me.Ntp.Equals(.Ntp) = False Then
                    Return False
                ElseIf Me.TcpSocket.Equals(.TcpSocket) = False Then
                    Return False
                ElseIf Me.Bonjour.Equals(.Bonjour) = False Then
                    Return False
                ElseIf Me.NetworkFax.Equals(.NetworkFax) = False Then
                    Return False
                ElseIf Me.MailReceiveSmtp.Equals(.MailReceiveSmtp) = False Then
                    Return False
                ElseIf Me.Smime.Equals(.Smime) = False Then
                    ' Smime is the last member checked; a new setting needs its own ElseIf branch
                    ' here, or differences in it are never reported.
                    Return False
                End If
            End With
            ' Reached only when all twenty-four members reported a match.
            Return True
        End Function
#End Region

    End Class

End Namespace
