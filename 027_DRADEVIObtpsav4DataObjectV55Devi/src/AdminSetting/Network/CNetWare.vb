' Holds the NetWare settings for XmlSerializer under the type name NetWare: enable flag, frame
' type, print mode, login authentication flag, IPX flag, and the PServer and NPrinter lists. The
' three flags are strings holding "True" or "False", each with a Boolean view marked XmlIgnore
' that converts through CBool and CStr. Copy and Equals cover the same seven properties and hand
' the two lists to their own Copy and Equals.
Imports System.Xml.Serialization
Namespace AdminSetting.Network

    ''' <summary> クラス                </summary>
    <System.Xml.Serialization.XmlType(TypeName:="NetWare")> _
    Public Class CNetWare

#Region "定数・変数定義"

        ''' <summary>最大登録数 </summary>
        Public Const PServerList_MAX As Integer = 1
        ''' <summary>フレームタイプ</summary>
        Public Const FrameType_Auto As String = "Auto"
        ''' <summary>
        ''' Frame-type values for FrameType, which starts as Auto. The setter does not limit the
        ''' field to these values.
        ''' </summary>
        Public Const FrameType_Ethernet802_3 As String = "Ethernet802_3"
        Public Const FrameType_EthernetII As String = "EthernetII"
        Public Const FrameType_Ethernet802_2 As String = "Ethernet802_2"
        Public Const FrameType_EthernetSnap As String = "EthernetSnap"

        ''' <summary>プリントモード</summary>
        Public Const PrintMode_PServer As String = "PServer"
        ''' <summary>
        ''' Print-mode values for PrintMode, which starts as PServer; any other text is also
        ''' accepted.
        ''' </summary>
        Public Const PrintMode_NPrinter As String = "NPrinter"
        ''' <summary> 最大登録数 </summary>
        Public Const NPrinterList_MAX As Integer = 1

#End Region

#Region "プロパティの定義"
        ''' <summary>NetWare機能設定 </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property
        Public Property FrameType() As String
            Get
                Return Me.myFrameType
            End Get
            Set(ByVal Value As String)
                Me.myFrameType = Value
            End Set
        End Property
        Public Property PrintMode() As String
            Get
                Return Me.myPrintMode
            End Get
            Set(ByVal Value As String)
                Me.myPrintMode = Value
            End Set
        End Property
        Public Property EnableAuthenticationSystem() As String
            Get
                Return Me.myEnableAuthenticationSystem
            End Get
            Set(ByVal Value As String)
                Me.myEnableAuthenticationSystem = Value
            End Set
        End Property
        Public Property EnableIpx() As String
            Get
                Return Me.myEnableIpx
            End Get
            Set(ByVal Value As String)
                Me.myEnableIpx = Value
            End Set
        End Property
        ''' <summary>
        ''' PServerList_MAX and NPrinterList_MAX both set the limit at 1, but neither the setters
        ''' nor Copy check a list's count.
        ''' </summary>
        Public Property PServerList() As Parameter.CPServerList
            Get
                Return Me.myPServerList
            End Get
            Set(ByVal Value As Parameter.CPServerList)
                Me.myPServerList = Value
            End Set
        End Property

        Public Property NPrinterList() As Parameter.CNPrinterList
            Get
                Return Me.myNPrinterList
            End Get
            Set(ByVal Value As Parameter.CNPrinterList)
                Me.myNPrinterList = Value
            End Set
        End Property

#End Region

#Region "メンバー変数の定義"
        ''' <summary>Network機能設定 </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' CBool needs Enable to hold text such as "True" or "False"; other text like "On" makes
        ''' the getter throw InvalidCastException. The setter stores CStr of the value.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' A new object starts with Enable "False", FrameType Auto, PrintMode PServer,
        ''' authentication "True" and IPX "False".
        ''' </summary>
        Private myFrameType As String = FrameType_Auto
        ''' <summary>印刷モード(PServer/NPrinter)</summary>
        Private myPrintMode As String = PrintMode_PServer
        ''' <summary>ログイン認証設定(PSモード)</summary>
        Private myEnableAuthenticationSystem As String = CStr(True)
        ''' <summary>
        ''' Same conversion, here over EnableAuthenticationSystem, which starts as CStr(True), so a
        ''' new object reads True here.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableAuthenticationSystem() As Boolean
            Get
                Return CBool(Me.myEnableAuthenticationSystem)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnableAuthenticationSystem = CStr(value)
            End Set
        End Property

        ''' <summary>Ipx機能設定 </summary>
        Private myEnableIpx As String = CStr(False)
        ''' <summary>
        ''' Same conversion, here over EnableIpx, which starts as "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableIpx() As Boolean
            Get
                Return CBool(Me.myEnableIpx)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnableIpx = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Both lists exist from construction, so Copy and Equals can call into them unless a
        ''' caller assigns Nothing.
        ''' </summary>
        Private myPServerList As New Parameter.CPServerList
        Private myNPrinterList As New Parameter.CNPrinterList
#End Region

#Region "メソッド"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()

        End Sub

        Public Function Copy() As CNetWare
            ' Built through the setters; each list comes from its own Copy, so the new object does
            ' not share the lists.
            Dim newObj As New CNetWare
            With newObj
                .Enable = Me.Enable
                .FrameType = Me.FrameType
                .PrintMode = Me.PrintMode
                .EnableAuthenticationSystem = Me.EnableAuthenticationSystem
                .EnableIpx = Me.EnableIpx
                .PServerList = Me.PServerList.Copy
                .NPrinterList = Me.NPrinterList.Copy
            End With
            Return newObj
        End Function

        Public Function Equals(ByVal objInfo As CNetWare) As Boolean
            ' Returns False at the first differing value, with strings compared ordinally and
            ' case-sensitively; objInfo must not be Nothing. The Boolean views are not compared
            ' separately, since they read the same strings. Even so, "True" and "true" count as
            ' different here although CBool reads both as True.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.FrameType.Equals(.FrameType) Then Return False
                If Not Me.PrintMode.Equals(.PrintMode) Then Return False
                If Not Me.EnableAuthenticationSystem.Equals(.EnableAuthenticationSystem) Then Return False
                If Not Me.EnableIpx.Equals(.EnableIpx) Then Return False
                If Not Me.PServerList.Equals(.PServerList) Then Return False
                If Not Me.NPrinterList.Equals(.NPrinterList) Then Return False
            End With
            Return True
        End Function

#End Region


    End Class

End Namespace
