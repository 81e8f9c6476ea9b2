' Gathers a device's administrator network settings into one object that holds twenty-two
' sub-setting objects, each created with New when the object is constructed. The XmlType attribute
' puts the class in the DataObjectV23.Device.AdminSetting XML namespace, and XmlSerializer writes
' and reads its public read/write properties. Copy builds a new instance and fills every property
' from the matching child's own Copy. Equals walks the same twenty-two properties in the same
' order and stops at the first child that reports a difference. Both methods reach into every
' child, so none of the properties may hold Nothing when either method runs.
Imports System.Xml.Serialization

Namespace AdminSetting

    '-------------------------------------------------------------------------------
    ' クラス:CDeviceNetworkSetting
    '
    ' <説明>
    ' デバイスオブジェクトのNetworkSettingクラス
    ' </説明>
    '
    ' <履歴> 
    '   2005.12.06 新規作成
    '   2007.01.31 CPCA-002
    '-------------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV23.Device.AdminSetting")> _
    Public Class CDeviceNetworkSetting

#Region " プロパティ"


        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[SNMP設定]情報</summary>
        Private mySnmp As New Network.CSnmp
        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[SNMP設定]情報</summary>
        Public Property Snmp() As Network.CSnmp
            Get
                ' Returns the stored reference rather than a copy, so a caller that changes the
                ' returned object changes this setting in place; use Copy on this class when an
                ' independent snapshot is needed.
                Return mySnmp
            End Get
            Set(ByVal Value As Network.CSnmp)
                ' Stores the given reference as is, with no check for Nothing; if Nothing is
                ' assigned here, Copy and Equals both throw a NullReferenceException at Snmp, the
                ' first member each of them touches.
                mySnmp = Value
            End Set
        End Property

        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[TCP/IP設定(基本)]情報</summary>
        Private myTcpipGeneral As New Network.CTcpipGeneral
        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[TCP/IP設定(基本)]情報</summary>
        Public Property TcpipGeneral() As Network.CTcpipGeneral
            Get
                ' On a freshly constructed object this getter cannot return Nothing, because the
                ' field initializer already created the instance; it returns Nothing only after
                ' the setter has been given Nothing.
                Return myTcpipGeneral
            End Get
            Set(ByVal Value As Network.CTcpipGeneral)
                ' XmlSerializer uses the setter when it reads a document back, and it leaves
                ' read-only properties of this kind out of the XML, so every property here needs
                ' both Get and Set to take part in serialization.
                myTcpipGeneral = Value
            End Set
        End Property

        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[LPR設定]情報</summary>
        Private myLpr As New Network.CLpr
        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[LPR設定]情報</summary>
        Public Property Lpr() As Network.CLpr
            Get
                Return myLpr
            End Get
            Set(ByVal Value As Network.CLpr)
                myLpr = Value
            End Set
        End Property

        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[RAWポート設定]情報</summary>
        Private myRawPort As New Network.CRawPort
        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[RAWポート設定]情報</summary>
        Public Property RawPort() As Network.CRawPort
            Get
                Return myRawPort
            End Get
            Set(ByVal Value As Network.CRawPort)
                myRawPort = Value
            End Set
        End Property

        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[IPP設定]情報</summary>
        Private myIpp As New Network.CIpp
        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[IPP設定]情報</summary>
        Public Property Ipp() As Network.CIpp
            Get
                Return myIpp
            End Get
            Set(ByVal Value As Network.CIpp)
                myIpp = Value
            End Set
        End Property

        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[FTPクライアント設定]情報</summary>
        Private myFtpClient As New Network.CFtpClient
        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[FTPクライアント設定]情報</summary>
        Public Property FtpClient() As Network.CFtpClient
            Get
                Return myFtpClient
            End Get
            Set(ByVal Value As Network.CFtpClient)
                myFtpClient = Value
            End Set
        End Property

        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[HTTP設定]情報</summary>
        Private myHttp As New Network.CHttp
        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[HTTP設定]情報</summary>
        Public Property Http() As Network.CHttp
            Get
                Return myHttp
            End Get
            Set(ByVal Value As Network.CHttp)
                myHttp = Value
            End Set
        End Property

        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[E-mail送信(SMTP)設定]情報</summary>
        Private myMailSend As New Network.CMailSend
        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[E-mail送信(SMTP)設定]情報</summary>
        Public Property MailSend() As Network.CMailSend
            Get
                Return myMailSend
            End Get
            Set(ByVal Value As Network.CMailSend)
                myMailSend = Value
            End Set
        End Property

        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[E-mail受信(POP)設定]情報</summary>
        Private myMailReceive As New Network.CMailReceive
        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[E-mail受信(POP)設定]情報</summary>
        Public Property MailReceive() As Network.CMailReceive
            Get
                Return myMailReceive
            End Get
            Set(ByVal Value As Network.CMailReceive)
                myMailReceive = Value
            End Set
        End Property

        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[SLP設定]情報</summary>
        Private mySlp As New Network.CSlp
        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[SLP設定]情報</summary>
        Public Property Slp() As Network.CSlp
            Get
                Return mySlp
            End Get
            Set(ByVal Value As Network.CSlp)
                mySlp = Value
            End Set
        End Property

        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[LDAP設定]情報</summary>
        Private myLdap As New Network.CLdap
        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[LDAP設定]情報</summary>
        Public Property Ldap() As Network.CLdap
            Get
                Return myLdap
            End Get
            Set(ByVal Value As Network.CLdap)
                myLdap = Value
            End Set
        End Property

        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[SSL/TLS設定]情報</summary>
        Private mySsl As New Network.CSsl
        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[SSL/TLS設定]情報</summary>
        Public Property Ssl() As Network.CSsl
            Get
                Return mySsl
            End Get
            Set(ByVal Value As Network.CSsl)
                mySsl = Value
            End Set
        End Property

        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[NetWare設定]情報</summary>
        Private myNetWare As New Network.CNetWare
        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[NetWare設定]情報</summary>
        Public Property NetWare() As Network.CNetWare
            Get
                Return myNetWare
            End Get
            Set(ByVal Value As Network.CNetWare)
                myNetWare = Value
            End Set
        End Property

        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[AppleTalk設定]情報</summary>
        Private myAppleTalk As New Network.CAppleTalk
        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[AppleTalk設定]情報</summary>
        Public Property AppleTalk() As Network.CAppleTalk
            Get
                Return myAppleTalk
            End Get
            Set(ByVal Value As Network.CAppleTalk)
                myAppleTalk = Value
            End Set
        End Property

        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[Windowsネットワーク設定]情報</summary>
        Private myWindowsNetwork As New Network.CWindowsNetwork
        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[Windowsネットワーク設定]情報</summary>
        Public Property WindowsNetwork() As Network.CWindowsNetwork
            Get
                Return myWindowsNetwork
            End Get
            Set(ByVal Value As Network.CWindowsNetwork)
                myWindowsNetwork = Value
            End Set
        End Property

        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[FTPサーバー設定]情報</summary>
        Private myFtpd As New Network.CFtpd
        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[FTPサーバー設定]情報</summary>
        Public Property Ftpd() As Network.CFtpd
            Get
                Return myFtpd
            End Get
            Set(ByVal Value As Network.CFtpd)
                myFtpd = Value
            End Set
        End Property

        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[OpenAPI設定]情報</summary>
        Private myOpenApiSetting As New Network.COpenAPISetting
        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[OpenAPI設定]情報</summary>
        Public Property OpenApiSetting() As Network.COpenAPISetting
            Get
                Return myOpenApiSetting
            End Get
            Set(ByVal Value As Network.COpenAPISetting)
                myOpenApiSetting = Value
            End Set
        End Property

        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[IPアドレスフィルタリング設定]情報</summary>
        Private myIPFiltering As New Network.CIPFiltering
        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[IPアドレスフィルタリング設定]情報</summary>
        Public Property IPFiltering() As Network.CIPFiltering
            Get
                Return myIPFiltering
            End Get
            Set(ByVal Value As Network.CIPFiltering)
                myIPFiltering = Value
            End Set
        End Property

        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[NTP設定]情報</summary>
        Private myNtp As New Network.CNtp
        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[NTP設定]情報</summary>
        Public Property Ntp() As Network.CNtp
            Get
                Return myNtp
            End Get
            Set(ByVal Value As Network.CNtp)
                myNtp = Value
            End Set
        End Property

        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[TCP/IP設定(TCP受信設定)]情報</summary>
        Private myTcpSocket As New Network.CTcpSocket
        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[TCP/IP設定(TCP受信設定)]情報</summary>
        Public Property TcpSocket() As Network.CTcpSocket
            Get
                Return myTcpSocket
            End Get
            Set(ByVal Value As Network.CTcpSocket)
                myTcpSocket = Value
            End Set
        End Property

        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[Bonjour設定]情報</summary>
        Private myBonjour As New Network.CBonjour
        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[Bonjour設定]情報</summary>
        Public Property Bonjour() As Network.CBonjour
            Get
                Return myBonjour
            End Get
            Set(ByVal Value As Network.CBonjour)
                myBonjour = Value
            End Set
        End Property

        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[ネットワークFAX設定]情報</summary>
        Private myNetworkFax As New Network.CNetworkFax
        ''' <summary>[管理者メニュー]-[ネットワーク設定]-[ネットワークFAX設定]情報</summary>
        Public Property NetworkFax() As Network.CNetworkFax
            Get
                Return myNetworkFax
            End Get
            Set(ByVal Value As Network.CNetworkFax)
                ' NetworkFax is last in both Copy and Equals. A new sub-setting added to this
                ' region must be added to both methods as well, or Copy would leave the new
                ' instance's default object in place and Equals would not compare it.
                myNetworkFax = Value
            End Set
        End Property
#End Region

        '-------------------------------------------------------------------------------
        ' メソッド：Copy
        '
        ' <説明>
        ' オブジェクトの複製を行う。
        '
        ' <履歴> 
        '   2007.01.09 CPCA-002
        '-------------------------------------------------------------------------------
        Public Function Copy() As CDeviceNetworkSetting

            ' Assigning to the function name sets the return value. The constructor already
            ' creates a default object for each of the 22 properties, and the lines below replace
            ' every one of them, so those defaults are discarded.
            Copy = New CDeviceNetworkSetting

            ' Each line takes this object's child and stores the result of that child's own Copy
            ' in the new instance, so how deep the duplicate goes is decided by each child's Copy
            ' method, not here.
            With Copy

                ' The order mirrors the property declarations; if Me.Snmp or any later child is
                ' Nothing, that call throws and no copy is returned.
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

            End With

        End Function

        '-------------------------------------------------------------------------------
        ' メソッド：Equals
        '
        ' <説明>
        ' オブジェクト比較メソッド
        ' </説明>
        '
        ' <履歴>2007.03.30 新規作成
        ' </履歴>
        '-------------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
            ' objInfo must not be Nothing, because the first check reads .Snmp from it and would
            ' throw. This method does not override Object.Equals, so code that compares through an
            ' Object reference, such as collection lookups, gets the inherited reference
            ' comparison instead.
            With objInfo

                ' Checks run in property order and return False at the first child whose Equals
                ' reports a difference. For example, if two objects differ only in Ntp, the
                ' eighteen checks from Snmp to IPFiltering pass and the nineteenth returns False.
                ' TcpSocket, Bonjour and NetworkFax are then never compared.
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
                ' Each comparison is delegated to the child's own Equals, so that child's class
                ' decides what counts as equal for a section and how a Nothing child on the
                ' objInfo side is handled; a Nothing child on this side throws at its line.
                If Not Me.NetworkFax.Equals(.NetworkFax) Then Return False
            End With
            ' Reached only when all 22 checks have passed. An object and its Copy therefore
            ' compare equal only if each child's Copy yields something that the child's own Equals
            ' accepts.
            Return True
        End Function

    End Class

End Namespace
