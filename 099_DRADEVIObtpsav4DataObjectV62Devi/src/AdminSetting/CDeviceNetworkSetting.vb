' Holds one device's network administration settings as a tree of sub-setting objects, one per
' protocol or service, plus a single string flag. Every sub-setting field is created by its
' initializer, so a freshly constructed instance starts with no Nothing members. That includes the
' instance XmlSerializer builds before it fills in elements. Copy builds a new instance and fills
' each property from the matching sub-setting's own Copy. Equals walks the same members in the
' same order and stops at the first one whose own Equals reports a difference. A new sub-setting
' needs a field, a property, a line in Copy and a branch in Equals, or copies and comparisons skip
' it.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network

Namespace AdminSetting

    ''' <summary>
    ''' XmlSerializer writes each public read/write property without an attribute as a child element
    ''' named after the property. It can create this class because the class has an implicit
    ''' parameterless constructor, which also runs all the field initializers below.
    ''' </summary>
    Public Class CDeviceNetworkSetting

#Region "メンバー変数"
        ''' <summary>
        ''' Each field is created here rather than on first access. The getters therefore return a
        ''' ready object unless a setter has been given Nothing, and Copy and Equals dereference
        ''' every one of these members without a check.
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
        ''' This type is qualified with Network.Parameter rather than resolved through the Imports
        ''' at the top. The same qualification is repeated on the property, its getter and its
        ''' setter.
        ''' </summary>
        Private myWebDavServer As New Network.Parameter.CWebDavServerSetting
        Private myIeee8021x As New CIeee8021x
        Private myCertificateVerification As New CCertificateVerification
        Private myBmlinksSetting As New CBmlinksSetting
        Private mySsdpSetting As New CSsdpSetting
        Private myDeviceFaxSetting As New CDeviceFaxSetting
        Private mySingleSignOnDomain As New CSingleSignOnDomain
        Private mySingleSignOnService As New CSingleSignOnService
        Private myAndroidPanel As New CAndroidPanel

        ''' <summary>
        ''' The default is the lowercase string "true". Because the property is excluded from XML, a
        ''' deserialized instance keeps this default until code assigns another value. Equals
        ''' compares it with case-sensitive String.Equals.
        ''' </summary>
        Private myPswcEnable As String = "true"

#End Region

#Region "メンバー"

        ''' <summary>
        ''' Like every setter in this region, this stores the given value as is, with no validation.
        ''' Assigning Nothing here makes Copy and Equals throw NullReferenceException when they
        ''' reach this member.
        ''' </summary>
        Public Property Snmp() As CSnmp

            Get
                Return mySnmp
            End Get

            Set(ByVal value As CSnmp)
                mySnmp = value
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
                Return myFtpClient
            End Get
            Set(ByVal value As CFtpClient)
                myFtpClient = value
            End Set

        End Property

        Public Property Http() As CHttp
            Get
                Return myHttp
            End Get
            Set(ByVal value As CHttp)
                myHttp = value
            End Set

        End Property

        Public Property MailSend() As CMailSend
            Get
                Return myMailSend
            End Get
            Set(ByVal value As CMailSend)
                myMailSend = value
            End Set

        End Property

        Public Property MailReceive() As CMailReceive
            Get
                Return myMailReceive
            End Get
            Set(ByVal value As CMailReceive)
                myMailReceive = value
            End Set

        End Property

        Public Property Slp() As CSlp
            Get
                Return mySlp
            End Get
            Set(ByVal value As CSlp)
                mySlp = value
            End Set

        End Property

        Public Property Ldap() As CLdap
            Get
                Return myLdap
            End Get
            Set(ByVal value As CLdap)
                myLdap = value
            End Set

        End Property

        Public Property Ssl() As CSsl
            Get
                Return mySsl
            End Get
            Set(ByVal value As CSsl)
                mySsl = value
            End Set

        End Property


        Public Property NetWare() As CNetWare
            Get
                Return myNetWare
            End Get
            Set(ByVal value As CNetWare)
                myNetWare = value
            End Set

        End Property

        Public Property AppleTalk() As CAppleTalk
            Get
                Return myAppleTalk
            End Get
            Set(ByVal value As CAppleTalk)
                myAppleTalk = value
            End Set

        End Property

        Public Property WindowsNetwork() As CWindowsNetwork
            Get
                Return myWindowsNetwork
            End Get
            Set(ByVal value As CWindowsNetwork)
                myWindowsNetwork = value
            End Set

        End Property

        Public Property Ftpd() As CFtpd
            Get
                Return myFtpd
            End Get
            Set(ByVal value As CFtpd)
                myFtpd = value
            End Set

        End Property

        Public Property OpenApiSetting() As COpenAPISetting
            Get
                Return myOpenApiSetting
            End Get
            Set(ByVal value As COpenAPISetting)
                myOpenApiSetting = value
            End Set

        End Property

        Public Property IPFiltering() As CIPFiltering
            Get
                Return myIPFiltering
            End Get
            Set(ByVal value As CIPFiltering)
                myIPFiltering = value
            End Set

        End Property

        Public Property Ntp() As CNtp
            Get
                Return myNtp
            End Get
            Set(ByVal value As CNtp)
                myNtp = value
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
            Set(ByVal value As CBonjour)
                myBonjour = value
            End Set

        End Property

        Public Property NetworkFax() As CNetworkFax
            Get
                Return myNetworkFax
            End Get
            Set(ByVal value As CNetworkFax)
                myNetworkFax = value
            End Set
        End Property

        Public Property MailReceiveSmtp() As CMailReceiveSmtp
            Get
                Return myMailReceiveSmtp
            End Get
            Set(ByVal value As CMailReceiveSmtp)
                myMailReceiveSmtp = value
            End Set

        End Property

        Public Property Smime() As CSmimeSetting
            Get
                Return mySmime
            End Get
            Set(ByVal value As CSmimeSetting)
                mySmime = value
            End Set
        End Property

        Public Property WebService() As CWebServiceSetting
            Get
                Return myWebService
            End Get
            Set(ByVal value As CWebServiceSetting)
                myWebService = value
            End Set
        End Property

        ''' <summary>
        ''' The XmlElement attribute renames the serialized element to WebDavSetting. XML that uses
        ''' the element name WebDav will not bind to this property, and renaming the property does
        ''' not change the XML name.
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

        ''' <summary>
        ''' This property has no attribute, so its XML element name is the property name exactly as
        ''' spelled, WebDavSever. Renaming the property changes the element name, and XML that
        ''' carries the old name would then leave this member at its default.
        ''' </summary>
        Public Property WebDavSever() As Network.Parameter.CWebDavServerSetting
            Get
                Return myWebDavServer
            End Get
            Set(ByVal value As Network.Parameter.CWebDavServerSetting)
                myWebDavServer = value
            End Set
        End Property

        Public Property Ieee8021x() As CIeee8021x
            Get
                Return myIeee8021x
            End Get
            Set(ByVal value As CIeee8021x)
                myIeee8021x = value
            End Set
        End Property

        Public Property CertificateVerification() As CCertificateVerification
            Get
                Return myCertificateVerification
            End Get
            Set(ByVal value As CCertificateVerification)
                myCertificateVerification = value
            End Set
        End Property

        ''' <summary>
        ''' bmlinks設定を保持するプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BmlinksSetting() As CBmlinksSetting
            Get
                Return Me.myBmlinksSetting
            End Get
            Set(ByVal value As CBmlinksSetting)
                Me.myBmlinksSetting = value
            End Set
        End Property

        ''' <summary>
        ''' SSDP設定を保持するプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>CSsdpSetting</returns>
        ''' <remarks></remarks>
        Public Property SsdpSetting() As CSsdpSetting
            Get
                Return Me.mySsdpSetting
            End Get
            Set(ByVal value As CSsdpSetting)
                Me.mySsdpSetting = value
            End Set
        End Property

        Public Property DeviceFaxSetting() As CDeviceFaxSetting
            Get
                Return Me.myDeviceFaxSetting
            End Get
            Set(ByVal value As CDeviceFaxSetting)
                Me.myDeviceFaxSetting = value
            End Set
        End Property

        ''' <summary>
        ''' SingleSignOneドメイン設定を司るプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SingleSignOnDomain() As CSingleSignOnDomain
            Get
                Return mySingleSignOnDomain
            End Get
            Set(ByVal value As CSingleSignOnDomain)
                mySingleSignOnDomain = value
            End Set
        End Property

        ''' <summary>
        ''' SingleSignOneサービス設定を司るプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SingleSignOnService() As CSingleSignOnService
            Get
                Return mySingleSignOnService
            End Get
            Set(ByVal value As CSingleSignOnService)
                mySingleSignOnService = value
            End Set
        End Property

        ''' <summary>
        ''' Androidパネル設定を司るプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AndroidPanel() As CAndroidPanel
            Get
                Return myAndroidPanel
            End Get
            Set(ByVal value As CAndroidPanel)
                myAndroidPanel = value
            End Set
        End Property

        ''' <summary>
        ''' PSWC有効/無効設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property PswcEnable() As String
            Get
                ' Because of the XmlIgnore attribute, XmlSerializer neither writes nor reads this
                ' value. Between instances it moves through Copy, which assigns the same string,
                ' or through a direct assignment by the caller.
                Return Me.myPswcEnable
            End Get
            Set(ByVal value As String)
                Me.myPswcEnable = value
            End Set
        End Property

#End Region

#Region "メソッド"

        ''' <summary>
        ''' Creates a fresh instance, whose initializers first build default sub-settings. It then
        ''' replaces each of them with the result of the matching sub-setting's own Copy, so how
        ''' deep the copy goes depends on those Copy methods. The string flag is assigned directly;
        ''' .NET strings are immutable, so sharing the same string cannot let one instance change
        ''' the other's value.
        ''' </summary>
        Public Function Copy() As CDeviceNetworkSetting
            Dim copyData As New CDeviceNetworkSetting
            ' Each target property is independent, so the order of these assignments does not
            ' matter. If any source sub-setting is Nothing, its Copy call throws and the
            ' half-filled copyData is never returned.
            With copyData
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
                .WebDav = Me.WebDav.Copy()
                .WebDavSever = Me.WebDavSever.Copy()
                .Ieee8021x = Me.Ieee8021x.Copy()
                .CertificateVerification = Me.CertificateVerification.Copy()
                .BmlinksSetting = Me.BmlinksSetting.Copy()
                .SsdpSetting = Me.SsdpSetting.Copy()
                .DeviceFaxSetting = Me.DeviceFaxSetting.Copy()
                ' These three calls omit the empty parentheses, which VB allows; they call Copy
                ' just as the lines above do.
                .SingleSignOnDomain = Me.SingleSignOnDomain.Copy
                .SingleSignOnService = Me.SingleSignOnService.Copy
                .AndroidPanel = Me.AndroidPanel.Copy
                ' The flag is the only member not copied through a Copy method.
                .PswcEnable = Me.PswcEnable
            End With
            Return copyData
        End Function

        ''' <summary>
        ''' Overloads rather than Overrides: this adds a typed Equals beside Object.Equals. The
        ''' member-by-member comparison runs only when the argument's compile-time type is
        ''' CDeviceNetworkSetting. Through an Object reference, or in collections that rely on
        ''' Object.Equals and GetHashCode, the inherited reference comparison applies instead.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
            ' objInfo must not be Nothing, because the first member access on it throws
            ' NullReferenceException. What counts as equal for each sub-setting is decided by that
            ' sub-setting's own Equals.
            With objInfo

                ' The checks run top to bottom and return False at the first mismatch, so later
                ' members are never evaluated. Example: two instances that differ only in Ldap
                ' return False after comparing Snmp through Slp, without touching Ssl or anything
                ' below it.
                If (Me.Snmp.Equals(.Snmp) = False) Then
                    Return False
                ElseIf (Me.TcpipGeneral.Equals(.TcpipGeneral) = False) Then
                    Return False
                ElseIf (Me.Lpr.Equals(.Lpr) = False) Then
                    Return False
                ElseIf (Me.RawPort.Equals(.RawPort) = False) Then
                    Return False
                ElseIf (Me.Ipp.Equals(.Ipp) = False) Then
                    Return False
                ElseIf (Me.FtpClient.Equals(.FtpClient) = False) Then
                    Return False
                ElseIf (Me.Http.Equals(.Http) = False) Then
                    Return False
                ElseIf (Me.MailSend.Equals(.MailSend) = False) Then
                    Return False
                ElseIf (Me.MailReceive.Equals(.MailReceive) = False) Then
                    Return False
                ElseIf (Me.Slp.Equals(.Slp) = False) Then
                    Return False
                ElseIf (Me.Ldap.Equals(.Ldap) = False) Then
                    Return False
                ElseIf (Me.Ssl.Equals(.Ssl) = False) Then
                    Return False
                ElseIf (Me.NetWare.Equals(.NetWare) = False) Then
                    Return False
                ElseIf (Me.AppleTalk.Equals(.AppleTalk) = False) Then
                    Return False
                ElseIf (Me.WindowsNetwork.Equals(.WindowsNetwork) = False) Then
                    Return False
                ElseIf (Me.Ftpd.Equals(.Ftpd) = False) Then
                    Return False
                ElseIf (Me.OpenApiSetting.Equals(.OpenApiSetting) = False) Then
                    Return False
                ElseIf (Me.IPFiltering.Equals(.IPFiltering) = False) Then
                    Return False
                ElseIf (Me.Ntp.Equals(.Ntp) = False) Then
                    Return False
                ElseIf (Me.TcpSocket.Equals(.TcpSocket) = False) Then
                    Return False
                ElseIf (Me.Bonjour.Equals(.Bonjour) = False) Then
                    Return False
                ElseIf (Me.NetworkFax.Equals(.NetworkFax) = False) Then
                    Return False
                ElseIf (Me.MailReceiveSmtp.Equals(.MailReceiveSmtp) = False) Then
                    Return False
                ElseIf (Me.Smime.Equals(.Smime) = False) Then
                    Return False
                ElseIf (Me.WebService.Equals(.WebService) = False) Then
                    Return False
                ElseIf (Me.WebDav.Equals(.WebDav) = False) Then
                    ' WebDav and WebDavSever are compared as separate members. The XML element
                    ' renaming on WebDav plays no part in comparison or copying.
                    Return False
                ElseIf (Me.WebDavSever.Equals(.WebDavSever) = False) Then
                    Return False
                ElseIf (Me.Ieee8021x.Equals(.Ieee8021x) = False) Then
                    Return False
                ElseIf (Me.CertificateVerification.Equals(.CertificateVerification) = False) Then
                    Return False
                ElseIf (Me.BmlinksSetting.Equals(.BmlinksSetting) = False) Then
                    Return False
                ElseIf (Me.SsdpSetting.Equals(.SsdpSetting) = False) Then
                    Return False
                ElseIf (Me.DeviceFaxSetting.Equals(.DeviceFaxSetting) = False) Then
                    Return False
                ElseIf (Me.SingleSignOnDomain.Equals(.SingleSignOnDomain) = False) Then
                    Return False
                ElseIf (Me.SingleSignOnService.Equals(.SingleSignOnService) = False) Then
                    Return False
                ElseIf (Me.AndroidPanel.Equals(.AndroidPanel) = False) Then
                    Return False
                ElseIf (Me.PswcEnable.Equals(.PswcEnable) = False) Then
                    ' The flag comparison is ordinal and case-sensitive. "true" against "True"
                    ' returns False here even when every sub-setting matched, and a Nothing flag
                    ' on this instance throws instead of comparing.
                    Return False
                Else
                    ' Reached only when every sub-setting, and then the flag, compared equal in
                    ' the order above.
                    Return True
                End If

            End With

        End Function

#End Region

    End Class

End Namespace
