' Gathers the device's network settings into one object made of 34 separately typed members, each
' exposed through its own read/write property. Every backing field is created at its declaration,
' so a fresh object has every member before anything is set. Equals walks the members in a fixed
' order and stops at the first one whose own Equals reports a difference. Copy assigns each
' member's own Copy onto a new instance. A new member has to be added to the fields, to Equals and
' to Copy, or comparisons ignore it and copies keep its default.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter
Namespace AdminSetting
''' <summary>
''' DeviceNetworkSettingのクラス
''' </summary>
Public Class CDeviceNetworkSetting

#Region "プロパティ"
    ''' <summary>
    ''' There is no explicit constructor, so VB supplies a public parameterless one that runs these
    ''' initializers in declaration order, which is also the kind of constructor XmlSerializer
    ''' requires.
    ''' </summary>
    Private mySnmp As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CSnmp
    ''' <summary>
    ''' Like the other properties here, this one only wraps its field with no validation; without an
    ''' XmlElement attribute, XmlSerializer names its element after the property.
    ''' </summary>
    Public Property Snmp() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CSnmp
        Get
            Return mySnmp
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CSnmp)
            mySnmp = Value
        End Set
    End Property
    Private myTcpipGeneral As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CTcpipGeneral
    Public Property TcpipGeneral() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CTcpipGeneral
        Get
            Return myTcpipGeneral
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CTcpipGeneral)
            myTcpipGeneral = Value
        End Set
    End Property
    Private myLpr As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CLpr
    Public Property Lpr() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CLpr
        Get
            Return myLpr
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CLpr)
            myLpr = Value
        End Set
    End Property
    Private myRawPort As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CRawPort
    Public Property RawPort() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CRawPort
        Get
            Return myRawPort
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CRawPort)
            myRawPort = Value
        End Set
    End Property
    Private myIpp As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CIpp
    Public Property Ipp() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CIpp
        Get
            Return myIpp
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CIpp)
            myIpp = Value
        End Set
    End Property
    Private myFtpClient As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CFtpClient
    Public Property FtpClient() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CFtpClient
        Get
            Return myFtpClient
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CFtpClient)
            myFtpClient = Value
        End Set
    End Property
    Private myHttp As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CHttp
    Public Property Http() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CHttp
        Get
            Return myHttp
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CHttp)
            myHttp = Value
        End Set
    End Property
    Private myMailSend As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CMailSend
    Public Property MailSend() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CMailSend
        Get
            Return myMailSend
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CMailSend)
            myMailSend = Value
        End Set
    End Property
    Private myMailReceive As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CMailReceive
    Public Property MailReceive() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CMailReceive
        Get
            Return myMailReceive
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CMailReceive)
            myMailReceive = Value
        End Set
    End Property
    Private mySlp As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CSlp
    Public Property Slp() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CSlp
        Get
            Return mySlp
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CSlp)
            mySlp = Value
        End Set
    End Property
    Private myLdap As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CLdap
    Public Property Ldap() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CLdap
        Get
            Return myLdap
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CLdap)
            myLdap = Value
        End Set
    End Property
    Private mySsl As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CSsl
    Public Property Ssl() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CSsl
        Get
            Return mySsl
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CSsl)
            mySsl = Value
        End Set
    End Property
    Private myNetWare As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CNetWare
    Public Property NetWare() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CNetWare
        Get
            Return myNetWare
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CNetWare)
            myNetWare = Value
        End Set
    End Property
    Private myAppleTalk As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CAppleTalk
    Public Property AppleTalk() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CAppleTalk
        Get
            Return myAppleTalk
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CAppleTalk)
            myAppleTalk = Value
        End Set
    End Property
    Private myWindowsNetwork As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CWindowsNetwork
    Public Property WindowsNetwork() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CWindowsNetwork
        Get
            Return myWindowsNetwork
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CWindowsNetwork)
            myWindowsNetwork = Value
        End Set
    End Property
    Private myFtpd As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CFtpd()
    Public Property Ftpd() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CFtpd
        Get
            Return myFtpd
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CFtpd)
            myFtpd = Value
        End Set
    End Property
    Private myOpenApiSetting As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.COpenAPISetting()
    Public Property OpenApiSetting() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.COpenAPISetting
        Get
            Return myOpenApiSetting
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.COpenAPISetting)
            myOpenApiSetting = Value
        End Set
    End Property
    Private myIPFiltering As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CIPFiltering
    Public Property IPFiltering() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CIPFiltering
        Get
            Return myIPFiltering
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CIPFiltering)
            myIPFiltering = Value
        End Set
    End Property
    Private myNtp As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CNtp()
    Public Property Ntp() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CNtp
        Get
            Return myNtp
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CNtp)
            myNtp = Value
        End Set
    End Property
    Private myTcpSocket As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CTcpSocket()
    Public Property TcpSocket() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CTcpSocket
        Get
            Return myTcpSocket
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CTcpSocket)
            myTcpSocket = Value
        End Set
    End Property
    Private myBonjour As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CBonjour()
    Public Property Bonjour() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CBonjour
        Get
            Return myBonjour
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CBonjour)
            myBonjour = Value
        End Set
    End Property
    Private myNetworkFax As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CNetworkFax()
    Public Property NetworkFax() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CNetworkFax
        Get
            Return myNetworkFax
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CNetworkFax)
            myNetworkFax = Value
        End Set
    End Property
    Private myMailReceiveSmtp As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CMailReceiveSmtp()
    Public Property MailReceiveSmtp() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CMailReceiveSmtp
        Get
            Return myMailReceiveSmtp
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CMailReceiveSmtp)
            myMailReceiveSmtp = Value
        End Set
    End Property
    Private mySmime As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CSmimeSetting()
    Public Property Smime() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CSmimeSetting
        Get
            Return mySmime
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CSmimeSetting)
            mySmime = Value
        End Set
    End Property

    Private myWebService As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CWebServiceSetting
    Public Property WebService() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CWebServiceSetting
        Get
            Return myWebService
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CWebServiceSetting)
            myWebService = Value
        End Set
    End Property

    ''' <summary>
    ''' The XmlElement attribute on the property below makes XmlSerializer write and read this
    ''' member as an element named WebDavSetting rather than WebDav. Renaming the property leaves
    ''' the XML unchanged, while changing ElementName would stop previously written XML from filling
    ''' this member.
    ''' </summary>
    Private myWebDav As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CWebDavSetting
    <Xml.Serialization.XmlElement(ElementName:="WebDavSetting")> _
    Public Property WebDav() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CWebDavSetting
        Get
            Return myWebDav
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CWebDavSetting)
            myWebDav = Value
        End Set
    End Property

    ''' <summary>
    ''' This is the only member whose type comes from the imported Network.Parameter namespace; the
    ''' fax member's type is from AdminSetting, and all the rest come from Network.
    ''' </summary>
    Private myWebDavServer As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CWebDavServerSetting()
    ''' <summary>
    ''' No XmlElement attribute is given, so the serialized element carries the property name
    ''' WebDavSever as written. Renaming the property changes the XML format as well as the Equals
    ''' and Copy lines that use it.
    ''' </summary>
    Public Property WebDavSever() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CWebDavServerSetting
        Get
            Return myWebDavServer
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CWebDavServerSetting)
            myWebDavServer = Value
        End Set
    End Property

    Private myIeee8021x As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CIeee8021x()
    Public Property Ieee8021x() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CIeee8021x
        Get
            Return myIeee8021x
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CIeee8021x)
            myIeee8021x = Value
        End Set
    End Property
    Private myCertificateVerification As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CCertificateVerification
    Public Property CertificateVerification() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CCertificateVerification
        Get
            Return myCertificateVerification
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CCertificateVerification)
            myCertificateVerification = Value
        End Set
    End Property
    Private myBmlinksSetting As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CBmlinksSetting
    Public Property BmlinksSetting() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CBmlinksSetting
        Get
            Return myBmlinksSetting
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CBmlinksSetting)
            myBmlinksSetting = Value
        End Set
    End Property
    Private mySsdpSetting As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CSsdpSetting
    Public Property SsdpSetting() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CSsdpSetting
        Get
            Return mySsdpSetting
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CSsdpSetting)
            mySsdpSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' This member's type is defined in the AdminSetting namespace, so the Copy and Equals used for
    ''' it are the ones in CDeviceFaxSetting.
    ''' </summary>
    Private myDeviceFaxSetting As New CDeviceFaxSetting
    Public Property DeviceFaxSetting() As CDeviceFaxSetting
        Get
            Return myDeviceFaxSetting
        End Get
        Set(ByVal Value As CDeviceFaxSetting)
            myDeviceFaxSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' The two single sign-on members are separate settings and are the last ones compared in
    ''' Equals and copied in Copy.
    ''' </summary>
    Private mySingleSignOnDomain As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CSingleSignOnDomain
    Public Property SingleSignOnDomain() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CSingleSignOnDomain
        Get
            Return mySingleSignOnDomain
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CSingleSignOnDomain)
            mySingleSignOnDomain = Value
        End Set
    End Property
    Private mySingleSignOnService As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CSingleSignOnService
    Public Property SingleSignOnService() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CSingleSignOnService
        Get
            Return mySingleSignOnService
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CSingleSignOnService)
            mySingleSignOnService = Value
        End Set
    End Property

#Region " Equals"
    ''' <summary>
    ''' equals関数
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
        ' Presetting the function's return variable to False makes every Exit Function below
        ' return False without restating it.
        Equals = False
        ' Passing Nothing throws NullReferenceException at the first .Snmp access instead of
        ' returning False, unlike the Nothing check in CHardDiskList and CRamList.
        With objInfo
            ' Members are compared in declaration order, and the first difference exits. Example:
            ' if only Ntp differs, the checks from Snmp through IPFiltering run, Ntp fails, and
            ' TcpSocket through SingleSignOnService are never evaluated.
            If Not Me.Snmp.Equals(.Snmp) Then
                Exit Function
            End If
            If Not Me.TcpipGeneral.Equals(.TcpipGeneral) Then
                Exit Function
            End If
            If Not Me.Lpr.Equals(.Lpr) Then
                Exit Function
            End If
            If Not Me.RawPort.Equals(.RawPort) Then
                Exit Function
            End If
            If Not Me.Ipp.Equals(.Ipp) Then
                Exit Function
            End If
            If Not Me.FtpClient.Equals(.FtpClient) Then
                Exit Function
            End If
            If Not Me.Http.Equals(.Http) Then
                Exit Function
            End If
            If Not Me.MailSend.Equals(.MailSend) Then
                Exit Function
            End If
            If Not Me.MailReceive.Equals(.MailReceive) Then
                Exit Function
            End If
            If Not Me.Slp.Equals(.Slp) Then
                Exit Function
            End If
            If Not Me.Ldap.Equals(.Ldap) Then
                Exit Function
            End If
            If Not Me.Ssl.Equals(.Ssl) Then
                Exit Function
            End If
            If Not Me.NetWare.Equals(.NetWare) Then
                Exit Function
            End If
            If Not Me.AppleTalk.Equals(.AppleTalk) Then
                Exit Function
            End If
            If Not Me.WindowsNetwork.Equals(.WindowsNetwork) Then
                Exit Function
            End If
            If Not Me.Ftpd.Equals(.Ftpd) Then
                Exit Function
            End If
            If Not Me.OpenApiSetting.Equals(.OpenApiSetting) Then
                Exit Function
            End If
            If Not Me.IPFiltering.Equals(.IPFiltering) Then
                Exit Function
            End If
            If Not Me.Ntp.Equals(.Ntp) Then
                Exit Function
            End If
            If Not Me.TcpSocket.Equals(.TcpSocket) Then
                Exit Function
            End If
            If Not Me.Bonjour.Equals(.Bonjour) Then
                Exit Function
            End If
            If Not Me.NetworkFax.Equals(.NetworkFax) Then
                Exit Function
            End If
            If Not Me.MailReceiveSmtp.Equals(.MailReceiveSmtp) Then
                Exit Function
            End If
            If Not Me.Smime.Equals(.Smime) Then
                Exit Function
            End If
            If Not Me.WebService.Equals(.WebService) Then
                Exit Function
            End If
            ' WebDav is compared through its property like the others; the element name set by its
            ' XmlElement attribute matters only to serialization.
            If Not Me.WebDav.Equals(.WebDav) Then
                Exit Function
            End If
            ' This check compares the CWebDavServerSetting members, which come from the Parameter
            ' namespace.
            If Not Me.WebDavSever.Equals(.WebDavSever) Then
                Exit Function
            End If
            If Not Me.Ieee8021x.Equals(.Ieee8021x) Then
                Exit Function
            End If
            If Not Me.CertificateVerification.Equals(.CertificateVerification) Then
                Exit Function
            End If
            If Not Me.BmlinksSetting.Equals(.BmlinksSetting) Then
                Exit Function
            End If
            If Not Me.SsdpSetting.Equals(.SsdpSetting) Then
                Exit Function
            End If
            ' CDeviceFaxSetting.Equals in turn compares the display setting, Line1 and Line2 and
            ' also stops at its first difference.
            If Not Me.DeviceFaxSetting.Equals(.DeviceFaxSetting) Then
                Exit Function
            End If
            If Not Me.SingleSignOnDomain.Equals(.SingleSignOnDomain) Then
                Exit Function
            End If
            If Not Me.SingleSignOnService.Equals(.SingleSignOnService) Then
                Exit Function
            End If
        End With
        ' This line is reached only after all 34 checks pass, and Return True replaces the False
        ' preset at the top.
        Return True
    End Function
#End Region

    ''' <summary>
    ''' Copy walks the same 34 members in the same order as Equals, and keeping the two lists in
    ''' step is what lets a fresh copy be compared against its source member by member.
    ''' </summary>
    Public Function Copy() As CDeviceNetworkSetting
        ' New runs all 34 field initializers, building default members that the assignments below
        ' immediately replace; a member left out of this list would keep that default rather than
        ' the source's value.
        Dim objInfo As New CDeviceNetworkSetting()
        With objInfo
            ' Each property receives whatever the member's own Copy returns, so how deep the clone
            ' goes is decided by those member types.
            .Snmp = Me.Snmp.Copy()
            .TcpipGeneral = Me.TcpipGeneral.Copy()
            .Lpr = Me.Lpr.Copy()
            .RawPort = Me.RawPort.Copy()
            .Ipp = Me.Ipp.Copy()
            .FtpClient = Me.FtpClient.Copy()
            .Http = Me.Http.Copy()
            .MailSend = Me.MailSend.Copy()
            .MailReceive = Me.MailReceive.Copy()
            .Slp = Me.Slp.Copy()
            .Ldap = Me.Ldap.Copy()
            .Ssl = Me.Ssl.Copy()
            .NetWare = Me.NetWare.Copy()
            .AppleTalk = Me.AppleTalk.Copy()
            .WindowsNetwork = Me.WindowsNetwork.Copy()
            .Ftpd = Me.Ftpd.Copy()
            .OpenApiSetting = Me.OpenApiSetting.Copy()
            .IPFiltering = Me.IPFiltering.Copy()
            .Ntp = Me.Ntp.Copy()
            .TcpSocket = Me.TcpSocket.Copy()
            .Bonjour = Me.Bonjour.Copy()
            .NetworkFax = Me.NetworkFax.Copy()
            .MailReceiveSmtp = Me.MailReceiveSmtp.Copy()
            .Smime = Me.Smime.Copy()
            .WebService = Me.WebService.Copy()
            ' WebDav is copied through its property like the rest; its XML element name plays no
            ' part in Copy or Equals.
            .WebDav = Me.WebDav.Copy()
            .WebDavSever = Me.WebDavSever.Copy()
            .Ieee8021x = Me.Ieee8021x.Copy()
            .CertificateVerification = Me.CertificateVerification.Copy()
            .BmlinksSetting = Me.BmlinksSetting.Copy()
            .SsdpSetting = Me.SsdpSetting.Copy()
            ' CDeviceFaxSetting.Copy builds a new fax setting whose display setting and two line
            ' settings are set from their own Copy methods.
            .DeviceFaxSetting = Me.DeviceFaxSetting.Copy()
            .SingleSignOnDomain = Me.SingleSignOnDomain.Copy()
            .SingleSignOnService = Me.SingleSignOnService.Copy()
        End With
        Return objInfo
    End Function

#End Region

End Class

End Namespace
