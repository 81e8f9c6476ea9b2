' Holds two sets of administrator device settings, and each set has a section-by-section Copy and
' a typed Equals. CDeviceDetailInfo groups six detail sections and CDeviceNetworkSetting groups
' twenty-seven network sections; each section sits in a private field behind a read/write
' property. Copy builds a new instance and fills every property with the result of calling Copy on
' the matching section of the source. Equals walks the same sections in declaration order with
' OrElse and returns False at the first section whose own Equals reports a difference. Every
' section starts as a new object except the detail Sensor, which starts as Nothing and is the only
' section that either method checks for Nothing.
Option Strict On
Option Explicit On

Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting
    ''' <summary>
    ''' Adminデバイス詳細情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceDetailInfo

#Region "フィールド"
        ''' <summary>
        ''' Created with New at construction, so a fresh instance already has a usable general-info
        ''' section that Copy and Equals can call into without a Nothing check; the loading,
        ''' controller, support-function and extension fields below work the same way.
        ''' </summary>
        Private myDeviceGeneralInfo As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo
        Private myLoadingOption As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.CLoadingOption
        Private myControllerInfList As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.CControllerInfList
        Private mySupportFunction As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.CSupportFunction
        ''' <summary>
        ''' Unlike the fields around it, this one has no New, so it stays Nothing until a caller
        ''' assigns Sensor; Copy and Equals treat Nothing here as a valid state rather than as an
        ''' error.
        ''' </summary>
        Private mySensor As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.CSensor
        Private myExtensionFunction As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.CExtensionFunction
#End Region

#Region "プロパティ"
        Public Property DeviceGeneralInfo() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo
            Get
                Return myDeviceGeneralInfo
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo)
                ' Replaces the section as a whole; this instance no longer refers to the previous
                ' object.
                myDeviceGeneralInfo = value
            End Set
        End Property

        Public Property LoadingOption() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.CLoadingOption
            Get
                Return myLoadingOption
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.CLoadingOption)
                ' Copy and Equals call this section's methods without a Nothing check, so it must
                ' hold an object whenever either of them runs.
                myLoadingOption = value
            End Set
        End Property

        Public Property ControllerInfList() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.CControllerInfList
            Get
                Return myControllerInfList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.CControllerInfList)
                ' The same rule applies here: assigning Nothing is accepted by the setter, but the
                ' section must be assigned again before Copy or Equals is called.
                myControllerInfList = value
            End Set
        End Property

        Public Property SupportFunction() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.CSupportFunction
            Get
                Return mySupportFunction
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.CSupportFunction)
                mySupportFunction = value
            End Set
        End Property

        ''' <summary>
        ''' This is the only detail section allowed to be Nothing, and both Copy and Equals handle
        ''' that case. Because the code compares it with IsNot Nothing, its type is a reference
        ''' type, so the getter hands out the live object and changes made through it change this
        ''' instance.
        ''' </summary>
        Public Property Sensor() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.CSensor
            Get
                Return mySensor
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.CSensor)
                mySensor = value
            End Set
        End Property

        ''' <summary>
        ''' This is the last section checked by Equals, so a difference here is found only after the
        ''' other five sections have compared equal.
        ''' </summary>
        Public Property ExtensionFunction() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.CExtensionFunction
            Get
                Return myExtensionFunction
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.CExtensionFunction)
                myExtensionFunction = value
            End Set
        End Property

#End Region

#Region "標準メソッド"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Adminデバイス詳細情報クラスコピーメソッド
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceDetailInfo
            ' New already fills five sections with fresh default objects. The assignments below
            ' replace them, so the copy's Sensor stays Nothing unless the source has one.
            Dim copyClass As New CDeviceDetailInfo

            With copyClass
                ' Each section supplies its own Copy, so how deep the result goes depends on that
                ' section's Copy and not on this method.
                .DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy
                .LoadingOption = Me.LoadingOption.Copy
                .ControllerInfList = Me.ControllerInfList.Copy
                .SupportFunction = Me.SupportFunction.Copy
                ' Guarded because Sensor may be Nothing. When the source Sensor is Nothing, the
                ' copy keeps the Nothing it got at construction, so calling Equals right after
                ' Copy still sees the Sensor states as matching.
                If Me.Sensor IsNot Nothing Then .Sensor = Me.Sensor.Copy
                .ExtensionFunction = Me.ExtensionFunction.Copy
            End With

            ' Each field of the result holds a section Copy result instead of the source's
            ' reference, so reassigning a property on the copy leaves the source unchanged.
            Return copyClass
        End Function

        ''' <summary>
        ''' Adminデバイス詳細情報クラスイコールメソッド
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
            ' objInfo must not be Nothing, since its members are read here. Because this is an
            ' Overloads with a CDeviceDetailInfo parameter, it is chosen only when the argument's
            ' static type is CDeviceDetailInfo; a call with an Object-typed argument goes to the
            ' inherited Object.Equals instead.
            With objInfo
                ' OrElse stops at the first True term. The two Sensor terms work together: the
                ' first is True when exactly one side is Nothing, and the second compares contents
                ' only when both sides exist. Example: Me.Sensor is Nothing and .Sensor is set, so
                ' (True <> False) = True and False is returned; when both are Nothing, both terms
                ' are False and Sensor counts as equal.
                If ((Me.DeviceGeneralInfo.Equals(.DeviceGeneralInfo) = False) OrElse _
                    (Me.LoadingOption.Equals(.LoadingOption) = False) OrElse _
                    (Me.ControllerInfList.Equals(.ControllerInfList) = False) OrElse _
                    (Me.SupportFunction.Equals(.SupportFunction) = False) OrElse _
                    ((Me.Sensor Is Nothing) <> (.Sensor Is Nothing)) OrElse _
                    (Me.Sensor IsNot Nothing AndAlso .Sensor IsNot Nothing AndAlso Me.Sensor.Equals(.Sensor) = False) OrElse _
                    (Me.ExtensionFunction.Equals(.ExtensionFunction) = False)) Then

                    ' Reached at the first section that differs; the sections after it are not
                    ' compared.
                    Return False
                End If
            End With

            ' Reached only when all six sections compared equal, with two Nothing Sensors counting
            ' as equal.
            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Groups the network-related admin sections. Unlike CDeviceDetailInfo, every field here is
    ''' created with New, so no section is Nothing on a fresh instance, and neither Copy nor Equals
    ''' checks for Nothing.
    ''' </summary>
    Public Class CDeviceNetworkSetting

#Region " フィールド "
        ''' <summary>
        ''' Field order here matches the order of the Copy assignments and the Equals terms. A new
        ''' section needs a field, a property, a Copy line and an Equals term before it takes part
        ''' in copying and comparison.
        ''' </summary>
        Private mySnmp As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CSnmp
        Private myTcpipGeneral As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CTcpipGeneral
        Private myLpr As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CLpr
        Private myRawPort As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CRawPort
        Private myIpp As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIpp
        Private myFtpClient As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CFtpClient
        Private myHttp As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CHttp
        Private myMailSend As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CMailSend
        Private myMailReceive As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CMailReceive
        Private mySlp As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CSlp
        Private myLdap As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CLdap
        Private mySsl As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CSsl
        Private myNetWare As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CNetWare
        Private myAppleTalk As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CAppleTalk
        Private myWindowsNetwork As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CWindowsNetwork
        Private myFtpd As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CFtpd
        Private myOpenApiSetting As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.COpenAPISetting
        Private myIPFiltering As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering
        Private myNtp As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CNtp
        Private myTcpSocket As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CTcpSocket
        Private myBonjour As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CBonjour
        Private myNetworkFax As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CNetworkFax
        Private myMailReceiveSmtp As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CMailReceiveSmtp
        Private mySmime As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CSmimeSetting
        Private myWebService As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CWebServiceSetting
        Private myWebDav As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CWebDavSetting
        ''' <summary>
        ''' This section's type lives in the Network.Parameter namespace rather than Network like
        ''' the others, and it is exposed through the WebDavSever property.
        ''' </summary>
        Private myWebDavServer As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CWebDavServerSetting
#End Region

#Region " プロパティ "
        ''' <summary>
        ''' Like every property in this class, the setter accepts any value, but Copy and Equals
        ''' call this section directly, so it must hold an object whenever either of them runs.
        ''' </summary>
        Public Property Snmp() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CSnmp
            Get
                Return mySnmp
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CSnmp)
                mySnmp = Value
            End Set
        End Property

        Public Property TcpipGeneral() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CTcpipGeneral
            Get
                Return myTcpipGeneral
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CTcpipGeneral)
                myTcpipGeneral = Value
            End Set
        End Property

        Public Property Lpr() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CLpr
            Get
                Return myLpr
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CLpr)
                myLpr = Value
            End Set
        End Property

        Public Property RawPort() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CRawPort
            Get
                Return myRawPort
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CRawPort)
                myRawPort = Value
            End Set
        End Property

        Public Property Ipp() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIpp
            Get
                Return myIpp
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIpp)
                myIpp = Value
            End Set
        End Property

        Public Property FtpClient() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CFtpClient
            Get
                Return myFtpClient
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CFtpClient)
                myFtpClient = Value
            End Set
        End Property

        Public Property Http() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CHttp
            Get
                Return myHttp
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CHttp)
                myHttp = Value
            End Set
        End Property

        Public Property MailSend() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CMailSend
            Get
                Return myMailSend
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CMailSend)
                myMailSend = Value
            End Set
        End Property

        Public Property MailReceive() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CMailReceive
            Get
                Return myMailReceive
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CMailReceive)
                myMailReceive = Value
            End Set
        End Property

        Public Property Slp() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CSlp
            Get
                Return mySlp
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CSlp)
                mySlp = Value
            End Set
        End Property

        Public Property Ldap() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CLdap
            Get
                Return myLdap
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CLdap)
                myLdap = Value
            End Set
        End Property

        Public Property Ssl() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CSsl
            Get
                Return mySsl
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CSsl)
                mySsl = Value
            End Set
        End Property

        Public Property NetWare() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CNetWare
            Get
                Return myNetWare
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CNetWare)
                myNetWare = Value
            End Set
        End Property

        Public Property AppleTalk() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CAppleTalk
            Get
                Return myAppleTalk
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CAppleTalk)
                myAppleTalk = Value
            End Set
        End Property

        Public Property WindowsNetwork() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CWindowsNetwork
            Get
                Return myWindowsNetwork
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CWindowsNetwork)
                myWindowsNetwork = Value
            End Set
        End Property

        Public Property Ftpd() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CFtpd
            Get
                Return myFtpd
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CFtpd)
                myFtpd = Value
            End Set
        End Property

        Public Property OpenApiSetting() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.COpenAPISetting
            Get
                Return myOpenApiSetting
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.COpenAPISetting)
                myOpenApiSetting = Value
            End Set
        End Property

        Public Property IPFiltering() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering
            Get
                Return myIPFiltering
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering)
                myIPFiltering = Value
            End Set
        End Property

        Public Property Ntp() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CNtp
            Get
                Return myNtp
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CNtp)
                myNtp = Value
            End Set
        End Property

        Public Property TcpSocket() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CTcpSocket
            Get
                Return myTcpSocket
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CTcpSocket)
                myTcpSocket = Value
            End Set
        End Property

        Public Property Bonjour() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CBonjour
            Get
                Return myBonjour
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CBonjour)
                myBonjour = Value
            End Set
        End Property

        Public Property NetworkFax() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CNetworkFax
            Get
                Return myNetworkFax
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CNetworkFax)
                myNetworkFax = Value
            End Set
        End Property

        Public Property MailReceiveSmtp() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CMailReceiveSmtp
            Get
                Return myMailReceiveSmtp
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CMailReceiveSmtp)
                myMailReceiveSmtp = Value
            End Set
        End Property

        Public Property Smime() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CSmimeSetting
            Get
                Return mySmime
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CSmimeSetting)
                mySmime = Value
            End Set
        End Property

        Public Property WebService() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CWebServiceSetting
            Get
                Return myWebService
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CWebServiceSetting)
                myWebService = Value
            End Set
        End Property

        ''' <summary>
        ''' XML serialization writes and reads this property as an element named WebDavSetting
        ''' rather than WebDav, so XML produced or consumed elsewhere must use that name; the other
        ''' properties carry no attribute and use their property names.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(ElementName:="WebDavSetting")> _
        Public Property WebDav() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CWebDavSetting
            Get
                Return myWebDav
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CWebDavSetting)
                myWebDav = Value
            End Set
        End Property
        ''' <summary>
        ''' Has no XmlElement attribute, so its serialized element name is the property name
        ''' WebDavSever itself; renaming the property would change the element name.
        ''' </summary>
        Public Property WebDavSever() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CWebDavServerSetting
            Get
                Return myWebDavServer
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CWebDavServerSetting)
                myWebDavServer = value
            End Set
        End Property

#End Region

#Region " メソッド "
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceNetworkSetting
            ' The constructor already creates all 27 sections, and each is replaced below by the
            ' Copy result of the matching source section.
            Dim copyClass As New CDeviceNetworkSetting

            With copyClass
                ' Every source section is read without a Nothing check, so a section set to
                ' Nothing on Me makes Copy fail at its line.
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
                ' This is the last assignment, and every field has a matching line above, so no
                ' section of the copy keeps the default object made by New.
                .WebDavSever = Me.WebDavSever.Copy
            End With

            ' Reassigning a section on the returned object does not touch the source, since each
            ' field now holds that section's own Copy result.
            Return copyClass
        End Function

        ''' <summary>
        ''' イコール
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDeviceNetworkSetting) As Boolean
            ' objInfo must not be Nothing. As in the detail class, this typed overload is used
            ' only for arguments whose static type is CDeviceNetworkSetting.
            With objInfo
                ' Terms follow field order, and OrElse stops at the first difference. For example,
                ' if only Ldap differs, the first ten sections compare equal, Ldap's Equals
                ' returns False, and the remaining sixteen Equals calls are skipped.
                If Me.Snmp.Equals(.Snmp) = False _
                OrElse Me.TcpipGeneral.Equals(.TcpipGeneral) = False _
                OrElse Me.Lpr.Equals(.Lpr) = False _
                OrElse Me.RawPort.Equals(.RawPort) = False _
                OrElse Me.Ipp.Equals(.Ipp) = False _
                OrElse Me.FtpClient.Equals(.FtpClient) = False _
                OrElse Me.Http.Equals(.Http) = False _
                OrElse Me.MailSend.Equals(.MailSend) = False _
                OrElse Me.MailReceive.Equals(.MailReceive) = False _
                OrElse Me.Slp.Equals(.Slp) = False _
                OrElse Me.Ldap.Equals(.Ldap) = False _
                OrElse Me.Ssl.Equals(.Ssl) = False _
                OrElse Me.NetWare.Equals(.NetWare) = False _
                OrElse Me.AppleTalk.Equals(.AppleTalk) = False _
                OrElse Me.WindowsNetwork.Equals(.WindowsNetwork) = False _
                OrElse Me.Ftpd.Equals(.Ftpd) = False _
                OrElse Me.OpenApiSetting.Equals(.OpenApiSetting) = False _
                OrElse Me.IPFiltering.Equals(.IPFiltering) = False _
                OrElse Me.Ntp.Equals(.Ntp) = False _
                OrElse Me.TcpSocket.Equals(.TcpSocket) = False _
                OrElse Me.Bonjour.Equals(.Bonjour) = False _
                OrElse Me.NetworkFax.Equals(.NetworkFax) = False _
                OrElse Me.MailReceiveSmtp.Equals(.MailReceiveSmtp) = False _
                OrElse Me.Smime.Equals(.Smime) = False _
                OrElse Me.WebService.Equals(.WebService) = False _
                OrElse Me.WebDav.Equals(.WebDav) = False _
                OrElse Me.WebDavSever.Equals(.WebDavSever) = False Then
                    ' A single differing section makes the whole setting unequal.
                    Return False
                End If
            End With

            ' Reached only after all 27 section comparisons returned True.
            Return True
        End Function
#End Region
    End Class
End Namespace
