' Groups a device's network administration settings into one object that holds one child settings
' object per protocol or service. Each child is created by its field initializer, so a new
' instance starts with every property set. The properties are plain get/set pairs. When the class
' goes through XmlSerializer, its element names follow the property names unless an XmlElement
' attribute overrides them. Copy and Equals walk the same 27 children in the same order, so a new
' child needs a field, a property, a line in Copy and a check in Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter

Namespace AdminSetting
''' <summary>
''' The class declares no constructor, so it gets the implicit parameterless one, which
''' XmlSerializer needs in order to create instances. The field initializers below run inside that
''' constructor.
''' </summary>
Public Class CDeviceNetworkSetting
    ''' <summary>
    ''' Each instance starts with its own default-constructed CSnmp, so the getter returns an object
    ''' rather than Nothing unless a caller stores Nothing through the setter.
    ''' </summary>
    Private mySnmp As New CSnmp

    Public Property Snmp() As CSnmp
        Get
            Return mySnmp
        End Get
        Set(ByVal value As CSnmp)
            ' The setter stores whatever it is given, including Nothing, with no check. Copy and
            ' Equals call members on every child without null tests, so a Nothing child makes them
            ' throw NullReferenceException.
            mySnmp = value
        End Set
    End Property

    ''' <summary>
    ''' Follows the same pattern as Snmp. The default object from the initializer stays until the
    ''' setter replaces it.
    ''' </summary>
    Private myTcpipGeneral As New CTcpipGeneral
    Public Property TcpipGeneral() As CTcpipGeneral
        Get
            Return myTcpipGeneral
        End Get
        Set(ByVal value As CTcpipGeneral)
            myTcpipGeneral = value
        End Set
    End Property
    Private myLpr As New CLpr
    Public Property Lpr() As CLpr
        Get
            Return myLpr
        End Get
        Set(ByVal value As CLpr)
            myLpr = value
        End Set
    End Property

    Private myRawPort As New CRawPort
    Public Property RawPort() As CRawPort
        Get
            Return myRawPort
        End Get
        Set(ByVal value As CRawPort)
            myRawPort = value
        End Set
    End Property

    Private myIpp As New CIpp
    Public Property Ipp() As CIpp
        Get
            Return myIpp
        End Get
        Set(ByVal value As CIpp)
            myIpp = value
        End Set
    End Property

    Private myFtpClient As New CFtpClient
    Public Property FtpClient() As CFtpClient
        Get
            Return myFtpClient
        End Get
        Set(ByVal value As CFtpClient)
            myFtpClient = value
        End Set
    End Property

    Private myHttp As New CHttp
    Public Property Http() As CHttp
        Get
            Return myHttp
        End Get
        Set(ByVal value As CHttp)
            myHttp = value
        End Set
    End Property

    Private myMailSend As New CMailSend
    Public Property MailSend() As CMailSend
        Get
            Return myMailSend
        End Get
        Set(ByVal value As CMailSend)
            myMailSend = value
        End Set
    End Property

    Private myMailReceive As New CMailReceive
    Public Property MailReceive() As CMailReceive
        Get
            Return myMailReceive
        End Get
        Set(ByVal value As CMailReceive)
            myMailReceive = value
        End Set
    End Property
    Private mySlp As New CSlp
    Public Property Slp() As CSlp
        Get
            Return mySlp
        End Get
        Set(ByVal value As CSlp)
            mySlp = value
        End Set
    End Property

    Private myLdap As New CLdap
    Public Property Ldap() As CLdap
        Get
            Return myLdap
        End Get
        Set(ByVal value As CLdap)
            myLdap = value
        End Set
    End Property

    Private mySsl As New CSsl
    Public Property Ssl() As CSsl
        Get
            Return mySsl
        End Get
        Set(ByVal value As CSsl)
            mySsl = value
        End Set
    End Property

    Private myNetWare As New CNetWare
    Public Property NetWare() As CNetWare
        Get
            Return myNetWare
        End Get
        Set(ByVal value As CNetWare)
            myNetWare = value
        End Set
    End Property

    Private myAppleTalk As New CAppleTalk
    Public Property AppleTalk() As CAppleTalk
        Get
            Return myAppleTalk
        End Get
        Set(ByVal value As CAppleTalk)
            myAppleTalk = value
        End Set
    End Property

    Private myWindowsNetwork As New CWindowsNetwork
    Public Property WindowsNetwork() As CWindowsNetwork
        Get
            Return myWindowsNetwork
        End Get
        Set(ByVal value As CWindowsNetwork)
            myWindowsNetwork = value
        End Set
    End Property

    Private myFtpd As New CFtpd
    Public Property Ftpd() As CFtpd
        Get
            Return myFtpd
        End Get
        Set(ByVal value As CFtpd)
            myFtpd = value
        End Set
    End Property

    Private myOpenApiSetting As New COpenAPISetting
    Public Property OpenApiSetting() As COpenAPISetting
        Get
            Return myOpenApiSetting
        End Get
        Set(ByVal value As COpenAPISetting)
            myOpenApiSetting = value
        End Set
    End Property

    Private myIPFiltering As New CIPFiltering
    Public Property IPFiltering() As CIPFiltering
        Get
            Return myIPFiltering
        End Get
        Set(ByVal value As CIPFiltering)
            myIPFiltering = value
        End Set
    End Property

    Private myNtp As New CNtp
    Public Property Ntp() As CNtp
        Get
            Return myNtp
        End Get
        Set(ByVal value As CNtp)
            myNtp = value
        End Set
    End Property

    Private myTcpSocket As New CTcpSocket
    Public Property TcpSocket() As CTcpSocket
        Get
            Return myTcpSocket
        End Get
        Set(ByVal value As CTcpSocket)
            myTcpSocket = value
        End Set
    End Property

    Private myBonjour As New CBonjour
    Public Property Bonjour() As CBonjour
        Get
            Return myBonjour
        End Get
        Set(ByVal value As CBonjour)
            myBonjour = value
        End Set
    End Property

    Private myNetworkFax As New CNetworkFax
    Public Property NetworkFax() As CNetworkFax
        Get
            Return myNetworkFax
        End Get
        Set(ByVal value As CNetworkFax)
            myNetworkFax = value
        End Set
    End Property

    Private myMailReceiveSmtp As New CMailReceiveSmtp
    Public Property MailReceiveSmtp() As CMailReceiveSmtp
        Get
            Return myMailReceiveSmtp
        End Get
        Set(ByVal value As CMailReceiveSmtp)
            myMailReceiveSmtp = value
        End Set
    End Property

    ''' <summary>
    ''' The type names here and below end in Setting but the property names do not. Without an
    ''' attribute, XmlSerializer uses the property name Smime as the element name.
    ''' </summary>
    Private mySmime As New CSmimeSetting
    Public Property Smime() As CSmimeSetting
        Get
            Return mySmime
        End Get
        Set(ByVal value As CSmimeSetting)
            mySmime = value
        End Set
    End Property

    Private myWebService As New CWebServiceSetting
    Public Property WebService() As CWebServiceSetting
        Get
            Return myWebService
        End Get
        Set(ByVal value As CWebServiceSetting)
            myWebService = value
        End Set
    End Property

    Private myWebDav As New CWebDavSetting
    ''' <summary>
    ''' The attribute makes XmlSerializer write and read this child as a WebDavSetting element
    ''' instead of WebDav. Removing it or renaming it would change the XML, and existing documents
    ''' would no longer fill this property.
    ''' </summary>
    <XmlElement(ElementName:="WebDavSetting")>
    Public Property WebDav() As CWebDavSetting
        Get
            Return myWebDav
        End Get
        Set(ByVal value As CWebDavSetting)
            myWebDav = value
        End Set
    End Property

    Private myWebDavServer As New CWebDavServerSetting
    ''' <summary>
    ''' No XmlElement attribute is applied, so the property name WebDavSever is itself the element
    ''' name. Renaming the property changes the XML in the same way as the WebDav case above.
    ''' </summary>
    Public Property WebDavSever() As CWebDavServerSetting
        Get
            Return myWebDavServer
        End Get
        Set(ByVal value As CWebDavServerSetting)
            myWebDavServer = value
        End Set
    End Property


    ''' <summary>
    ''' Copy this instance.
    ''' </summary>
    ''' <returns>New instance.</returns>
    Public Function Copy() As CDeviceNetworkSetting
        ' The new instance's field initializers first build 27 default children. Each assignment
        ' below then discards one of them and puts in what the matching child's Copy returns.
        Dim objRet As New CDeviceNetworkSetting
        With objRet
            ' Copy is called on this instance's child, so a child set to Nothing throws
            ' NullReferenceException here, and no partly built copy is returned.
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
            ' A child added to the class but left out of this list keeps the default object from
            ' the initializer in the copy. It does not carry the source's value, and Equals would
            ' then report the copy as different.
            .WebDavSever = Me.WebDavSever.Copy
        End With
        Return objRet
    End Function

    ''' <summary>
    ''' This method takes a CDeviceNetworkSetting and does not override Object.Equals(Object);
    ''' GetHashCode is not overridden either. Code that compares through an Object reference, such
    ''' as collections or Object.Equals, still uses reference equality, and only calls made through
    ''' a CDeviceNetworkSetting reference reach this comparison.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
        ' If objInfo is Nothing, the first access to .Snmp throws NullReferenceException instead
        ' of returning False.
        With objInfo
            ' Each check defers to the child's own Equals and returns at the first mismatch, so
            ' later children are never compared. For example, if only Ntp differs, the 18 checks
            ' before it pass, the Ntp check returns False, and TcpSocket through WebDavSever are
            ' skipped.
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
            If Me.Ntp.Equals(.Ntp) = False Then
                Return False
            End If
            If Me.TcpSocket.Equals(.TcpSocket) = False Then
                Return False
            End If
            If Me.Bonjour.Equals(.Bonjour) = False Then
                Return False
            End If
            If Me.NetworkFax.Equals(.NetworkFax) = False Then
                Return False
            End If
            If Me.MailReceiveSmtp.Equals(.MailReceiveSmtp) = False Then
                Return False
            End If
            If Me.Smime.Equals(.Smime) = False Then
                Return False
            End If
            If Me.WebService.Equals(.WebService) = False Then
                Return False
            End If
            ' The WebDav property is compared here, not its XML element name.
            If Me.WebDav.Equals(.WebDav) = False Then
                Return False
            End If
            If Me.WebDavSever.Equals(.WebDavSever) = False Then
                Return False
            End If
        End With
        ' This line is reached only after all 27 child comparisons have succeeded, so it returns
        ' True. Two fresh instances compare equal exactly when every child's Equals accepts the
        ' other's default-constructed object.
        Return True
    End Function
End Class
End Namespace
