' Groups the device's network setting objects, one per protocol or service, into a single
' container that is serialized to XML and can be copied and compared as a unit. Each setting lives
' in a private field that starts as a new default instance. Each setting is reached through a
' read/write property that hands out and stores object references directly. Copy builds a new
' container from each child's own Copy result. Equals walks the same children in the same order
' and stops at the first one that differs. PswcEnable is the one plain value, and it is kept out
' of the XML.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.CommonDefine.V70
Imports DRADEVIO.bt.psa.v4.DataObjectV70
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Network.Parameter

Namespace AdminSetting
    ''' <summary>
    ''' The class declares no constructor, so it has the implicit parameterless one that
    ''' XmlSerializer needs. That constructor runs all the field initializers below.
    ''' </summary>
    Public Class CDeviceNetworkSetting

#Region "Member"

        ''' <summary>
        ''' Every child field is created eagerly, so a newly constructed container never holds
        ''' Nothing. Copy and Equals rely on this, because they call members on each child without
        ''' checking for Nothing first.
        ''' </summary>
        Private mySnmp As New Network.CSnmp
        Private myTcpipGeneral As New Network.CTcpipGeneral
        Private myLpr As New Network.CLpr
        Private myRawPort As New Network.CRawPort
        Private myIpp As New Network.CIpp
        Private myFtpClient As New Network.CFtpClient
        Private myHttp As New Network.CHttp
        Private myMailSend As New Network.CMailSend
        Private myMailReceive As New Network.CMailReceive
        Private mySlp As New Network.CSlp
        Private myLdap As New Network.CLdap
        Private mySsl As New Network.CSsl
        Private myWindowsNetwork As New Network.CWindowsNetwork
        Private myFtpd As New Network.CFtpd
        Private myOpenApiSetting As New Network.COpenAPISetting
        Private myIPFiltering As New Network.CIPFiltering
        Private myNtp As New Network.CNtp
        Private myTcpSocket As New Network.CTcpSocket
        Private myBonjour As New Network.CBonjour
        Private myNetworkFax As New Network.CNetworkFax
        Private myMailReceiveSmtp As New Network.CMailReceiveSmtp

        Private mySmime As New Network.CSmimeSetting
        Private myWebService As New Network.CWebServiceSetting

        Private myWebDav As New Network.CWebDavSetting
        ''' <summary>
        ''' Unlike its neighbours, this type is not qualified with Network. It is resolved through
        ''' the Imports at the top of the file, so moving those imports changes which type is bound
        ''' here.
        ''' </summary>
        Private myWebDavServer As New CWebDavServerSetting
        Private myIeee8021x As New Network.CIeee8021x
        Private myCertificateVerification As New Network.CCertificateVerification
        Private myBmlinksSetting As New Network.CBmlinksSetting
        Private mySsdpSetting As New Network.CSsdpSetting
        ''' <summary>
        ''' This type is also resolved through the file's Imports rather than the Network prefix, in
        ''' the same way as the WebDAV server setting.
        ''' </summary>
        Private myDeviceFaxSetting As New CDeviceFaxSetting
        Private mySingleSignOnDomain As New Network.CSingleSignOnDomain
        Private mySingleSignOnService As New Network.CSingleSignOnService
        Private myAndroidPanel As New Network.CAndroidPanel
        ''' <summary>
        ''' This flag is held as a String rather than a Boolean, and it defaults to lowercase
        ''' "true". Equals compares it as text, so its casing matters.
        ''' </summary>
        Private myPswcEnable As String = "true"

#End Region

#Region "Property"

        ''' <summary>
        ''' The getter returns the live child object rather than a copy. Edits made through the
        ''' returned reference change this container directly; use Copy first when an independent
        ''' snapshot is needed.
        ''' </summary>
        Public Property Snmp() As Network.CSnmp
            Get
                Return mySnmp
            End Get
            Set(value As Network.CSnmp)
                mySnmp = value
            End Set
        End Property

        Public Property TcpipGeneral() As Network.CTcpipGeneral
            Get
                Return myTcpipGeneral
            End Get
            Set(value As Network.CTcpipGeneral)
                myTcpipGeneral = value
            End Set
        End Property

        Public Property Lpr() As Network.CLpr
            Get
                Return myLpr
            End Get
            Set(value As Network.CLpr)
                myLpr = value
            End Set
        End Property

        Public Property RawPort() As Network.CRawPort
            Get
                Return myRawPort
            End Get
            Set(value As Network.CRawPort)
                myRawPort = value
            End Set
        End Property

        Public Property Ipp() As Network.CIpp
            Get
                Return myIpp
            End Get
            Set(value As Network.CIpp)
                myIpp = value
            End Set
        End Property

        Public Property FtpClient() As Network.CFtpClient
            Get
                Return myFtpClient
            End Get
            Set(value As Network.CFtpClient)
                myFtpClient = value
            End Set
        End Property

        Public Property Http() As Network.CHttp
            Get
                Return myHttp
            End Get
            Set(value As Network.CHttp)
                myHttp = value
            End Set
        End Property

        Public Property MailSend() As Network.CMailSend
            Get
                Return myMailSend
            End Get
            Set(value As Network.CMailSend)
                myMailSend = value
            End Set
        End Property

        Public Property MailReceive() As Network.CMailReceive
            Get
                Return myMailReceive
            End Get
            Set(value As Network.CMailReceive)
                myMailReceive = value
            End Set
        End Property

        Public Property Slp() As Network.CSlp
            Get
                Return mySlp
            End Get
            Set(value As Network.CSlp)
                mySlp = value
            End Set
        End Property

        Public Property Ldap() As Network.CLdap
            Get
                Return myLdap
            End Get
            Set(value As Network.CLdap)
                myLdap = value
            End Set
        End Property

        Public Property Ssl() As Network.CSsl
            Get
                Return mySsl
            End Get
            Set(value As Network.CSsl)
                mySsl = value
            End Set
        End Property

        Public Property WindowsNetwork() As Network.CWindowsNetwork
            Get
                Return myWindowsNetwork
            End Get
            Set(value As Network.CWindowsNetwork)
                myWindowsNetwork = value
            End Set
        End Property

        Public Property Ftpd() As Network.CFtpd
            Get
                Return myFtpd
            End Get
            Set(value As Network.CFtpd)
                myFtpd = value
            End Set
        End Property

        Public Property OpenApiSetting() As Network.COpenAPISetting
            Get
                Return myOpenApiSetting
            End Get
            Set(value As Network.COpenAPISetting)
                myOpenApiSetting = value
            End Set
        End Property

        Public Property IPFiltering() As Network.CIPFiltering
            Get
                Return myIPFiltering
            End Get
            Set(value As Network.CIPFiltering)
                myIPFiltering = value
            End Set
        End Property

        Public Property Ntp() As Network.CNtp
            Get
                Return myNtp
            End Get
            Set(value As Network.CNtp)
                myNtp = value
            End Set
        End Property

        Public Property TcpSocket() As Network.CTcpSocket
            Get
                Return myTcpSocket
            End Get
            Set(value As Network.CTcpSocket)
                myTcpSocket = value
            End Set
        End Property

        Public Property Bonjour() As Network.CBonjour
            Get
                Return myBonjour
            End Get
            Set(value As Network.CBonjour)
                myBonjour = value
            End Set
        End Property

        Public Property NetworkFax() As Network.CNetworkFax
            Get
                Return myNetworkFax
            End Get
            Set(ByVal value As Network.CNetworkFax)
                myNetworkFax = value
            End Set
        End Property

        Public Property MailReceiveSmtp() As Network.CMailReceiveSmtp
            Get
                Return myMailReceiveSmtp
            End Get
            Set(value As Network.CMailReceiveSmtp)
                myMailReceiveSmtp = value
            End Set
        End Property

        Public Property Smime() As Network.CSmimeSetting
            Get
                Return mySmime
            End Get
            Set(value As Network.CSmimeSetting)
                mySmime = value
            End Set
        End Property

        Public Property WebService() As Network.CWebServiceSetting
            Get
                Return myWebService
            End Get
            Set(value As Network.CWebServiceSetting)
                myWebService = value
            End Set
        End Property
        ''' <summary>
        ''' XmlSerializer writes and reads this property under the element name WebDavSetting
        ''' instead of WebDav. The other properties use their own property names as element names.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="WebDavSetting")>
        Public Property WebDav() As Network.CWebDavSetting
            Get
                Return myWebDav
            End Get
            Set(value As Network.CWebDavSetting)
                myWebDav = value
            End Set
        End Property

        ''' <summary>
        ''' This property has no XmlElement attribute, so its XML element is named exactly as the
        ''' property is spelled. Renaming the property would change the element name and break
        ''' reading existing XML.
        ''' </summary>
        Public Property WebDavSever() As CWebDavServerSetting
            Get
                Return myWebDavServer
            End Get
            Set(value As CWebDavServerSetting)
                myWebDavServer = value
            End Set
        End Property

        Public Property Ieee8021x() As Network.CIeee8021x
            Get
                Return myIeee8021x
            End Get
            Set(value As Network.CIeee8021x)
                myIeee8021x = value
            End Set
        End Property

        Public Property CertificateVerification() As Network.CCertificateVerification
            Get
                Return myCertificateVerification
            End Get
            Set(value As Network.CCertificateVerification)
                myCertificateVerification = value
            End Set
        End Property

        Public Property BmlinksSetting() As Network.CBmlinksSetting
            Get
                Return myBmlinksSetting
            End Get
            Set(value As Network.CBmlinksSetting)
                myBmlinksSetting = value
            End Set
        End Property
        Public Property SsdpSetting() As Network.CSsdpSetting
            Get
                Return mySsdpSetting
            End Get
            Set(value As Network.CSsdpSetting)
                mySsdpSetting = value
            End Set
        End Property
        ''' <summary>
        ''' The setter takes its value ByVal, like NetworkFax. For a reference type this passes the
        ''' reference itself, so the stored object is still shared with the caller.
        ''' </summary>
        Public Property DeviceFaxSetting() As CDeviceFaxSetting
            Get
                Return myDeviceFaxSetting
            End Get
            Set(ByVal value As CDeviceFaxSetting)
                myDeviceFaxSetting = value
            End Set
        End Property

        Public Property SingleSignOnDomain() As Network.CSingleSignOnDomain
            Get
                Return mySingleSignOnDomain
            End Get
            Set(value As Network.CSingleSignOnDomain)
                mySingleSignOnDomain = value
            End Set
        End Property

        Public Property SingleSignOnService() As Network.CSingleSignOnService
            Get
                Return mySingleSignOnService
            End Get
            Set(value As Network.CSingleSignOnService)
                mySingleSignOnService = value
            End Set
        End Property

        Public Property AndroidPanel() As Network.CAndroidPanel
            Get
                Return myAndroidPanel
            End Get
            Set(value As Network.CAndroidPanel)
                myAndroidPanel = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer neither writes nor reads this property. After deserialization it therefore
        ''' keeps the field's default "true", and Copy is the only path in this class that carries a
        ''' different value across.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property PswcEnable As String
            Get
                Return myPswcEnable
            End Get
            Set(value As String)
                myPswcEnable = value
            End Set
        End Property

#End Region

#Region "Copy"

        ''' <summary>
        ''' Starts from New, so every field briefly holds a default child. Each default is then
        ''' replaced by a copy of the matching child from this instance. How independent the result
        ''' is depends on how deep each child's own Copy goes.
        ''' </summary>
        Public Function Copy() As CDeviceNetworkSetting
            Dim objCopy As New CDeviceNetworkSetting
            ' Each line calls Copy on the source child, so a source property that was set to
            ' Nothing raises NullReferenceException and no partial copy is returned.
            objCopy.Snmp = Me.Snmp.Copy
            objCopy.TcpipGeneral = Me.TcpipGeneral.Copy
            objCopy.Lpr = Me.Lpr.Copy
            objCopy.RawPort = Me.RawPort.Copy
            objCopy.Ipp = Me.Ipp.Copy
            objCopy.FtpClient = Me.FtpClient.Copy
            objCopy.Http = Me.Http.Copy
            objCopy.MailSend = Me.MailSend.Copy
            objCopy.MailReceive = Me.MailReceive.Copy
            objCopy.Slp = Me.Slp.Copy
            objCopy.Ldap = Me.Ldap.Copy
            objCopy.Ssl = Me.Ssl.Copy
            objCopy.WindowsNetwork = Me.WindowsNetwork.Copy
            objCopy.Ftpd = Me.Ftpd.Copy
            objCopy.OpenApiSetting = Me.OpenApiSetting.Copy
            objCopy.IPFiltering = Me.IPFiltering.Copy
            objCopy.Ntp = Me.Ntp.Copy
            objCopy.TcpSocket = Me.TcpSocket.Copy
            objCopy.Bonjour = Me.Bonjour.Copy
            objCopy.NetworkFax = Me.NetworkFax.Copy
            objCopy.MailReceiveSmtp = Me.MailReceiveSmtp.Copy

            objCopy.Smime = Me.Smime.Copy
            objCopy.WebService = Me.WebService.Copy
            objCopy.WebDav = Me.WebDav.Copy
            ' The copy is read from and written to the property spelled WebDavSever. It is a
            ' separate object from the WebDav client setting copied just above.
            objCopy.WebDavSever = Me.WebDavSever.Copy
            objCopy.Ieee8021x = Me.Ieee8021x.Copy
            objCopy.CertificateVerification = Me.CertificateVerification.Copy
            objCopy.BmlinksSetting = Me.BmlinksSetting.Copy
            objCopy.SsdpSetting = Me.SsdpSetting.Copy
            objCopy.DeviceFaxSetting = Me.DeviceFaxSetting.Copy
            objCopy.SingleSignOnDomain = Me.SingleSignOnDomain.Copy
            objCopy.SingleSignOnService = Me.SingleSignOnService.Copy
            objCopy.AndroidPanel = Me.AndroidPanel.Copy
            ' The string reference is shared rather than cloned. This is enough because .NET
            ' strings are immutable, so neither container can change the other's value.
            objCopy.PswcEnable = Me.PswcEnable
            Return objCopy

        End Function

#End Region

#Region "Equals"

        ''' <summary>
        ''' This is an Overloads method, not an Override of Object.Equals, and GetHashCode is left
        ''' as inherited. It only runs when the argument is statically typed as
        ''' CDeviceNetworkSetting. Calls through Object, or collections using default equality,
        ''' still compare references.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean

            ' The With block reads members of objInfo directly. Passing Nothing therefore raises
            ' NullReferenceException on the first line instead of returning False.
            With objInfo
                ' Each child decides equality through its own Equals, in the same order the fields
                ' are declared. The method returns False at the first mismatch, so later children
                ' are never examined. For example, if Lpr differs, the checks from RawPort onward
                ' do not run.
                If Me.Snmp.Equals(.Snmp) = False Then Return False
                If Me.TcpipGeneral.Equals(.TcpipGeneral) = False Then Return False
                If Me.Lpr.Equals(.Lpr) = False Then Return False
                If Me.RawPort.Equals(.RawPort) = False Then Return False
                If Me.Ipp.Equals(.Ipp) = False Then Return False
                If Me.FtpClient.Equals(.FtpClient) = False Then Return False
                If Me.Http.Equals(.Http) = False Then Return False
                If Me.MailSend.Equals(.MailSend) = False Then Return False
                If Me.MailReceive.Equals(.MailReceive) = False Then Return False
                If Me.Slp.Equals(.Slp) = False Then Return False
                If Me.Ldap.Equals(.Ldap) = False Then Return False
                If Me.Ssl.Equals(.Ssl) = False Then Return False
                If Me.WindowsNetwork.Equals(.WindowsNetwork) = False Then Return False
                If Me.Ftpd.Equals(.Ftpd) = False Then Return False
                If Me.OpenApiSetting.Equals(.OpenApiSetting) = False Then Return False
                If Me.IPFiltering.Equals(.IPFiltering) = False Then Return False
                If Me.Ntp.Equals(.Ntp) = False Then Return False
                If Me.TcpSocket.Equals(.TcpSocket) = False Then Return False
                If Me.Bonjour.Equals(.Bonjour) = False Then Return False
                If Me.NetworkFax.Equals(.NetworkFax) = False Then Return False
                If Me.MailReceiveSmtp.Equals(.MailReceiveSmtp) = False Then Return False

                If Me.Smime.Equals(.Smime) = False Then Return False
                If Me.WebService.Equals(.WebService) = False Then Return False
                If Me.WebDav.Equals(.WebDav) = False Then Return False
                ' This compares the property spelled WebDavSever, which holds the server setting
                ' object, not the WebDav client setting checked on the previous line.
                If Me.WebDavSever.Equals(.WebDavSever) = False Then Return False
                If Me.Ieee8021x.Equals(.Ieee8021x) = False Then Return False
                If Me.CertificateVerification.Equals(.CertificateVerification) = False Then Return False
                If Me.BmlinksSetting.Equals(.BmlinksSetting) = False Then Return False
                If Me.SsdpSetting.Equals(.SsdpSetting) = False Then Return False
                If Me.DeviceFaxSetting.Equals(.DeviceFaxSetting) = False Then Return False
                If Me.SingleSignOnDomain.Equals(.SingleSignOnDomain) = False Then Return False
                If Me.SingleSignOnService.Equals(.SingleSignOnService) = False Then Return False
                If Me.AndroidPanel.Equals(.AndroidPanel) = False Then Return False

                ' String.Equals compares ordinally and is case-sensitive. So "true" against "True"
                ' returns False even though both read as enabled. If the other object's value is
                ' Nothing the result is False, but Nothing on this side raises
                ' NullReferenceException.
                If Me.PswcEnable.Equals(.PswcEnable) = False Then Return False
            End With

            ' True is reached only after all 34 members have matched: 33 child objects and the
            ' PswcEnable string. Any member added to this class must also be added here and in
            ' Copy to be compared and carried over.
            Return True

        End Function

#End Region

    End Class

End Namespace
