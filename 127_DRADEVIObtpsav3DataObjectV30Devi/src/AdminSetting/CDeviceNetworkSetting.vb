' Groups the per-protocol network settings of a device's admin settings into one object, with one
' read/write property for each of its 24 setting members. Every member is created with New when
' the object is constructed, so a fresh instance starts with default sub-settings rather than
' Nothing. Copy builds a new instance and replaces each of its default members with the result of
' the matching member's own Copy. Equals compares the same 24 members pairwise and stops at the
' first pair that differs. The XmlType attribute places the type in the
' DataObjectV30.Device.AdminSetting XML namespace when it is handled by XmlSerializer.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network

Namespace AdminSetting
	''' <summary>
	''' XmlSerializer reads and writes the public properties that have both Get and Set, so every
	''' member below takes part in the XML form. The implicit parameterless constructor lets
	''' XmlSerializer create the instance before it fills those properties.
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting")> _
	Public Class CDeviceNetworkSetting
#Region "Define"
#Region "Private _ Variable"
        ''' <summary>
        ''' Each field is initialised here rather than left Nothing. Copy and Equals both
        ''' dereference every member without a null check, so they need all 24 members to be
        ''' non-Nothing. That holds until a setter is given Nothing, after which either call throws
        ''' NullReferenceException.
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
        ''' <summary>
        ''' The field list, the property list, Copy and Equals name the same 24 members in the same
        ''' order. A new setting member has to be added in all four places to be copied, compared
        ''' and serialised.
        ''' </summary>
        Private mySmime As New CSmimeSetting
#End Region
#Region "Public Property"
        ''' <summary>
        ''' The setter stores the caller's reference itself rather than a copy, so later changes
        ''' made through that reference show up in this object. The same holds for every property
        ''' below.
        ''' </summary>
        Public Property Snmp() As CSnmp
            Get
                Return mySnmp
            End Get
            Set(ByVal Value As CSnmp)
                mySnmp = Value
            End Set
        End Property
        Public Property TcpipGeneral() As CTcpipGeneral
            Get
                Return myTcpipGeneral
            End Get
            Set(ByVal Value As CTcpipGeneral)
                myTcpipGeneral = Value
            End Set
        End Property
        Public Property Lpr() As CLpr
            Get
                Return myLpr
            End Get
            Set(ByVal Value As CLpr)
                myLpr = Value
            End Set
        End Property
        Public Property RawPort() As CRawPort
            Get
                Return myRawPort
            End Get
            Set(ByVal Value As CRawPort)
                myRawPort = Value
            End Set
        End Property
        Public Property Ipp() As CIpp
            Get
                Return myIpp
            End Get
            Set(ByVal Value As CIpp)
                myIpp = Value
            End Set
        End Property
        Public Property FtpClient() As CFtpClient
            Get
                Return myFtpClient
            End Get
            Set(ByVal Value As CFtpClient)
                myFtpClient = Value
            End Set
        End Property
        Public Property Http() As CHttp
            Get
                Return myHttp
            End Get
            Set(ByVal Value As CHttp)
                myHttp = Value
            End Set
        End Property
        Public Property MailSend() As CMailSend
            Get
                Return myMailSend
            End Get
            Set(ByVal Value As CMailSend)
                myMailSend = Value
            End Set
        End Property
        Public Property MailReceive() As CMailReceive
            Get
                Return myMailReceive
            End Get
            Set(ByVal Value As CMailReceive)
                myMailReceive = Value
            End Set
        End Property
        Public Property Slp() As CSlp
            Get
                Return mySlp
            End Get
            Set(ByVal Value As CSlp)
                mySlp = Value
            End Set
        End Property
        Public Property Ldap() As CLdap
            Get
                Return myLdap
            End Get
            Set(ByVal Value As CLdap)
                myLdap = Value
            End Set
        End Property
        Public Property Ssl() As CSsl
            Get
                Return mySsl
            End Get
            Set(ByVal Value As CSsl)
                mySsl = Value
            End Set
        End Property
        Public Property NetWare() As CNetWare
            Get
                Return myNetWare
            End Get
            Set(ByVal Value As CNetWare)
                myNetWare = Value
            End Set
        End Property
        Public Property AppleTalk() As CAppleTalk
            Get
                Return myAppleTalk
            End Get
            Set(ByVal Value As CAppleTalk)
                myAppleTalk = Value
            End Set
        End Property
        Public Property WindowsNetwork() As CWindowsNetwork
            Get
                Return myWindowsNetwork
            End Get
            Set(ByVal Value As CWindowsNetwork)
                myWindowsNetwork = Value
            End Set
        End Property
        Public Property Ftpd() As CFtpd
            Get
                Return myFtpd
            End Get
            Set(ByVal Value As CFtpd)
                myFtpd = Value
            End Set
        End Property
        Public Property OpenApiSetting() As COpenAPISetting
            Get
                Return myOpenApiSetting
            End Get
            Set(ByVal Value As COpenAPISetting)
                myOpenApiSetting = Value
            End Set
        End Property
        Public Property IPFiltering() As CIPFiltering
            Get
                Return myIPFiltering
            End Get
            Set(ByVal Value As CIPFiltering)
                myIPFiltering = Value
            End Set
        End Property
        Public Property Ntp() As CNtp
            Get
                Return myNtp
            End Get
            Set(ByVal Value As CNtp)
                myNtp = Value
            End Set
        End Property
        Public Property TcpSocket() As CTcpSocket
            Get
                Return myTcpSocket
            End Get
            Set(ByVal Value As CTcpSocket)
                myTcpSocket = Value
            End Set
        End Property
        Public Property Bonjour() As CBonjour
            Get
                Return myBonjour
            End Get
            Set(ByVal Value As CBonjour)
                myBonjour = Value
            End Set
        End Property
        Public Property NetworkFax() As CNetworkFax
            Get
                Return myNetworkFax
            End Get
            Set(ByVal Value As CNetworkFax)
                myNetworkFax = Value
            End Set
        End Property
        Public Property MailReceiveSmtp() As CMailReceiveSmtp
            Get
                Return myMailReceiveSmtp
            End Get
            Set(ByVal Value As CMailReceiveSmtp)
                myMailReceiveSmtp = Value
            End Set
        End Property
        ''' <summary>
        ''' Smime is the last member, and its property name differs from its type name
        ''' CSmimeSetting. XmlSerializer uses the property name as the element name unless it is
        ''' told otherwise.
        ''' </summary>
        Public Property Smime() As CSmimeSetting
            Get
                Return mySmime
            End Get
            Set(ByVal Value As CSmimeSetting)
                mySmime = Value
            End Set
        End Property
#End Region
#Region "Public Function"
#Region "Copy"
        '機能：自身のコピーを生成する
        '引数：なし
        '戻り値：自身のコピー
        Public Function Copy() As CDeviceNetworkSetting
            ' The New call first builds a default object for every member, and the With block then
            ' overwrites each one. If a member is left out of the block, the copy silently keeps
            ' that member's default value instead of the source's value.
            Dim tmp As New CDeviceNetworkSetting
            With tmp
                ' Each member's copy is produced by that member type's own Copy. How deep this
                ' copy goes therefore depends on those methods, not on this one.
                .Snmp = Snmp.Copy
                .TcpipGeneral = TcpipGeneral.Copy
                .Lpr = Lpr.Copy
                .RawPort = RawPort.Copy
                .Ipp = Ipp.Copy
                .FtpClient = FtpClient.Copy
                .Http = Http.Copy
                .MailSend = MailSend.Copy
                .MailReceive = MailReceive.Copy
                .Slp = Slp.Copy
                .Ldap = Ldap.Copy
                .Ssl = Ssl.Copy
                .NetWare = NetWare.Copy
                .AppleTalk = AppleTalk.Copy
                .WindowsNetwork = WindowsNetwork.Copy
                .Ftpd = Ftpd.Copy
                .OpenApiSetting = OpenApiSetting.Copy
                .IPFiltering = IPFiltering.Copy
                .Ntp = Ntp.Copy
                .TcpSocket = TcpSocket.Copy
                .Bonjour = Bonjour.Copy
                .NetworkFax = NetworkFax.Copy
                .MailReceiveSmtp = MailReceiveSmtp.Copy
                ' The With block assigns through the public setters of tmp, so the copied objects
                ' are stored in the new instance's fields in the same way as any external
                ' assignment.
                .Smime = Smime.Copy
            End With
            ' The returned object is a new CDeviceNetworkSetting, and its members are exactly the
            ' values that the 24 Copy calls returned.
            Return tmp
        End Function
#End Region
#Region "Equals"
        '機能：自身と引数のObjが等しいかを判定する
        '引数：比較するObj
        '戻り値：True：等しい　False：等しくない
        Public Overloads Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
            ' AndAlso short-circuits from left to right. For example, if two objects differ only
            ' in Ntp, the first 18 comparisons pass, Ntp fails as the 19th, and TcpSocket,
            ' Bonjour, NetworkFax, MailReceiveSmtp and Smime are never compared. An objInfo of
            ' Nothing throws when the first member is read. Because this method is declared
            ' Overloads and takes a CDeviceNetworkSetting, it does not override
            ' Object.Equals(Object). Calls through an Object reference, or from collections that
            ' use the default comparer, still get reference equality, and GetHashCode is
            ' unchanged. Each term uses whichever Equals overload the member's type resolves for
            ' an argument of its own type.
            Return _
                Snmp.Equals(objInfo.Snmp) AndAlso _
                TcpipGeneral.Equals(objInfo.TcpipGeneral) AndAlso _
                Lpr.Equals(objInfo.Lpr) AndAlso _
                RawPort.Equals(objInfo.RawPort) AndAlso _
                Ipp.Equals(objInfo.Ipp) AndAlso _
                FtpClient.Equals(objInfo.FtpClient) AndAlso _
                Http.Equals(objInfo.Http) AndAlso _
                MailSend.Equals(objInfo.MailSend) AndAlso _
                MailReceive.Equals(objInfo.MailReceive) AndAlso _
                Slp.Equals(objInfo.Slp) AndAlso _
                Ldap.Equals(objInfo.Ldap) AndAlso _
                Ssl.Equals(objInfo.Ssl) AndAlso _
                NetWare.Equals(objInfo.NetWare) AndAlso _
                AppleTalk.Equals(objInfo.AppleTalk) AndAlso _
                WindowsNetwork.Equals(objInfo.WindowsNetwork) AndAlso _
                Ftpd.Equals(objInfo.Ftpd) AndAlso _
                OpenApiSetting.Equals(objInfo.OpenApiSetting) AndAlso _
                IPFiltering.Equals(objInfo.IPFiltering) AndAlso _
                Ntp.Equals(objInfo.Ntp) AndAlso _
                TcpSocket.Equals(objInfo.TcpSocket) AndAlso _
                Bonjour.Equals(objInfo.Bonjour) AndAlso _
                NetworkFax.Equals(objInfo.NetworkFax) AndAlso _
                MailReceiveSmtp.Equals(objInfo.MailReceiveSmtp) AndAlso _
                Smime.Equals(objInfo.Smime)
        End Function
#End Region
#End Region
#End Region
    End Class
End Namespace
