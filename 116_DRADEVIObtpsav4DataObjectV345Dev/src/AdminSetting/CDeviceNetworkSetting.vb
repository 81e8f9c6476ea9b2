' Holds a device's whole network configuration as one object made of 27 separate setting objects,
' one per protocol or service. Each member has a field, a read/write property, a line in Copy and
' a line in Equals, and those four places list the members in the same order. Copy and Equals add
' no logic of their own: they walk that list and hand each member to that member's own Copy or
' Equals method. Only the WebDav member has an explicit XML element name, so serialized output
' uses WebDavSetting for it.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter

Namespace AdminSetting
    Public Class CDeviceNetworkSetting

#Region "Field"
        ''' <summary>
        ''' Every field starts with a new instance, and the implicit public parameterless
        ''' constructor runs these initializers. A freshly created object therefore already has a
        ''' value in each slot before anything is assigned. This includes the object Copy builds and
        ''' any object XmlSerializer creates.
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
        ''' <summary>
        ''' Adding a setting group needs a field here, a property below, one line in Copy and one
        ''' line in Equals. A group left out of Copy keeps its default instance in the copy, and a
        ''' group left out of Equals is ignored when objects are compared.
        ''' </summary>
        Private myWebDavServer As New CWebDavServerSetting

#End Region

#Region "Property"
        ''' <summary>
        ''' The setters store whatever they are given, including Nothing. Copy and Equals call a
        ''' method on every property, so a member set to Nothing makes either of them throw a
        ''' NullReferenceException.
        ''' </summary>
        Public Property Snmp() As CSnmp
            Get
                Return Me.mySnmp
            End Get
            Set(ByVal value As CSnmp)
                Me.mySnmp = value
            End Set
        End Property

        Public Property TcpipGeneral() As CTcpipGeneral
            Get
                Return Me.myTcpipGeneral
            End Get
            Set(ByVal value As CTcpipGeneral)
                Me.myTcpipGeneral = value
            End Set
        End Property

        Public Property Lpr() As CLpr
            Get
                Return Me.myLpr
            End Get
            Set(ByVal value As CLpr)
                Me.myLpr = value
            End Set
        End Property

        Public Property RawPort() As CRawPort
            Get
                Return Me.myRawPort
            End Get
            Set(ByVal value As CRawPort)
                Me.myRawPort = value
            End Set
        End Property

        Public Property Ipp() As CIpp
            Get
                Return Me.myIpp
            End Get
            Set(ByVal value As CIpp)
                Me.myIpp = value
            End Set
        End Property

        Public Property FtpClient() As CFtpClient
            Get
                Return Me.myFtpClient
            End Get
            Set(ByVal value As CFtpClient)
                Me.myFtpClient = value
            End Set
        End Property

        Public Property Http() As CHttp
            Get
                Return Me.myHttp
            End Get
            Set(ByVal value As CHttp)
                Me.myHttp = value
            End Set
        End Property

        Public Property MailSend() As CMailSend
            Get
                Return Me.myMailSend
            End Get
            Set(ByVal value As CMailSend)
                Me.myMailSend = value
            End Set
        End Property

        Public Property MailReceive() As CMailReceive
            Get
                Return me.myMailReceive
            End Get
            Set(ByVal value As CMailReceive)
                Me.myMailReceive = value
            End Set
        End Property

        Public Property Slp() As CSlp
            Get
                Return Me.mySlp
            End Get
            Set(ByVal value As CSlp)
                Me.mySlp = value
            End Set
        End Property

        Public Property Ldap() As CLdap
            Get
                Return Me.myLdap
            End Get
            Set(ByVal value As CLdap)
                Me.myLdap = value
            End Set
        End Property

        Public Property Ssl() As CSsl
            Get
                Return Me.mySsl
            End Get
            Set(ByVal value As CSsl)
                Me.mySsl = value
            End Set
        End Property

        Public Property NetWare() As CNetWare
            Get
                Return Me.myNetWare
            End Get
            Set(ByVal value As CNetWare)
                Me.myNetWare = value
            End Set
        End Property

        Public Property AppleTalk() As CAppleTalk
            Get
                Return Me.myAppleTalk
            End Get
            Set(ByVal value As CAppleTalk)
                Me.myAppleTalk = value
            End Set
        End Property

        Public Property WindowsNetwork() As CWindowsNetwork
            Get
                Return Me.myWindowsNetwork
            End Get
            Set(ByVal value As CWindowsNetwork)
                Me.myWindowsNetwork = value
            End Set
        End Property

        Public Property Ftpd() As CFtpd
            Get
                Return Me.myFtpd
            End Get
            Set(ByVal value As CFtpd)
                Me.myFtpd = value
            End Set
        End Property

        Public Property OpenApiSetting() As COpenAPISetting
            Get
                Return Me.myOpenApiSetting
            End Get
            Set(ByVal value As COpenAPISetting)
                Me.myOpenApiSetting = value
            End Set
        End Property

        Public Property IPFiltering() As CIPFiltering
            Get
                Return Me.myIPFiltering
            End Get
            Set(ByVal value As CIPFiltering)
                Me.myIPFiltering = value
            End Set
        End Property

        Public Property Ntp() As CNtp
            Get
                Return Me.myNtp
            End Get
            Set(ByVal value As CNtp)
                Me.myNtp = value
            End Set
        End Property

        Public Property TcpSocket() As CTcpSocket
            Get
                Return Me.myTcpSocket
            End Get
            Set(ByVal value As CTcpSocket)
                Me.myTcpSocket = value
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
            Set(ByVal value As CNetworkFax)
                Me.myNetworkFax = value
            End Set
        End Property

        Public Property MailReceiveSmtp() As CMailReceiveSmtp
            Get
                Return Me.myMailReceiveSmtp
            End Get
            Set(ByVal value As CMailReceiveSmtp)
                Me.myMailReceiveSmtp = value
            End Set
        End Property

        Public Property Smime() As CSmimeSetting
            Get
                Return Me.mySmime
            End Get
            Set(ByVal value As CSmimeSetting)
                Me.mySmime = value
            End Set
        End Property

        Public Property WebService() As CWebServiceSetting
            Get
                Return Me.myWebService
            End Get
            Set(ByVal value As CWebServiceSetting)
                Me.myWebService = value
            End Set
        End Property
        ''' <summary>
        ''' Under XmlSerializer this member is written and read as an element named WebDavSetting
        ''' rather than WebDav, so stored XML must use that name. The other properties keep their
        ''' property names as element names.
        ''' </summary>
        <Xml.Serialization.XmlElement(ElementName := "WebDavSetting")> _
        Public Property WebDav() As CWebDavSetting
            Get
                Return Me.myWebDav
            End Get
            Set(ByVal value As CWebDavSetting)
                Me.myWebDav = value
            End Set
        End Property

        ''' <summary>
        ''' WebDavSever is the name Copy and Equals use for this member. It has no XmlElement
        ''' attribute, so it is also the serialized element name.
        ''' </summary>
        Public Property WebDavSever() As CWebDavServerSetting
            Get
                Return Me.myWebDavServer
            End Get
            Set(ByVal value As CWebDavServerSetting)
                Me.myWebDavServer = Value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' Builds a separate settings object by asking every member for its own Copy and storing
        ''' the results in a new instance. How deep the result is depends entirely on each member's
        ''' Copy method.
        ''' </summary>
        Public Function Copy() As CDeviceNetworkSetting
            ' The default instances created by retData's field initializers are thrown away as
            ' each assignment below replaces them.
            Dim retData As New CDeviceNetworkSetting

            With retData
                ' Each line reads through this object's property and writes through the new
                ' object's property. Any logic later added to a getter or setter therefore also
                ' runs during copying.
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
            End With

            ' The caller gets the new container, and this object is left unmodified.
            Return retData
        End Function

        ''' <summary>
        ''' This is declared Overloads rather than Overrides, so it is chosen only when the argument
        ''' is typed as CDeviceNetworkSetting. Calls through Object, such as those made by
        ''' collections, still use Object.Equals and the unchanged GetHashCode.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
            ' objInfo must not be Nothing, because the first check reads .Snmp from it and would
            ' throw a NullReferenceException.
            With objInfo

                ' Checks run in declaration order and return False at the first member whose
                ' Equals reports a difference, so later members are not compared. For example, if
                ' only Lpr differs, Snmp and TcpipGeneral pass, Lpr fails, and the remaining 24
                ' comparisons are skipped.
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
                ' This is the last of the 27 checks. A member added later must be compared before
                ' the final Return True, or differences in it will go unnoticed.
                If Not Me.WebDavSever.Equals(.WebDavSever) Then Return False
            End With
            ' Reached only when all 27 member comparisons succeed, so equality means each pair of
            ' members is equal by that member's own Equals.
            Return True
        End Function
#End Region

    End Class
End Namespace
