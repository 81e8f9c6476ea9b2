' Collects twenty-one network setting parts into one object that serializes under the
' DataObject.Device.AdminSetting XML namespace; each part is held in its own field and exposed
' through a read/write property. A new instance creates a default of every part. Copy builds such
' an instance and then overwrites each part with that part's own Copy. Equals walks the same parts
' in the same order and returns False at the first part whose Equals reports a difference. The
' fields, the properties, Copy and Equals must stay in step: a part added to only some of them
' would keep its default in copies or be ignored when comparing.
Imports System.Xml.Serialization

Namespace AdminSetting
    ''' <summary>
    ''' XmlType sets the namespace the XmlSerializer uses for this type. To read a setting back, the
    ''' serializer also relies on the implicit parameterless constructor and the public get/set
    ''' pairs below.
    ''' </summary>
    <XmlType(Namespace:="DataObject.Device.AdminSetting")> _
    Public Class CDeviceNetworkSetting
        ''' <summary>
        ''' Every field is filled at construction, so Copy and Equals, which call into each part
        ''' without a Nothing check, have an object to work on from the start.
        ''' </summary>
        Private mySnmp As New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CSnmp
        Private myTcpipGeneral As New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CTcpipGeneral
        Private myLpr As New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CLpr
        Private myRawPort As New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CRawPort
        Private myIpp As New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIpp
        Private myFtpClient As New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CFtpClient
        Private myHttp As New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CHttp
        Private myMailSend As New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CMailSend
        Private myMailReceive As New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CMailReceive
        Private mySlp As New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CSlp
        Private myLdap As New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CLdap
        Private mySsl As New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CSsl
        Private myNetWare As New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CNetWare
        Private myAppleTalk As New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CAppleTalk
        Private myWindowsNetwork As New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CWindowsNetwork
        Private myFtpd As New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CFtpd
        ''' <summary>
        ''' The type is spelled COpenAPISetting while the field and property use OpenApi; Visual
        ''' Basic resolves names case-insensitively, so the mix has no effect.
        ''' </summary>
        Private myOpenApiSetting As New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.COpenAPISetting
        Private myIPFiltering As New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
        Private myNtp As New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CNtp
        Private myTcpSocket As New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CTcpSocket
        Private myBonjour As New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CBonjour

        ''' <summary>
        ''' Copy copies this part first and Equals compares it first, so a difference here stops
        ''' Equals before any other part is looked at.
        ''' </summary>
        Public Property Snmp() As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CSnmp
            Get
                Return (mySnmp)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CSnmp)
                mySnmp = Value
            End Set
        End Property
        ''' <summary>
        ''' Second in both Copy and Equals; Equals reaches it only when Snmp already matched.
        ''' </summary>
        Public Property TcpipGeneral() As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CTcpipGeneral
            Get
                Return (myTcpipGeneral)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CTcpipGeneral)
                myTcpipGeneral = Value
            End Set
        End Property
        Public Property Lpr() As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CLpr
            Get
                Return (myLpr)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CLpr)
                myLpr = Value
            End Set
        End Property
        Public Property RawPort() As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CRawPort
            Get
                Return (myRawPort)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CRawPort)
                myRawPort = Value
            End Set
        End Property
        ''' <summary>
        ''' Each property follows the same shape: the getter returns the field and the setter stores
        ''' Value without validation. Any value, Nothing included, is accepted here and only matters
        ''' once Copy or Equals uses it.
        ''' </summary>
        Public Property Ipp() As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIpp
            Get
                Return (myIpp)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIpp)
                myIpp = Value
            End Set
        End Property
        Public Property FtpClient() As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CFtpClient
            Get
                Return (myFtpClient)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CFtpClient)
                myFtpClient = Value
            End Set
        End Property
        ''' <summary>
        ''' Seventh in the comparison order; when Equals returns False because of this part, the six
        ''' parts before it all matched and the fourteen after it were never compared.
        ''' </summary>
        Public Property Http() As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CHttp
            Get
                Return (myHttp)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CHttp)
                myHttp = Value
            End Set
        End Property
        Public Property MailSend() As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CMailSend
            Get
                Return (myMailSend)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CMailSend)
                myMailSend = Value
            End Set
        End Property
        Public Property MailReceive() As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CMailReceive
            Get
                Return (myMailReceive)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CMailReceive)
                myMailReceive = Value
            End Set
        End Property
        Public Property Slp() As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CSlp
            Get
                Return (mySlp)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CSlp)
                mySlp = Value
            End Set
        End Property
        Public Property Ldap() As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CLdap
            Get
                Return (myLdap)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CLdap)
                myLdap = Value
            End Set
        End Property
        ''' <summary>
        ''' Twelfth in order. Assigning through this setter replaces the whole part, and the outcome
        ''' of Equals for this slot then rests on the new part's own Equals.
        ''' </summary>
        Public Property Ssl() As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CSsl
            Get
                Return (mySsl)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CSsl)
                mySsl = Value
            End Set
        End Property
        Public Property NetWare() As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CNetWare
            Get
                Return (myNetWare)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CNetWare)
                myNetWare = Value
            End Set
        End Property
        Public Property AppleTalk() As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CAppleTalk
            Get
                Return (myAppleTalk)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CAppleTalk)
                myAppleTalk = Value
            End Set
        End Property
        Public Property WindowsNetwork() As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CWindowsNetwork
            Get
                Return (myWindowsNetwork)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CWindowsNetwork)
                myWindowsNetwork = Value
            End Set
        End Property
        Public Property Ftpd() As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CFtpd
            Get
                Return (myFtpd)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CFtpd)
                myFtpd = Value
            End Set
        End Property
        Public Property OpenApiSetting() As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.COpenAPISetting
            Get
                Return (myOpenApiSetting)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.COpenAPISetting)
                myOpenApiSetting = Value
            End Set
        End Property
        Public Property IPFiltering() As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            Get
                Return (myIPFiltering)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering)
                myIPFiltering = Value
            End Set
        End Property
        ''' <summary>
        ''' Nineteenth of the twenty-one parts, so a mismatch here is found only after eighteen
        ''' successful comparisons.
        ''' </summary>
        Public Property Ntp() As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CNtp
            Get
                Return (myNtp)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CNtp)
                myNtp = Value
            End Set
        End Property
        Public Property TcpSocket() As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CTcpSocket
            Get
                Return (myTcpSocket)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CTcpSocket)
                myTcpSocket = Value
            End Set
        End Property
        ''' <summary>
        ''' Last part in declaration, Copy and Equals order; Equals reaches it only when all twenty
        ''' earlier parts matched, and its result then decides the outcome.
        ''' </summary>
        Public Property Bonjour() As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CBonjour
            Get
                Return (myBonjour)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CBonjour)
                myBonjour = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts from New, which already makes twenty-one default parts, then replaces all
        ''' twenty-one with copies, so the defaults are thrown away. The result holds whatever each
        ''' part's Copy returns.
        ''' </summary>
        Public Function Copy() As CDeviceNetworkSetting
            Dim objInfo As New CDeviceNetworkSetting
            ' Each line reads a part from Me and writes its copy into objInfo through the setter,
            ' in the same order the fields are declared.
            With objInfo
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
                ' The final assignment; a part missing from this block would come out of Copy as a
                ' fresh default rather than a copy of this object's value.
                .Bonjour = Me.Bonjour.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Overloads, not Overrides: the method runs only for a CDeviceNetworkSetting-typed
        ''' argument. Object-typed calls, and collection lookups that use Object.Equals, keep
        ''' reference equality, and GetHashCode is untouched.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
            ' No Nothing check precedes the With block, so passing Nothing raises
            ' NullReferenceException when the first part, Snmp, is read from it.
            With objInfo
                ' Throughout, Me's part is the receiver and objInfo's part the argument, so each
                ' part's own Equals decides how a difference is judged.
                If Me.Snmp.Equals(.Snmp) = False Then
                    Return False
                End If
                If Me.TcpipGeneral.Equals(.TcpipGeneral) = False Then
                    Return False
                End If
                If Me.Lpr.Equals(.Lpr) = False Then
                    Return False
                End If
                If Me.RawPort.Equals(.RawPort) = False Then
                    Return False
                End If
                If Me.Ipp.Equals(.Ipp) = False Then
                    Return False
                End If
                If Me.FtpClient.Equals(.FtpClient) = False Then
                    Return False
                End If
                If Me.Http.Equals(.Http) = False Then
                    Return False
                End If
                If Me.MailSend.Equals(.MailSend) = False Then
                    Return False
                End If
                If Me.MailReceive.Equals(.MailReceive) = False Then
                    Return False
                End If
                If Me.Slp.Equals(.Slp) = False Then
                    Return False
                End If
                If Me.Ldap.Equals(.Ldap) = False Then
                    Return False
                End If
                If Me.Ssl.Equals(.Ssl) = False Then
                    Return False
                End If
                If Me.NetWare.Equals(.NetWare) = False Then
                    Return False
                End If
                If Me.AppleTalk.Equals(.AppleTalk) = False Then
                    Return False
                End If
                If Me.WindowsNetwork.Equals(.WindowsNetwork) = False Then
                    Return False
                End If
                If Me.Ftpd.Equals(.Ftpd) = False Then
                    Return False
                End If
                If Me.OpenApiSetting.Equals(.OpenApiSetting) = False Then
                    Return False
                End If
                If Me.IPFiltering.Equals(.IPFiltering) = False Then
                    Return False
                End If
                ' If two settings differ only in Ntp, the eighteen checks above all pass, this one
                ' returns False, and the two remaining parts are never compared.
                If Me.Ntp.Equals(.Ntp) = False Then
                    Return False
                End If
                If Me.TcpSocket.Equals(.TcpSocket) = False Then
                    Return False
                End If
                If Me.Bonjour.Equals(.Bonjour) = False Then
                    Return False
                End If
            End With

            ' Reached only when all twenty-one part comparisons returned True; on this path no
            ' part is skipped, unlike the False exits above.
            Return True
        End Function
    End Class
End Namespace
