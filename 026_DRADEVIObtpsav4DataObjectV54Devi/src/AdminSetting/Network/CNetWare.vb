' Holds the NetWare settings record, serialized as NetWare. Enable, authentication and IPX flags,
' frame type and print mode are text, and the PServer and NPrinter lists are nested objects. The
' constructor sets defaults. Copy builds a new instance and copies all seven members, passing the
' two lists through their own Copy. Equals compares the same seven members in order. Three
' XmlIgnore Boolean properties read the text flags through CBool and write them back as "True" or
' "False".
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' NetWare情報
    ''' </summary>
    <XmlType("NetWare")> _
    Public Class CNetWare
#Region "定数定義"
        ''' <summary>PServer List MAX</summary>
        Public Const PServerList_MAX As Integer = 1 '[XMLValue]PSMAX
        ''' <summary>NPrinter List MAX</summary>
        Public Const NPrinterList_MAX As Integer = 1 '[XMLValue]NPMAX

        ''' <summary>Frame type-auto</summary>
        Public Const FrameType_Auto As String = "Auto" '[XMLValue]Auto
        ''' <summary>Frame type-Ethernet802_3</summary>
        Public Const FrameType_Ethernet802_3 As String = "Ethernet802_3" '[XMLValue]802.3
        ''' <summary>Frame type-EthernetII</summary>
        Public Const FrameType_EthernetII As String = "EthernetII" '[XMLValue]Ethernet_II
        ''' <summary>Frame type-Ethernet802_2</summary>
        Public Const FrameType_Ethernet802_2 As String = "Ethernet802_2" '[XMLValue]802.2
        ''' <summary>Frame type-EthernetSnap</summary>
        Public Const FrameType_EthernetSnap As String = "EthernetSnap" '[XMLValue]Ethernet_SNAP
        ''' <summary>print Mode-PServer</summary>
        Public Const PrintMode_PServer As String = "PServer" '[XMLValue]PServer
        ''' <summary>print Mode-NPrinter</summary>
        Public Const PrintMode_NPrinter As String = "NPrinter" '[XMLValue]NPrinter

#End Region

#Region "メンバー変数定義"
        ''' <summary>
        ''' Enable, EnableAuthenticationSystem and EnableIpx hold Boolean text for CBool. FrameType
        ''' and PrintMode hold the FrameType_ and PrintMode_ constant texts, which their setters do
        ''' not check.
        ''' </summary>
        Private myEnable As String
        Private myFrameType As String
        Private myPrintMode As String
        Private myEnableAuthenticationSystem As String
        Private myEnableIpx As String
        Private myPServerList As CPServerList
        Private myNPrinterList As CNPrinterList
#End Region

#Region "To use for XML - Accessors"
        ''' <summary>Enable</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>Frame type</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property FrameType() As String
            Get
                Return myFrameType
            End Get
            Set(ByVal Value As String)
                myFrameType = Value
            End Set
        End Property
        ''' <summary>print Mode</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property PrintMode() As String
            Get
                Return myPrintMode
            End Get
            Set(ByVal Value As String)
                myPrintMode = Value
            End Set
        End Property
        ''' <summary>EnableAuthenticationSystem</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property EnableAuthenticationSystem() As String
            Get
                Return myEnableAuthenticationSystem
            End Get
            Set(ByVal Value As String)
                myEnableAuthenticationSystem = Value
            End Set
        End Property
        ''' <summary>Enable Ipx</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property EnableIpx() As String
            Get
                Return myEnableIpx
            End Get
            Set(ByVal Value As String)
                myEnableIpx = Value
            End Set
        End Property
        ''' <summary>PServerList</summary>
        ''' <value>.</value>
        Public Property PServerList() As CPServerList
            Get
                Return myPServerList
            End Get
            Set(ByVal Value As CPServerList)
                myPServerList = Value
            End Set
        End Property
        ''' <summary>NPrinterList</summary>
        ''' <value>.</value>
        Public Property NPrinterList() As CNPrinterList
            Get
                Return myNPrinterList
            End Get
            Set(ByVal Value As CNPrinterList)
                myNPrinterList = Value
            End Set
        End Property
#End Region

#Region "Function - Copy"
        ''' <summary>
        ''' The defaults are disabled, frame type Auto, print mode PServer, IPX off and the
        ''' authentication-system flag on. Both lists are created so Copy and Equals can dereference
        ''' them.
        ''' </summary>
        Public Sub New()
            Me.myEnable = "False"
            Me.myFrameType = FrameType_Auto
            Me.myPrintMode = PrintMode_PServer
            ' This assigns a Boolean to the String field, and the implicit conversion stores
            ' "True", so IsEnableAuthenticationSystem reads True on a new object.
            Me.myEnableAuthenticationSystem = True
            Me.myEnableIpx = CStr(False)
            Me.myPServerList = New CPServerList
            Me.myNPrinterList = New CNPrinterList
        End Sub
        ''' <summary>Copy</summary>
        ''' <returns>.</returns>
        ''' <remarks>Device.AdminSetting.Network.CNetWare</remarks>
        Public Function Copy() As CNetWare
            ' The lists pass through their own Copy. The five text members are assigned directly,
            ' which is enough because strings cannot change in place.
            Dim [myClass] As New CNetWare
            With [myClass]
                .Enable = Me.Enable
                .FrameType = Me.FrameType
                .PrintMode = Me.PrintMode
                .EnableAuthenticationSystem = Me.EnableAuthenticationSystem
                .EnableIpx = Me.EnableIpx
                .PServerList = Me.PServerList.Copy
                .NPrinterList = Me.NPrinterList.Copy
            End With
            Return [myClass]
        End Function
        ''' <summary>compares object.</summary>
        ''' <returns>.</returns>
        ''' <remarks>Device.AdminSetting.Network.CNetWare</remarks>
        Public Function Equals(ByVal objInfo As CNetWare) As Boolean
            ' Equals stops at the first differing member. For two objects that differ only in
            ' FrameType, "Auto" against "EthernetII", it returns False at the second check and
            ' never reaches the lists. A Nothing objInfo, or a Nothing member on Me, throws
            ' NullReferenceException.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.FrameType.Equals(.FrameType) = False Then Return False
                If Me.PrintMode.Equals(.PrintMode) = False Then Return False
                If Me.EnableAuthenticationSystem.Equals(.EnableAuthenticationSystem) = False Then Return False
                If Me.EnableIpx.Equals(.EnableIpx) = False Then Return False
                If Me.PServerList.Equals(.PServerList) = False Then Return False
                If Me.NPrinterList.Equals(.NPrinterList) = False Then Return False
            End With
            Return True
        End Function
#End Region

#Region "Property - Other"
        ''' <summary>
        ''' CBool accepts "True"/"False" in any letter case and also numeric text, where "0" is
        ''' False. Other text throws InvalidCastException. The setter's Boolean-to-String conversion
        ''' writes "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = Value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsEnableIpx() As Boolean
            Get
                Return CBool(Me.myEnableIpx)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnableIpx = Value
            End Set
        End Property
        ''' <summary>
        ''' The constructor seeds this flag with True. Assigning False stores "False", after which
        ''' Equals against a new object fails at the EnableAuthenticationSystem check.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableAuthenticationSystem() As Boolean
            Get
                Return CBool(Me.myEnableAuthenticationSystem)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnableAuthenticationSystem = Value
            End Set
        End Property

#End Region

    End Class
End Namespace
