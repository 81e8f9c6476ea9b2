' Groups a device's network-related administrator settings into one object, with one sub-setting
' object per protocol or service. Each sub-setting is created as a default instance when the
' object is built, so none starts as Nothing. The public read/write properties are what
' System.Xml.Serialization reads and writes, except PswcEnable, which is marked XmlIgnore, and
' WebDav, whose element is renamed. Copy fills a new instance from each sub-setting's own Copy,
' and Equals walks the same properties in the same order, stopping at the first difference. A
' property added here must also be added to Copy and Equals, or copies reset it to its default and
' comparisons ignore it.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting
Namespace AdminSetting
    '--- ネットワーク設定 ---
    Public Class CDeviceNetworkSetting
        '--- SNMP ---
        Private mySnmp As New CSnmp
        ''' <summary>
        ''' Like every sub-setting property here, the setter stores the given reference as is, with
        ''' no copy and no null check. If Nothing is stored, Copy and Equals throw
        ''' NullReferenceException when they reach this property, because both call members on it
        ''' directly.
        ''' </summary>
        Public Property Snmp() As CSnmp
            Get
                Return Me.mySnmp
            End Get
            Set(ByVal Value As CSnmp)
                Me.mySnmp = Value
            End Set
        End Property

        '--- TCP/IP一般 ---
        Private myTcpipGeneral As New CTcpipGeneral
        ''' <summary>
        ''' When XmlSerializer reads a document it first runs the constructor, so this and the other
        ''' sub-settings begin as default instances. An element missing from the XML leaves that
        ''' default in place rather than Nothing.
        ''' </summary>
        Public Property TcpipGeneral() As CTcpipGeneral
            Get
                Return Me.myTcpipGeneral
            End Get
            Set(ByVal Value As CTcpipGeneral)
                Me.myTcpipGeneral = Value
            End Set
        End Property

        '--- LPR ---
        Private myLpr As New CLpr
        ''' <summary>
        ''' The getter returns the stored reference rather than a copy, so edits made through it
        ''' change this instance's state directly and also show up in anything else holding the same
        ''' object.
        ''' </summary>
        Public Property Lpr() As CLpr
            Get
                Return Me.myLpr
            End Get
            Set(ByVal Value As CLpr)
                Me.myLpr = Value
            End Set
        End Property

        '--- RAW ---
        Private myRawPort As New CRawPort
        Public Property RawPort() As CRawPort
            Get
                Return Me.myRawPort
            End Get
            Set(ByVal Value As CRawPort)
                Me.myRawPort = Value
            End Set
        End Property

        '--- IPP ---
        Private myIpp As New CIpp
        Public Property Ipp() As CIpp
            Get
                Return Me.myIpp
            End Get
            Set(ByVal Value As CIpp)
                Me.myIpp = Value
            End Set
        End Property

        '--- FTPクライアント ---
        Private myFtpClient As New CFtpClient
        Public Property FtpClient() As CFtpClient
            Get
                Return Me.myFtpClient
            End Get
            Set(ByVal Value As CFtpClient)
                Me.myFtpClient = Value
            End Set
        End Property

        '--- HTTP ---
        Private myHttp As New CHttp
        Public Property Http() As CHttp
            Get
                Return Me.myHttp
            End Get
            Set(ByVal Value As CHttp)
                Me.myHttp = Value
            End Set
        End Property

        '--- MAIL送信 ---
        Private myMailSend As New CMailSend
        Public Property MailSend() As CMailSend
            Get
                Return Me.myMailSend
            End Get
            Set(ByVal Value As CMailSend)
                Me.myMailSend = Value
            End Set
        End Property

        '--- MAIL受信 ---
        Private myMailReceive As New CMailReceive
        ''' <summary>
        ''' Kept apart from MailReceiveSmtp further down. The two are independent objects, each
        ''' copied and compared on its own, so changing one never affects how the other is copied or
        ''' compared.
        ''' </summary>
        Public Property MailReceive() As CMailReceive
            Get
                Return Me.myMailReceive
            End Get
            Set(ByVal Value As CMailReceive)
                Me.myMailReceive = Value
            End Set
        End Property

        '--- SLP ---
        Private mySlp As New CSlp
        Public Property Slp() As CSlp
            Get
                Return Me.mySlp
            End Get
            Set(ByVal Value As CSlp)
                Me.mySlp = Value
            End Set
        End Property

        '--- LDAP ---
        Private myLdap As New CLdap
        Public Property Ldap() As CLdap
            Get
                Return Me.myLdap
            End Get
            Set(ByVal Value As CLdap)
                Me.myLdap = Value
            End Set
        End Property

        '--- SSL ---
        Private mySsl As New CSsl
        Public Property Ssl() As CSsl
            Get
                Return Me.mySsl
            End Get
            Set(ByVal Value As CSsl)
                Me.mySsl = Value
            End Set
        End Property

        '--- Windowsネットワーク ---
        Private myWindowsNetwork As New CWindowsNetwork
        Public Property WindowsNetwork() As CWindowsNetwork
            Get
                Return Me.myWindowsNetwork
            End Get
            Set(ByVal Value As CWindowsNetwork)
                Me.myWindowsNetwork = Value
            End Set
        End Property

        '--- FTPサーバ ---
        Private myFtpd As New CFtpd
        Public Property Ftpd() As CFtpd
            Get
                Return Me.myFtpd
            End Get
            Set(ByVal Value As CFtpd)
                Me.myFtpd = Value
            End Set
        End Property

        '--- オープンAPI ---
        Private myOpenApiSetting As New COpenAPISetting
        Public Property OpenApiSetting() As COpenAPISetting
            Get
                Return Me.myOpenApiSetting
            End Get
            Set(ByVal Value As COpenAPISetting)
                Me.myOpenApiSetting = Value
            End Set
        End Property
        '--- IPフィルタリング ---
        Private myIPFiltering As New CIPFiltering
        Public Property IPFiltering() As CIPFiltering
            Get
                Return Me.myIPFiltering
            End Get
            Set(ByVal Value As CIPFiltering)
                Me.myIPFiltering = Value
            End Set
        End Property

        '--- NTP (Network Time Protocol) ---
        Private myNtp As New CNtp
        Public Property Ntp() As CNtp
            Get
                Return Me.myNtp
            End Get
            Set(ByVal Value As CNtp)
                Me.myNtp = Value
            End Set
        End Property

        '--- TCPソケット ---
        Private myTcpSocket As New CTcpSocket
        Public Property TcpSocket() As CTcpSocket
            Get
                Return Me.myTcpSocket
            End Get
            Set(ByVal Value As CTcpSocket)
                Me.myTcpSocket = Value
            End Set
        End Property

        '--- Bonjour ---
        Private myBonjour As New CBonjour
        Public Property Bonjour() As CBonjour
            Get
                Return Me.myBonjour
            End Get
            Set(ByVal Value As CBonjour)
                Me.myBonjour = Value
            End Set
        End Property

        '--- ネットワークFAX ---
        Private myNetworkFax As New CNetworkFax
        Public Property NetworkFax() As CNetworkFax
            Get
                Return Me.myNetworkFax
            End Get
            Set(ByVal Value As CNetworkFax)
                Me.myNetworkFax = Value
            End Set
        End Property

        '--- MAIL受信(SMTP) ---
        Private myMailReceiveSmtp As New CMailReceiveSmtp
        ''' <summary>
        ''' Copy and Equals handle this property separately from MailReceive, right after
        ''' NetworkFax.
        ''' </summary>
        Public Property MailReceiveSmtp() As CMailReceiveSmtp
            Get
                Return Me.myMailReceiveSmtp
            End Get
            Set(ByVal Value As CMailReceiveSmtp)
                Me.myMailReceiveSmtp = Value
            End Set
        End Property

        '--- S/MIME ---
        Private mySmime As New CSmimeSetting
        Public Property Smime() As CSmimeSetting
            Get
                Return Me.mySmime
            End Get
            Set(ByVal Value As CSmimeSetting)
                Me.mySmime = Value
            End Set
        End Property

        '--- WebService ---
        Private myWebService As New CWebServiceSetting
        Public Property WebService() As CWebServiceSetting
            Get
                Return Me.myWebService
            End Get
            Set(ByVal Value As CWebServiceSetting)
                Me.myWebService = Value
            End Set
        End Property

        '--- WebDav ---
        Private myWebDav As New CWebDavSetting
        ''' <summary>
        ''' The attribute makes serialization write and read this property under the element name
        ''' WebDavSetting instead of WebDav. Renaming the property leaves the XML unchanged, but
        ''' changing ElementName changes which element is read back.
        ''' </summary>
        <XmlElement(ElementName:="WebDavSetting")>
        Public Property WebDav() As CWebDavSetting
            Get
                Return Me.myWebDav
            End Get
            Set(ByVal Value As CWebDavSetting)
                Me.myWebDav = Value
            End Set
        End Property

        '--- WebDavServer ---
        Private myWebDavServer As New Parameter.CWebDavServerSetting
        ''' <summary>
        ''' The property is spelled WebDavSever while its field and type say WebDavServer. With no
        ''' XmlElement attribute, the element name in the XML comes from the property name, so
        ''' renaming the property changes the element that serialization writes and expects. Copy
        ''' and Equals also refer to it by this name.
        ''' </summary>
        Public Property WebDavSever() As Parameter.CWebDavServerSetting
            Get
                Return Me.myWebDavServer
            End Get
            Set(ByVal Value As Parameter.CWebDavServerSetting)
                Me.myWebDavServer = Value
            End Set
        End Property

        '--- IEEE802.1x ---
        Private myIeee8021x As New CIeee8021x
        Public Property Ieee8021x() As CIeee8021x
            Get
                Return Me.myIeee8021x
            End Get
            Set(ByVal Value As CIeee8021x)
                Me.myIeee8021x = Value
            End Set
        End Property

        '--- Certificate Verification ---
        Private myCertificateVerification As New CCertificateVerification
        Public Property CertificateVerification() As CCertificateVerification
            Get
                Return Me.myCertificateVerification
            End Get
            Set(ByVal Value As CCertificateVerification)
                Me.myCertificateVerification = Value
            End Set
        End Property

        '--- BMLinks ---
        Private myBmlinksSetting As New CBmlinksSetting
        Public Property BmlinksSetting() As CBmlinksSetting
            Get
                Return Me.myBmlinksSetting
            End Get
            Set(ByVal Value As CBmlinksSetting)
                Me.myBmlinksSetting = Value
            End Set
        End Property

        ' <EXCLUDE_SSDP start="true" end="false">
        '--- SSDP ---
        Private mySsdpSetting As New CSsdpSetting
        ''' <summary>
        ''' Although it sits between the EXCLUDE_SSDP markers, the code as shown serializes, copies
        ''' and compares this property like the others.
        ''' </summary>
        Public Property SsdpSetting() As CSsdpSetting
            Get
                Return Me.mySsdpSetting
            End Get
            Set(ByVal Value As CSsdpSetting)
                Me.mySsdpSetting = Value
            End Set
        End Property

        ' </EXCLUDE_SSDP>

        '--- 機能設定>ファクス機能の設定 
        Private myDeviceFaxSetting As New CDeviceFaxSetting
        Public Property DeviceFaxSetting() As CDeviceFaxSetting
            Get
                Return Me.myDeviceFaxSetting
            End Get
            Set(ByVal value As CDeviceFaxSetting)
                Me.myDeviceFaxSetting = value
            End Set
        End Property

        '--- SingleSignOn Domain ---
        Private mySingleSignOnDomain As New CSingleSignOnDomain
        ''' <summary>
        ''' The domain and service single sign-on settings are held as two separate objects and are
        ''' copied and compared one after the other.
        ''' </summary>
        Public Property SingleSignOnDomain() As CSingleSignOnDomain
            Get
                Return Me.mySingleSignOnDomain
            End Get
            Set(ByVal Value As CSingleSignOnDomain)
                Me.mySingleSignOnDomain = Value
            End Set
        End Property

        '--- SingleSignOn Service ---
        Private mySingleSignOnService As New CSingleSignOnService
        Public Property SingleSignOnService() As CSingleSignOnService
            Get
                Return Me.mySingleSignOnService
            End Get
            Set(ByVal Value As CSingleSignOnService)
                Me.mySingleSignOnService = Value
            End Set
        End Property

        '--- Android Panel ---
        Private myAndroidPanel As New CAndroidPanel
        ''' <summary>
        ''' This is the last sub-setting handled in both Copy and Equals, just before PswcEnable.
        ''' </summary>
        Public Property AndroidPanel() As CAndroidPanel
            Get
                Return Me.myAndroidPanel
            End Get
            Set(ByVal Value As CAndroidPanel)
                Me.myAndroidPanel = Value
            End Set
        End Property

        ''' <summary>
        ''' OpePanelBCおよびジョブプロパティの設定準備が完了しているか
        ''' </summary>
        ''' <remarks>スタブ用のため、未使用</remarks>
        Private myPswcEnable As String = "true"
        ''' <summary>
        ''' XmlIgnore keeps this value out of the XML, so a deserialized instance carries the
        ''' field's initial "true" until something sets it. Copy still carries it across and Equals
        ''' still compares it.
        ''' </summary>
        <XmlIgnore()> _
        Public Property PswcEnable() As String
            Get
                Return Me.myPswcEnable
            End Get
            Set(ByVal Value As String)
                Me.myPswcEnable = Value
            End Set
        End Property


        ''' <summary>
        ''' Starts from a fresh instance whose constructor has already allocated default
        ''' sub-settings, then overwrites each of them with the matching sub-setting's Copy result,
        ''' so those defaults are discarded. How deep the copy goes depends on each sub-type's own
        ''' Copy. For example, after b = a.Copy(), replacing a.Snmp with a new object leaves b.Snmp
        ''' untouched, because the two instances hold separate fields.
        ''' </summary>
        Public Function Copy() As CDeviceNetworkSetting
            Dim wkCopy As New CDeviceNetworkSetting
            With wkCopy
                ' Each line reads the source property and calls Copy on it. A sub-setting set to
                ' Nothing on this instance therefore raises NullReferenceException here, and no
                ' copy is returned.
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
                .WebDavSever = Me.WebDavSever.Copy
                .Ieee8021x = Me.Ieee8021x.Copy
                .CertificateVerification = Me.CertificateVerification.Copy
                .BmlinksSetting = Me.BmlinksSetting.Copy
                .SsdpSetting = Me.SsdpSetting.Copy
                .DeviceFaxSetting = Me.DeviceFaxSetting.Copy
                .SingleSignOnDomain = Me.SingleSignOnDomain.Copy
                .SingleSignOnService = Me.SingleSignOnService.Copy
                .AndroidPanel = Me.AndroidPanel.Copy
                ' The string is assigned directly rather than copied, which is enough because .NET
                ' strings cannot be changed in place.
                .PswcEnable = Me.PswcEnable
            End With
            Return wkCopy
        End Function

        ''' <summary>
        ''' This is an overload taking this type, not an override of Object.Equals, so code that
        ''' compares through Object, such as collection lookups, still uses reference equality.
        ''' Passing Nothing throws NullReferenceException at the first member access inside the With
        ''' block.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
            With objInfo
                ' Checks run in the same order as Copy and the property declarations and return
                ' False at the first mismatching sub-setting, so later ones are not evaluated.
                ' What counts as equal for each sub-setting is decided by that sub-type's Equals,
                ' and a Nothing on this side throws.
                If Not Me.Snmp.Equals(.Snmp) Then
                    Return False
                End If
                If Not Me.TcpipGeneral.Equals(.TcpipGeneral) Then
                    Return False
                End If
                If Not Me.Lpr.Equals(.Lpr) Then
                    Return False
                End If
                If Not Me.RawPort.Equals(.RawPort) Then
                    Return False
                End If
                If Not Me.Ipp.Equals(.Ipp) Then
                    Return False
                End If
                If Not Me.FtpClient.Equals(.FtpClient) Then
                    Return False
                End If
                If Not Me.Http.Equals(.Http) Then
                    Return False
                End If
                If Not Me.MailSend.Equals(.MailSend) Then
                    Return False
                End If
                If Not Me.MailReceive.Equals(.MailReceive) Then
                    Return False
                End If
                If Not Me.Slp.Equals(.Slp) Then
                    Return False
                End If
                If Not Me.Ldap.Equals(.Ldap) Then
                    Return False
                End If
                If Not Me.Ssl.Equals(.Ssl) Then
                    Return False
                End If
                If Not Me.WindowsNetwork.Equals(.WindowsNetwork) Then
                    Return False
                End If
                If Not Me.Ftpd.Equals(.Ftpd) Then
                    Return False
                End If
                If Not Me.OpenApiSetting.Equals(.OpenApiSetting) Then
                    Return False
                End If
                If Not Me.IPFiltering.Equals(.IPFiltering) Then
                    Return False
                End If
                If Not Me.Ntp.Equals(.Ntp) Then
                    Return False
                End If
                If Not Me.TcpSocket.Equals(.TcpSocket) Then
                    Return False
                End If
                If Not Me.Bonjour.Equals(.Bonjour) Then
                    Return False
                End If
                If Not Me.NetworkFax.Equals(.NetworkFax) Then
                    Return False
                End If
                If Not Me.MailReceiveSmtp.Equals(.MailReceiveSmtp) Then
                    Return False
                End If
                If Not Me.Smime.Equals(.Smime) Then
                    Return False
                End If
                If Not Me.WebService.Equals(.WebService) Then
                    Return False
                End If
                If Not Me.WebDav.Equals(.WebDav) Then
                    Return False
                End If
                If Not Me.WebDavSever.Equals(.WebDavSever) Then
                    Return False
                End If
                If Not Me.Ieee8021x.Equals(.Ieee8021x) Then
                    Return False
                End If
                If Not Me.CertificateVerification.Equals(.CertificateVerification) Then
                    Return False
                End If
                If Not Me.BmlinksSetting.Equals(.BmlinksSetting) Then
                    Return False
                End If
                ' The SSDP setting takes part in the comparison like any other, so two objects
                ' differing only there compare as unequal.
                If Not Me.SsdpSetting.Equals(.SsdpSetting) Then
                    Return False
                End If
                If Not Me.DeviceFaxSetting.Equals(.DeviceFaxSetting) Then
                    Return False
                End If
                If Not Me.SingleSignOnDomain.Equals(.SingleSignOnDomain) Then
                    Return False
                End If
                If Not Me.SingleSignOnService.Equals(.SingleSignOnService) Then
                    Return False
                End If
                If Not Me.AndroidPanel.Equals(.AndroidPanel) Then
                    Return False
                End If
                ' String.Equals compares ordinally and case-sensitively, so "True" and "true"
                ' count as different. A Nothing argument yields False, while Nothing on this side
                ' throws.
                If Not Me.PswcEnable.Equals(.PswcEnable) Then
                    Return False
                End If
            End With
            ' Reached only when all 33 sub-settings and PswcEnable matched. Two freshly built
            ' instances reach here as long as each sub-type's Equals treats its own defaults as
            ' equal.
            Return True
        End Function

    End Class
End Namespace
