' Groups one settings object per network protocol or service area, each of a type from the Network
' namespace, into a single object that XmlSerializer can read and write. Each child lives in a
' private field created with New and is exposed through a plain read/write property whose setter
' stores the given reference as is. Copy builds a fresh aggregate and fills each of its 26
' properties with the result of that child's own Copy. Equals walks the same 26 properties in the
' same order, calls each child's Equals, and stops at the first mismatch. A new child setting has
' to be added in three places (the field and property, Copy, and Equals), or copies will drop it
' and comparisons will ignore it.
Imports System.Xml.Serialization

Namespace AdminSetting
''' <summary>
''' The XmlType attribute puts this type in the given XML namespace whenever XmlSerializer writes or
''' reads it. Only the public read/write properties take part in serialization; the private backing
''' fields are not written directly.
''' </summary>
<XmlType(Namespace:="DataObjectV32.Device.AdminSetting")> Public Class CDeviceNetworkSetting

    ''' <summary>
    ''' The getter hands out the stored reference itself, so edits made through it change this
    ''' aggregate. The setter accepts any reference, including Nothing, and Copy and Equals later
    ''' call methods on that value.
    ''' </summary>
    Public Property Snmp() As Network.CSnmp
        Get
            Return mySnmp
        End Get
        Set(ByVal Value As Network.CSnmp)
            mySnmp = Value
        End Set
    End Property
    ''' <summary>
    ''' The field initializer gives the child a default instance when the object is constructed.
    ''' This also happens when XmlSerializer creates the object, so children missing from the XML
    ''' keep their defaults instead of being Nothing. Every field below follows the same pattern.
    ''' </summary>
    Private mySnmp As New Network.CSnmp

    Public Property TcpipGeneral() As Network.CTcpipGeneral
        Get
            Return myTcpipGeneral
        End Get
        Set(ByVal Value As Network.CTcpipGeneral)
            myTcpipGeneral = Value
        End Set
    End Property
    Private myTcpipGeneral As New Network.CTcpipGeneral

    Public Property Lpr() As Network.CLpr
        Get
            Return myLpr
        End Get
        Set(ByVal Value As Network.CLpr)
            myLpr = Value
        End Set
    End Property
    Private myLpr As New Network.CLpr

    Public Property RawPort() As Network.CRawPort
        Get
            Return myRawPort
        End Get
        Set(ByVal Value As Network.CRawPort)
            myRawPort = Value
        End Set
    End Property
    Private myRawPort As New Network.CRawPort

    Public Property Ipp() As Network.CIpp
        Get
            Return myIpp
        End Get
        Set(ByVal Value As Network.CIpp)
            myIpp = Value
        End Set
    End Property
    Private myIpp As New Network.CIpp

    Public Property FtpClient() As Network.CFtpClient
        Get
            Return myFtpClient
        End Get
        Set(ByVal Value As Network.CFtpClient)
            myFtpClient = Value
        End Set
    End Property
    Private myFtpClient As New Network.CFtpClient

    Public Property Http() As Network.CHttp
        Get
            Return myHttp
        End Get
        Set(ByVal Value As Network.CHttp)
            myHttp = Value
        End Set
    End Property
    Private myHttp As New Network.CHttp

    Public Property MailSend() As Network.CMailSend
        Get
            Return myMailSend
        End Get
        Set(ByVal Value As Network.CMailSend)
            myMailSend = Value
        End Set
    End Property
    Private myMailSend As New Network.CMailSend

    Public Property MailReceive() As Network.CMailReceive
        Get
            Return myMailReceive
        End Get
        Set(ByVal Value As Network.CMailReceive)
            myMailReceive = Value
        End Set
    End Property
    Private myMailReceive As New Network.CMailReceive

    Public Property Slp() As Network.CSlp
        Get
            Return mySlp
        End Get
        Set(ByVal Value As Network.CSlp)
            mySlp = Value
        End Set
    End Property
    Private mySlp As New Network.CSlp

    Public Property Ldap() As Network.CLdap
        Get
            Return myLdap
        End Get
        Set(ByVal Value As Network.CLdap)
            myLdap = Value
        End Set
    End Property
    Private myLdap As New Network.CLdap

    Public Property Ssl() As Network.CSsl
        Get
            Return mySsl
        End Get
        Set(ByVal Value As Network.CSsl)
            mySsl = Value
        End Set
    End Property
    Private mySsl As New Network.CSsl

    Public Property NetWare() As Network.CNetWare
        Get
            Return myNetWare
        End Get
        Set(ByVal Value As Network.CNetWare)
            myNetWare = Value
        End Set
    End Property
    Private myNetWare As New Network.CNetWare

    Public Property AppleTalk() As Network.CAppleTalk
        Get
            Return myAppleTalk
        End Get
        Set(ByVal Value As Network.CAppleTalk)
            myAppleTalk = Value
        End Set
    End Property
    Private myAppleTalk As New Network.CAppleTalk

    Public Property WindowsNetwork() As Network.CWindowsNetwork
        Get
            Return myWindowsNetwork
        End Get
        Set(ByVal Value As Network.CWindowsNetwork)
            myWindowsNetwork = Value
        End Set
    End Property
    Private myWindowsNetwork As New Network.CWindowsNetwork


    Public Property Ftpd() As Network.CFtpd
        Get
            Return myFtpd
        End Get
        Set(ByVal Value As Network.CFtpd)
            myFtpd = Value
        End Set
    End Property
    Private myFtpd As New Network.CFtpd


    ''' <summary>
    ''' XmlSerializer takes element names from property names, so this property appears as
    ''' OpenApiSetting even though its type is spelled COpenAPISetting. Renaming any property here
    ''' changes the XML element name, and previously saved XML would then no longer map onto it.
    ''' </summary>
    Public Property OpenApiSetting() As Network.COpenAPISetting
        Get
            Return myOpenApiSetting
        End Get
        Set(ByVal Value As Network.COpenAPISetting)
            myOpenApiSetting = Value
        End Set
    End Property
    Private myOpenApiSetting As New Network.COpenAPISetting


    Public Property IPFiltering() As Network.CIPFiltering
        Get
            Return myIPFiltering
        End Get
        Set(ByVal Value As Network.CIPFiltering)
            myIPFiltering = Value
        End Set
    End Property
    Private myIPFiltering As New Network.CIPFiltering


    Public Property Ntp() As Network.CNtp
        Get
            Return myNtp
        End Get
        Set(ByVal Value As Network.CNtp)
            myNtp = Value
        End Set
    End Property
    Private myNtp As New Network.CNtp


    Public Property TcpSocket() As Network.CTcpSocket
        Get
            Return myTcpSocket
        End Get
        Set(ByVal Value As Network.CTcpSocket)
            myTcpSocket = Value
        End Set
    End Property
    Private myTcpSocket As New Network.CTcpSocket


    Public Property Bonjour() As Network.CBonjour
        Get
            Return myBonjour
        End Get
        Set(ByVal Value As Network.CBonjour)
            myBonjour = Value
        End Set
    End Property
    Private myBonjour As New Network.CBonjour


    Public Property NetworkFax() As Network.CNetworkFax
        Get
            Return myNetworkFax
        End Get
        Set(ByVal Value As Network.CNetworkFax)
            myNetworkFax = Value
        End Set
    End Property
    Private myNetworkFax As New Network.CNetworkFax
    Public Property MailReceiveSmtp() As Network.CMailReceiveSmtp
        Get
            Return myMailReceiveSmtp
        End Get
        Set(ByVal Value As Network.CMailReceiveSmtp)
            myMailReceiveSmtp = Value
        End Set
    End Property
    Private myMailReceiveSmtp As New Network.CMailReceiveSmtp
    Public Property Smime() As Network.CSmimeSetting
        Get
            Return mySmime
        End Get
        Set(ByVal Value As Network.CSmimeSetting)
            mySmime = Value
        End Set
    End Property
    Private mySmime As New Network.CSmimeSetting
    Public Property WebService() As Network.CWebServiceSetting
        Get
            Return myWebService
        End Get
        Set(ByVal Value As Network.CWebServiceSetting)
            myWebService = Value
        End Set
    End Property
    Private myWebService As New Network.CWebServiceSetting
    Public Property WebDav() As Network.CWebDavSetting
        Get
            Return myWebDav
        End Get
        Set(ByVal Value As Network.CWebDavSetting)
            myWebDav = Value
        End Set
    End Property
    Private myWebDav As New Network.CWebDavSetting

    ''' <summary>
    ''' Returns a new aggregate in which each child is whatever that child's Copy returns, so how
    ''' deep the copy goes depends on each child type. If any property of this object has been set
    ''' to Nothing, the matching .Copy call throws NullReferenceException.
    ''' </summary>
    Public Function Copy() As CDeviceNetworkSetting

        ' Constructing the target runs its field initializers, which create 26 default children
        ' that the assignments below immediately replace.
        Dim objInfo As New CDeviceNetworkSetting
        With objInfo

            ' The assignment order has no effect, because the setters only store references. Each
            ' line here must have a matching check in Equals so that a copy compares equal to its
            ' source.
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
            .Smime = Smime.Copy
            .WebService = WebService.Copy
            .WebDav = WebDav.Copy
        End With

        ' Any property left out of the list above would keep its fresh default in the returned
        ' object instead of matching the source.
        Return objInfo
    End Function

    ''' <summary>
    ''' Declared Overloads, not Overrides, so this method is chosen only when the argument's static
    ''' type is CDeviceNetworkSetting. A call with an Object-typed argument goes to the inherited
    ''' Object.Equals, which compares references. objInfo must not be Nothing, because the With
    ''' block reads its properties straight away.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean


        With objInfo
            ' Each check calls the child Equals on this object's side and passes the other
            ' object's child as the argument. This side's children must therefore be non-Nothing,
            ' while a Nothing child on the other side is handled however that child's Equals
            ' handles it.
            If Not (Snmp.Equals(.Snmp)) Then
                Return False
            End If
            If Not (TcpipGeneral.Equals(.TcpipGeneral)) Then
                Return False
            End If
            If Not (Lpr.Equals(.Lpr)) Then
                Return False
            End If
            If Not (RawPort.Equals(.RawPort)) Then
                Return False
            End If
            If Not (Ipp.Equals(.Ipp)) Then
                Return False
            End If
            If Not (FtpClient.Equals(.FtpClient)) Then
                Return False
            End If
            If Not (Http.Equals(.Http)) Then
                Return False
            End If
            If Not (MailSend.Equals(.MailSend)) Then
                Return False
            End If
            If Not (MailReceive.Equals(.MailReceive)) Then
                Return False
            End If
            If Not (Slp.Equals(.Slp)) Then
                Return False
            End If
            If Not (Ldap.Equals(.Ldap)) Then
                Return False
            End If
            If Not (Ssl.Equals(.Ssl)) Then
                Return False
            End If
            If Not (NetWare.Equals(.NetWare)) Then
                Return False
            End If
            If Not (AppleTalk.Equals(.AppleTalk)) Then
                Return False
            End If
            If Not (WindowsNetwork.Equals(.WindowsNetwork)) Then
                Return False
            End If
            If Not (Ftpd.Equals(.Ftpd)) Then
                Return False
            End If
            If Not (OpenApiSetting.Equals(.OpenApiSetting)) Then
                Return False
            End If
            If Not (IPFiltering.Equals(.IPFiltering)) Then
                Return False
            End If
            If Not (Ntp.Equals(.Ntp)) Then
                Return False
            End If
            If Not (TcpSocket.Equals(.TcpSocket)) Then
                Return False
            End If
            If Not (Bonjour.Equals(.Bonjour)) Then
                Return False
            End If
            If Not (NetworkFax.Equals(.NetworkFax)) Then
                Return False
            End If
            If Not (MailReceiveSmtp.Equals(.MailReceiveSmtp)) Then
                Return False
            End If
            If Not (Smime.Equals(.Smime)) Then
                Return False
            End If
            If Not (WebService.Equals(.WebService)) Then
                Return False
            End If
            ' The checks run in declaration order and return at the first difference. For example,
            ' two aggregates that differ only in WebDav pass the 25 earlier checks and return
            ' False here.
            If Not (WebDav.Equals(.WebDav)) Then
                Return False
            End If
        End With

        ' Reached only after all 26 child comparisons have succeeded.
        Return True
    End Function

End Class
End Namespace
