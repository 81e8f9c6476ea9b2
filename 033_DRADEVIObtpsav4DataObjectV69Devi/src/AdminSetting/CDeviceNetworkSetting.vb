' Holds a device's network administration settings, with each protocol or service group kept in
' its own settings object. Copy builds a new instance and fills every group with the result of
' that group's own Copy. Equals walks the same groups in the same order, calling each group's
' Equals, and stops at the first difference. PswcEnable is left out of XML serialization but is
' still copied and compared like the other members.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter

Namespace AdminSetting
    ''' <summary>
    ''' Any property added here must also be added to both Copy and Equals. Otherwise a copy keeps
    ''' the new property's constructor default instead of the source value, and Equals ignores
    ''' differences in it.
    ''' </summary>
    Public Class CDeviceNetworkSetting
        ''' <summary>
        ''' Every group is created with New when the object is built, so a fresh instance has no
        ''' Nothing members. Copy and Equals dereference each property without a check, so assigning
        ''' Nothing to one makes both methods throw NullReferenceException.
        ''' </summary>
        Public Property Snmp As New CSnmp
        Public Property TcpipGeneral As New CTcpipGeneral
        Public Property Lpr As New CLpr
        Public Property RawPort As New CRawPort
        Public Property Ipp As New CIpp
        Public Property FtpClient As New CFtpClient
        Public Property Http As New CHttp
        Public Property MailSend As New CMailSend
        Public Property MailReceive As New CMailReceive
        Public Property Slp As New CSlp
        Public Property Ldap As New CLdap
        Public Property Ssl As New CSsl
        Public Property WindowsNetwork As New CWindowsNetwork
        Public Property Ftpd As New CFtpd
        Public Property OpenApiSetting As New COpenAPISetting
        Public Property IPFiltering As New CIPFiltering
        Public Property Ntp As New CNtp
        Public Property TcpSocket As New CTcpSocket
        Public Property Bonjour As New CBonjour
        Public Property NetworkFax As New CNetworkFax
        Public Property MailReceiveSmtp As New CMailReceiveSmtp
        Public Property Smime As New CSmimeSetting
        Public Property WebService As New CWebServiceSetting
        '--------------------------------------------------------------------------------
        ' 2012/11/08 Add Start
        ' [ValueType_WebDAV]対応
        ' 機能名称：例＞No.106
        '--------------------------------------------------------------------------------
        '------------------------------------------------------------------------------------------
        ' No.106 機能名称   ：Web に公開(WebDav)のスキーマ変更
        ' 編集内容(開発SCR)：2012/02/24
        '------------------------------------------------------------------------------------------
        <System.Xml.Serialization.XmlElement(ElementName:="WebDavSetting")>
        Public Property WebDav As New CWebDavSetting
        ''' <summary>
        ''' The property name WebDavSever is used as it stands. It has no XmlElement attribute, so
        ''' the XML element name follows the property name, and renaming it would change the
        ''' serialized form. WebDav above is mapped to the element WebDavSetting instead.
        ''' </summary>
        Public Property WebDavSever As New CWebDavServerSetting
        '------------------------------------------------------------------------------------------
        ' No.106 終了
        '------------------------------------------------------------------------------------------
        ' 2012/11/08 Add End
        Public Property Ieee8021x As New CIeee8021x
        Public Property CertificateVerification As New CCertificateVerification
        Public Property BmlinksSetting As New CBmlinksSetting
        Public Property SsdpSetting As New CSsdpSetting
        ''' <summary>
        ''' The explicit As-type-equals-New form behaves the same as As New on the other lines, so
        ''' this group is also never Nothing on a new instance.
        ''' </summary>
        Public Property DeviceFaxSetting As CDeviceFaxSetting = New CDeviceFaxSetting
        Public Property SingleSignOnDomain As New CSingleSignOnDomain
        Public Property SingleSignOnService As New CSingleSignOnService
        Public Property AndroidPanel As New CAndroidPanel
        ''' <summary>
        ''' XmlSerializer neither writes nor reads this property. A deserialized object therefore
        ''' always ends up with the initializer value "true", whatever value the object had when it
        ''' was serialized.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property PswcEnable As String = "true"

        ''' <summary>
        ''' The result is a separate CDeviceNetworkSetting whose group references come from each
        ''' group's Copy. What each group's Copy duplicates is decided by that group's own class.
        ''' </summary>
        Public Function Copy() As CDeviceNetworkSetting
            ' The constructor has already created a default object for every group. The With block
            ' below then replaces each one, so the defaults are built only to be discarded.
            Dim objInfo As CDeviceNetworkSetting = New CDeviceNetworkSetting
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
                '--------------------------------------------------------------------------------
                ' 2012/11/08 Add Start
                ' [ValueType_WebDAV]対応
                ' 機能名称：例＞No.106
                '--------------------------------------------------------------------------------
                '------------------------------------------------------------------------------------------
                ' No.106 機能名称   ：Web に公開(WebDav)のスキーマ変更
                ' 編集内容(開発SCR)：2012/02/24
                '------------------------------------------------------------------------------------------
                .WebDav = Me.WebDav.Copy
                ' This follows the same per-group pattern as the rest of Copy, applied to the
                ' WebDav server group under its existing property name.
                .WebDavSever = Me.WebDavSever.Copy
                '------------------------------------------------------------------------------------------
                ' No.106 終了
                '------------------------------------------------------------------------------------------
                ' 2012/11/08 Add End
                .Ieee8021x = Me.Ieee8021x.Copy
                .CertificateVerification = Me.CertificateVerification.Copy
                .BmlinksSetting = Me.BmlinksSetting.Copy
                .SsdpSetting = Me.SsdpSetting.Copy
                .DeviceFaxSetting = Me.DeviceFaxSetting.Copy
                .SingleSignOnDomain = Me.SingleSignOnDomain.Copy
                .SingleSignOnService = Me.SingleSignOnService.Copy
                .AndroidPanel = Me.AndroidPanel.Copy
                ' Strings are immutable in .NET, so sharing the reference lets the copy and the
                ' source change this value independently through reassignment.
                .PswcEnable = Me.PswcEnable
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' This overload takes the concrete type, so it is used only when the argument is
        ''' statically typed as CDeviceNetworkSetting. A call through an Object-typed reference
        ''' selects a different Equals.
        ''' </summary>
        Public Function Equals(objInfo As CDeviceNetworkSetting) As Boolean
            ' objInfo must not be Nothing; reading .Snmp from Nothing inside the With block throws
            ' before any comparison happens.
            With objInfo
                ' Each check returns False as soon as one group differs, so groups after the first
                ' mismatch are never compared. Each comparison uses the group class's own Equals,
                ' with the argument taken from objInfo.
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
                '--------------------------------------------------------------------------------
                ' 2012/11/08 Add Start
                ' [ValueType_WebDAV]対応
                ' 機能名称：例＞No.106
                '--------------------------------------------------------------------------------
                '------------------------------------------------------------------------------------------
                ' No.106 機能名称   ：Web に公開(WebDav)のスキーマ変更
                ' 編集内容(開発SCR)：2012/02/24
                '------------------------------------------------------------------------------------------
                If Not Me.WebDav.Equals(.WebDav) Then
                    Return False
                End If
                ' Both WebDav groups are compared in the same position they hold in Copy. This
                ' keeps the two member lists easy to check against each other.
                If Not Me.WebDavSever.Equals(.WebDavSever) Then
                    Return False
                End If
                '------------------------------------------------------------------------------------------
                ' No.106 終了
                '------------------------------------------------------------------------------------------
                ' 2012/11/08 Add End
                If Not Me.Ieee8021x.Equals(.Ieee8021x) Then
                    Return False
                End If
                If Not Me.CertificateVerification.Equals(.CertificateVerification) Then
                    Return False
                End If
                If Not Me.BmlinksSetting.Equals(.BmlinksSetting) Then
                    Return False
                End If
                If Not Me.SsdpSetting.Equals(.SsdpSetting) Then
                    Return False
                End If
                ' DeviceFaxSetting is compared through its own Equals, just like the other groups.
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
                ' String.Equals here is ordinal and case-sensitive. For example, "true" against
                ' "True" returns False even though both could be read as the same flag. If
                ' Me.PswcEnable is Nothing, the call throws instead of returning False.
                If Not Me.PswcEnable.Equals(.PswcEnable) Then
                    Return False
                End If
            End With
            ' Reached only when every property checked above matched.
            Return True
        End Function
    End Class
End Namespace
