' Holds a device's network administration settings as one object graph so the whole set can be
' serialized to XML, copied and compared as a unit. The graph is 33 child setting objects, one per
' protocol or service area, plus a single string flag. Every child field starts with its own new
' instance, and the public properties let XmlSerializer read and replace those children. Copy
' builds a new graph by asking each child for its own copy, and Equals walks the same children in
' the same order and stops at the first difference. The field list, the property list, Copy and
' Equals must be kept in step: a child added to one but not the others is silently left out of
' copies or comparisons.
#Region " Imports "

Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter
#End Region

Namespace AdminSetting
    ''' <summary>
    ''' There is no Inherits clause, so the base is Object. XmlSerializer needs a public class with
    ''' a public parameterless constructor, and this class meets both.
    ''' </summary>
    Public Class CDeviceNetworkSetting
        ''' <summary>
        ''' Each child is created by its initializer, so a new or deserialized instance never starts
        ''' with a Nothing child. Copy and Equals dereference every child without checks and rely on
        ''' this, until some setter assigns Nothing.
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
        ''' This value is kept out of the XML (see the XmlIgnore on its property). After
        ''' deserialization the object holds this initializer value "true" unless code sets it
        ''' afterwards.
        ''' </summary>
        Private myPswcEnable As String = "true"

#Region " Property "

        ''' <summary>
        ''' Every property here is a plain get/set pair with no validation or copying. The getter
        ''' hands out the live child, so changes made through it alter this object. The setter
        ''' stores the given reference as is, including Nothing. XmlSerializer writes each property
        ''' under an element named after it. When reading, an absent element leaves the
        ''' initializer's instance in place.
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
        ''' The attribute renames the element, so this child is written and read as "WebDavSetting"
        ''' rather than "WebDav". Renaming the property alone would not change the XML. Changing
        ''' this name would make XML that uses the old name be skipped, and the default instance
        ''' would be kept.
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
        ''' No attribute overrides the element name here, so the property name, spelling included,
        ''' is the XML element name. Renaming the property changes the serialized form and the names
        ''' that older XML must match.
        ''' </summary>
        Public Property WebDavSever() As CWebDavServerSetting
            Get
                Return myWebDavServer
            End Get
            Set(ByVal value As CWebDavServerSetting)
                myWebDavServer = value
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
            Set(ByVal Value As CBmlinksSetting)
                myBmlinksSetting = Value
            End Set
        End Property

        Public Property SsdpSetting() As CSsdpSetting
            Get
                Return mySsdpSetting
            End Get
            Set(ByVal Value As CSsdpSetting)
                mySsdpSetting = Value
            End Set
        End Property


        Public Property DeviceFaxSetting() As CDeviceFaxSetting
            Get
                Return myDeviceFaxSetting
            End Get
            Set(ByVal Value As CDeviceFaxSetting)
                myDeviceFaxSetting = Value
            End Set
        End Property

        Public Property SingleSignOnDomain() As CSingleSignOnDomain
            Get
                Return mySingleSignOnDomain
            End Get
            Set(ByVal Value As CSingleSignOnDomain)
                mySingleSignOnDomain = Value
            End Set
        End Property

        Public Property SingleSignOnService() As CSingleSignOnService
            Get
                Return mySingleSignOnService
            End Get
            Set(ByVal Value As CSingleSignOnService)
                mySingleSignOnService = Value
            End Set
        End Property

        Public Property AndroidPanel() As CAndroidPanel
            Get
                Return myAndroidPanel
            End Get
            Set(ByVal value As CAndroidPanel)
                myAndroidPanel = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this value out of serialized XML in both directions. The value survives
        ''' Copy but not a serialize-then-deserialize round trip, which sets it back to "true".
        ''' </summary>
        <XmlIgnore()>
        Public Property PswcEnable() As String
            Get
                Return myPswcEnable
            End Get
            Set(ByVal value As String)
                myPswcEnable = value
            End Set
        End Property
#End Region

#Region " Constructor "

        ''' <summary>
        ''' The body is empty because all state comes from the field initializers, which run before
        ''' it. XmlSerializer calls this constructor when it rebuilds an object, and the
        ''' initializers supply the defaults for any element the XML lacks.
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

#Region " Copy "

        ''' <summary>
        ''' The new instance's initializers first create default children, and each assignment below
        ''' then replaces one with the result of that child's own Copy. How deep the copy goes for
        ''' any one child is therefore decided by that child's Copy. If this object holds a Nothing
        ''' child, the matching line throws NullReferenceException and nothing is returned.
        ''' </summary>
        Public Function Copy() As CDeviceNetworkSetting

            ' The target is built with the parameterless constructor, so its PswcEnable starts as
            ' "true" before being overwritten below.
            Dim objNetworkSettingInfo As New CDeviceNetworkSetting

            ' Children are assigned in the same order as the fields and as Equals. Keeping that
            ' order makes it easy to check that a newly added child appears in every list.
            With objNetworkSettingInfo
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
                .WebDavSever = Me.WebDavSever.Copy()
                .Ieee8021x = Me.Ieee8021x.Copy
                .CertificateVerification = Me.CertificateVerification.Copy
                .BmlinksSetting = Me.BmlinksSetting.Copy
                .SsdpSetting = Me.SsdpSetting.Copy
                .DeviceFaxSetting = Me.DeviceFaxSetting.Copy
                .SingleSignOnDomain = Me.SingleSignOnDomain.Copy
                .SingleSignOnService = Me.SingleSignOnService.Copy
                .AndroidPanel = Me.AndroidPanel.Copy
                ' Strings are immutable, so sharing the same reference gives an independent value,
                ' and no copy call is needed.
                .PswcEnable = Me.PswcEnable
            End With

            Return objNetworkSettingInfo

        End Function

#End Region

#Region " Equals "

        ''' <summary>
        ''' This Overloads, not Overrides, so it adds a strongly typed version beside
        ''' Object.Equals(Object). A call whose argument is typed as Object still gets reference
        ''' equality instead of this field-by-field test. So does any collection or comparer that
        ''' falls back to Object.Equals, because the class neither overrides it nor implements
        ''' IEquatable.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean

            ' A Nothing argument is not checked for. Reading its first child throws
            ' NullReferenceException rather than returning False.
            Dim objTarget As CDeviceNetworkSetting = objInfo

            With objTarget
                ' The chain returns False at the first child whose own Equals reports a
                ' difference, so later children are not examined. Each test calls the child type's
                ' Equals with this object's child as receiver. A Nothing child here therefore
                ' throws, while a Nothing child on the other side is passed into that Equals. For
                ' example, if only Ntp differs, the 16 earlier checks pass and the 17th returns
                ' False.
                If Not Me.Snmp.Equals(.Snmp) Then
                    Return False
                ElseIf Not Me.TcpipGeneral.Equals(.TcpipGeneral) Then
                    Return False
                ElseIf Not Me.Lpr.Equals(.Lpr) Then
                    Return False
                ElseIf Not Me.RawPort.Equals(.RawPort) Then
                    Return False
                ElseIf Not Me.Ipp.Equals(.Ipp) Then
                    Return False
                ElseIf Not Me.FtpClient.Equals(.FtpClient) Then
                    Return False
                ElseIf Not Me.Http.Equals(.Http) Then
                    Return False
                ElseIf Not Me.MailSend.Equals(.MailSend) Then
                    Return False
                ElseIf Not Me.MailReceive.Equals(.MailReceive) Then
                    Return False
                ElseIf Not Me.Slp.Equals(.Slp) Then
                    Return False
                ElseIf Not Me.Ldap.Equals(.Ldap) Then
                    Return False
                ElseIf Not Me.Ssl.Equals(.Ssl) Then
                    Return False
                ElseIf Not Me.WindowsNetwork.Equals(.WindowsNetwork) Then
                    Return False
                ElseIf Not Me.Ftpd.Equals(.Ftpd) Then
                    Return False
                ElseIf Not Me.OpenApiSetting.Equals(.OpenApiSetting) Then
                    Return False
                ElseIf Not Me.IPFiltering.Equals(.IPFiltering) Then
                    Return False
                ElseIf Not Me.Ntp.Equals(.Ntp) Then
                    Return False
                ElseIf Not Me.TcpSocket.Equals(.TcpSocket) Then
                    Return False
                ElseIf Not Me.Bonjour.Equals(.Bonjour) Then
                    Return False
                ElseIf Not Me.NetworkFax.Equals(.NetworkFax) Then
                    Return False
                ElseIf Not Me.MailReceiveSmtp.Equals(.MailReceiveSmtp) Then
                    Return False
                ElseIf Not Me.Smime.Equals(.Smime) Then
                    Return False
                ElseIf Not Me.WebService.Equals(.WebService) Then
                    Return False
                ElseIf Not Me.WebDav.Equals(.WebDav) Then
                    Return False
                ElseIf Not Me.WebDavSever.Equals(.WebDavSever) Then
                    Return False
                ElseIf Not Me.Ieee8021x.Equals(.Ieee8021x) Then
                    Return False
                ElseIf Not Me.CertificateVerification.Equals(.CertificateVerification) Then
                    Return False
                ElseIf Not Me.BmlinksSetting.Equals(.BmlinksSetting) Then
                    Return False
                ElseIf Not Me.SsdpSetting.Equals(.SsdpSetting) Then
                    Return False
                ElseIf Not Me.DeviceFaxSetting.Equals(.DeviceFaxSetting) Then
                    Return False
                ElseIf Not Me.SingleSignOnDomain.Equals(.SingleSignOnDomain) Then
                    Return False
                ElseIf Not Me.SingleSignOnService.Equals(.SingleSignOnService) Then
                    Return False
                ElseIf Not Me.AndroidPanel.Equals(.AndroidPanel) Then
                    Return False
                ElseIf Not Me.PswcEnable.Equals(.PswcEnable) Then
                    Return False
                End If
            End With

            ' This is reached only when all 33 children and PswcEnable compared equal, each by its
            ' own Equals.
            Return True

        End Function

#End Region

    End Class

End Namespace
