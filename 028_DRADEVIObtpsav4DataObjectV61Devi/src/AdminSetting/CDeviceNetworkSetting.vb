' Groups a device's network administration settings into one object: one child settings object per
' protocol or service, plus a string flag. Each child is created in its field initializer, so a
' new instance is fully populated. XML deserialization fills it through the public read/write
' properties. Copy builds a new instance by calling Copy on each child. Equals walks the same
' children in the same order and stops at the first difference. Both methods dereference every
' child and the flag, so none of them may be set to Nothing beforehand.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.Parameter

Namespace AdminSetting
    ''' <summary>
    ''' Only the implicit parameterless constructor exists, which is what XmlSerializer needs. It
    ''' runs every field initializer, so deserialization starts from default children and replaces
    ''' only those whose elements appear in the XML; a missing element leaves the default instance
    ''' in place.
    ''' </summary>
    Public Class CDeviceNetworkSetting
        ''' <summary>
        ''' Every child field is created eagerly, so a getter returns Nothing only after a caller
        ''' assigns Nothing through the matching setter.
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
        Private myWebDavServer As New CWebDavServerSetting
        Private myIeee8021x As New CIeee8021x
        Private myCertificateVerification As New CCertificateVerification
        Private myBmlinksSetting As New CBmlinksSetting
        Private mySsdpSetting As New CSsdpSetting
        Private myDeviceFaxSetting As New CDeviceFaxSetting
        Private mySingleSignOnDomain As New CSingleSignOnDomain
        Private mySingleSignOnService As New CSingleSignOnService
        Private myAndroidPanel As New CAndroidPanel
        ''' <summary>
        ''' Held as a String rather than a Boolean. Because the property is excluded from XML,
        ''' "true" is the value any deserialized object carries. Equals compares it
        ''' case-sensitively, so "True" and "true" count as different.
        ''' </summary>
        Private myPswcEnable As String = "true"

        ''' <summary>
        ''' Every property here is a plain pass-through to its backing field with no checks. A
        ''' setter stores the caller's reference itself, so later changes the caller makes to that
        ''' object are visible through this instance too.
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
            Set(ByVal value As CTcpSocket)
                myTcpSocket = value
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

        Public Property Smime() As CSmimeSetting
            Get
                Return mySmime
            End Get
            Set(ByVal Value As CSmimeSetting)
                mySmime = Value
            End Set
        End Property

        Public Property WebService() As CWebServiceSetting
            Get
                Return myWebService
            End Get
            Set(ByVal Value As CWebServiceSetting)
                myWebService = Value
            End Set
        End Property
        ''' <summary>
        ''' Without this attribute XmlSerializer would name the element after the property, WebDav.
        ''' The attribute makes both reading and writing use WebDavSetting, so XML using that
        ''' element name binds here.
        ''' </summary>
        <XmlElement(ElementName:="WebDavSetting")>
        Public Property WebDav() As CWebDavSetting
            Get
                Return myWebDav
            End Get
            Set(ByVal Value As CWebDavSetting)
                myWebDav = Value
            End Set
        End Property

        ''' <summary>
        ''' No attribute, so the XML element name is the property name exactly as spelled,
        ''' WebDavSever. Renaming the property would change the element name, and XML written with
        ''' the old name would no longer load into it.
        ''' </summary>
        Public Property WebDavSever() As CWebDavServerSetting
            Get
                Return myWebDavServer
            End Get
            Set(ByVal Value As CWebDavServerSetting)
                myWebDavServer = Value
            End Set
        End Property


        Public Property Ieee8021x() As CIeee8021x
            Get
                Return myIeee8021x
            End Get
            Set(ByVal Value As CIeee8021x)
                myIeee8021x = Value
            End Set
        End Property

        Public Property CertificateVerification() As CCertificateVerification
            Get
                Return myCertificateVerification
            End Get
            Set(ByVal Value As CCertificateVerification)
                myCertificateVerification = Value
            End Set
        End Property

        Public Property BmlinksSetting() As CBmlinksSetting
            Get
                Return myBmlinksSetting
            End Get
            Set(ByVal value As CBmlinksSetting)
                myBmlinksSetting = value
            End Set
        End Property

        Public Property SsdpSetting() As CSsdpSetting
            Get
                Return mySsdpSetting
            End Get
            Set(ByVal value As CSsdpSetting)
                mySsdpSetting = value
            End Set
        End Property
        Public Property DeviceFaxSetting() As CDeviceFaxSetting
            Get
                Return myDeviceFaxSetting
            End Get
            Set(value As CDeviceFaxSetting)
                myDeviceFaxSetting = value
            End Set
        End Property

        Public Property SingleSignOnDomain() As CSingleSignOnDomain
            Get
                Return mySingleSignOnDomain
            End Get
            Set(value As CSingleSignOnDomain)
                mySingleSignOnDomain = value
            End Set
        End Property

        Public Property SingleSignOnService() As CSingleSignOnService
            Get
                Return mySingleSignOnService
            End Get
            Set(value As CSingleSignOnService)
                mySingleSignOnService = value
            End Set
        End Property

        Public Property AndroidPanel() As CAndroidPanel
            Get
                Return myAndroidPanel
            End Get
            Set(value As CAndroidPanel)
                myAndroidPanel = value
            End Set
        End Property


        ''' <summary>
        ''' XmlIgnore keeps this value out of the XML in both directions, so serialization neither
        ''' writes nor restores it. Copy and Equals still include it, so two objects can differ here
        ''' even when their XML is identical.
        ''' </summary>
        <XmlIgnore()>
        Public Property PswcEnable() As String
            Get
                Return myPswcEnable
            End Get
            Set(value As String)
                myPswcEnable = value
            End Set
        End Property

        '------------------------------------------------------------------------------
        '   Function:   Copy
        '   Returns:    Copy Entity
        '------------------------------------------------------------------------------
        Public Function Copy() As CDeviceNetworkSetting
            Dim objInfo As CDeviceNetworkSetting
            ' Construction already creates default children, and each one is replaced below. The
            ' defaults only survive for a child left out of this list.
            objInfo = New CDeviceNetworkSetting
            With objInfo
                ' Each child is duplicated through its own Copy, so how independent the result is
                ' from this object depends on those methods. When a child setting is added to the
                ' class, it needs a line here; otherwise the copy silently holds a fresh default
                ' instead of the current value.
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
                ' WebDav and WebDavSever are separate children with separate types, and each is
                ' copied on its own.
                .WebDav = WebDav.Copy
                .WebDavSever = WebDavSever.Copy
                .Ieee8021x = Ieee8021x.Copy
                .CertificateVerification = CertificateVerification.Copy
                .BmlinksSetting = BmlinksSetting.Copy
                .SsdpSetting = SsdpSetting.Copy
                .DeviceFaxSetting = DeviceFaxSetting.Copy
                .SingleSignOnDomain = SingleSignOnDomain.Copy
                .SingleSignOnService = SingleSignOnService.Copy
                .AndroidPanel = AndroidPanel.Copy
                ' Strings are immutable, so giving the copy the same reference is enough to keep
                ' this value independent.
                .PswcEnable = PswcEnable
            End With
            ' Assigning to the function name sets the return value without leaving the function;
            ' objInfo is fully filled by the With block before this point.
            Copy = objInfo
            ' Clearing the local only drops this variable's reference. The object already stored
            ' as the return value is unaffected.
            objInfo = Nothing
        End Function

        '------------------------------------------------------------------------------
        '   Function:   Equals 
        '   Returns:    True: same
        '               False: different
        '------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
            ' Declared with Overloads, not Overrides, so Object.Equals stays in place. A call
            ' whose argument is typed as Object, or a collection's equality check, still compares
            ' references instead of reaching this method. Passing Nothing throws
            ' NullReferenceException at the first member access inside the With block.
            With objInfo
                ' Checks follow the field order and return False at the first pair that differs,
                ' so later children are not compared after a mismatch. Each check calls Equals on
                ' this object's child, so each result depends on that child's Equals. For example,
                ' two objects that differ only in Ntp pass the first eighteen checks and return
                ' False at the nineteenth.
                If Snmp.Equals(.Snmp) = False Then
                    Equals = False
                    Exit Function
                End If
                If TcpipGeneral.Equals(.TcpipGeneral) = False Then
                    Equals = False
                    Exit Function
                End If
                If Lpr.Equals(.Lpr) = False Then
                    Equals = False
                    Exit Function
                End If
                If RawPort.Equals(.RawPort) = False Then
                    Equals = False
                    Exit Function
                End If
                If Ipp.Equals(.Ipp) = False Then
                    Equals = False
                    Exit Function
                End If
                If FtpClient.Equals(.FtpClient) = False Then
                    Equals = False
                    Exit Function
                End If
                If Http.Equals(.Http) = False Then
                    Equals = False
                    Exit Function
                End If
                If MailSend.Equals(.MailSend) = False Then
                    Equals = False
                    Exit Function
                End If
                If MailReceive.Equals(.MailReceive) = False Then
                    Equals = False
                    Exit Function
                End If
                If Slp.Equals(.Slp) = False Then
                    Equals = False
                    Exit Function
                End If
                If Ldap.Equals(.Ldap) = False Then
                    Equals = False
                    Exit Function
                End If
                If Ssl.Equals(.Ssl) = False Then
                    Equals = False
                    Exit Function
                End If
                If NetWare.Equals(.NetWare) = False Then
                    Equals = False
                    Exit Function
                End If
                If AppleTalk.Equals(.AppleTalk) = False Then
                    Equals = False
                    Exit Function
                End If
                If WindowsNetwork.Equals(.WindowsNetwork) = False Then
                    Equals = False
                    Exit Function
                End If
                If Ftpd.Equals(.Ftpd) = False Then
                    Equals = False
                    Exit Function
                End If
                If OpenApiSetting.Equals(.OpenApiSetting) = False Then
                    Equals = False
                    Exit Function
                End If
                If IPFiltering.Equals(.IPFiltering) = False Then
                    Equals = False
                    Exit Function
                End If
                If Ntp.Equals(.Ntp) = False Then
                    Equals = False
                    Exit Function
                End If
                If TcpSocket.Equals(.TcpSocket) = False Then
                    Equals = False
                    Exit Function
                End If
                If Bonjour.Equals(.Bonjour) = False Then
                    Equals = False
                    Exit Function
                End If
                If NetworkFax.Equals(.NetworkFax) = False Then
                    Equals = False
                    Exit Function
                End If
                If MailReceiveSmtp.Equals(.MailReceiveSmtp) = False Then
                    Equals = False
                    Exit Function
                End If
                If Smime.Equals(.Smime) = False Then
                    Equals = False
                    Exit Function
                End If
                If WebService.Equals(.WebService) = False Then
                    Equals = False
                    Exit Function
                End If
                ' The element renamed to WebDavSetting in XML is still the WebDav property here,
                ' compared like any other child.
                If WebDav.Equals(.WebDav) = False Then
                    Equals = False
                    Exit Function
                End If
                If WebDavSever.Equals(.WebDavSever) = False Then
                    Equals = False
                    Exit Function
                End If
                If Ieee8021x.Equals(.Ieee8021x) = False Then
                    Equals = False
                    Exit Function
                End If
                If CertificateVerification.Equals(.CertificateVerification) = False Then
                    Equals = False
                    Exit Function
                End If
                If BmlinksSetting.Equals(.BmlinksSetting) = False Then
                    Equals = False
                    Exit Function
                End If
                If SsdpSetting.Equals(.SsdpSetting) = False Then
                    Equals = False
                    Exit Function
                End If
                If DeviceFaxSetting.Equals(.DeviceFaxSetting) = False Then
                    Equals = False
                    Exit Function
                End If
                If SingleSignOnDomain.Equals(.SingleSignOnDomain) = False Then
                    Equals = False
                    Exit Function
                End If
                If SingleSignOnService.Equals(.SingleSignOnService) = False Then
                    Equals = False
                    Exit Function
                End If
                ' The last child check. A child added to the class needs its own block before this
                ' point; without one, two objects that differ only in that child compare as equal.
                If AndroidPanel.Equals(.AndroidPanel) = False Then
                    Equals = False
                    Exit Function
                End If
                ' String.Equals here is ordinal and case-sensitive, so "true" and "True" differ.
                ' If this object's value is Nothing the call throws, while Nothing on the other
                ' side only gives False.
                If PswcEnable.Equals(.PswcEnable) = False Then
                    Equals = False
                    Exit Function
                End If

            End With

            ' Reached only when every child and the flag matched; any early mismatch has already
            ' set False and left the function.
            Equals = True
        End Function
    End Class
End Namespace
