' Holds NetWare network settings for XML serialization: an enable flag, frame type, print mode,
' and the authentication and IPX flags, all as strings. It also holds one PServer list and one
' NPrinter list as Parameter objects created up front. Boolean views marked XmlIgnore convert
' three of the string flags with CBool and CStr. Copy and Equals walk the same seven values,
' handling the two lists through their own Copy and Equals.
Imports System.Xml.Serialization
Namespace AdminSetting.Network

    ''' <summary>
    ''' NetWareデータクラス
    ''' </summary>
    <XmlType(TypeName := "NetWare")> Public Class CNetWare

        ''' <summary>PServerListの最大数</summary>
        Public Const PServerList_MAX As Int32 = 1
        ''' <summary>NPrinterListの最大数</summary>
        Public Const NPrinterList_MAX As Int32 = 1

        ''' <summary>FrameTypeタイプ定数(自動選択)</summary>
        Public Const FrameType_Auto As String = "Auto"
        ''' <summary>FrameTypeタイプ定数(Ethernet802_3)</summary>
        Public Const FrameType_Ethernet802_3 As String = "Ethernet802_3"
        ''' <summary>FrameTypeタイプ定数(EthernetII)</summary>
        Public Const FrameType_EthernetII As String = "EthernetII"
        ''' <summary>FrameTypeタイプ定数(Ethernet802_2)</summary>
        Public Const FrameType_Ethernet802_2 As String = "Ethernet802_2"
        ''' <summary>FrameTypeタイプ定数(EthernetSnap)</summary>
        Public Const FrameType_EthernetSnap As String = "EthernetSnap"

        ''' <summary>PrintModeタイプ定数(PServerとして印刷)</summary>
        Public Const PrintMode_PServer As String = "PServer"
        ''' <summary>PrintModeタイプ定数(NPrinterとして印刷)</summary>
        Public Const PrintMode_NPrinter As String = "NPrinter"

        ''' <summary>
        ''' The field holds "True" or "False" text. IsEnable parses it with CBool, so any other text
        ''' makes that getter throw InvalidCastException.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>各Info属性が必要かを取得・設定します</summary>
        ''' <value>>true:必要 false:不要</value>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' The field defaults to FrameType_Auto. The expected values are the FrameType_ constants,
        ''' but the setter accepts any string.
        ''' </summary>
        Private myFrameType As String = FrameType_Auto
        ''' <summary>フレームタイプ</summary>
        Public Property FrameType() As String
            Get
                Return myFrameType
            End Get
            Set(ByVal Value As String)
                myFrameType = Value
            End Set
        End Property

        ''' <summary>
        ''' The field defaults to PrintMode_PServer, and PrintMode_NPrinter is the other declared
        ''' choice. Equals compares the text case-sensitively.
        ''' </summary>
        Private myPrintMode As String = PrintMode_PServer
        ''' <summary>プリントモード</summary>
        Public Property PrintMode() As String
            Get
                Return myPrintMode
            End Get
            Set(ByVal Value As String)
                myPrintMode = Value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the other flags, this one starts as CStr(True), which is "True", so the
        ''' authentication system is enabled in a new instance.
        ''' </summary>
        Private myEnableAuthenticationSystem As String = CStr(True)
        ''' <summary>認証システムの利用可否</summary>
        Public Property EnableAuthenticationSystem() As String
            Get
                Return myEnableAuthenticationSystem
            End Get
            Set(ByVal Value As String)
                myEnableAuthenticationSystem = Value
            End Set
        End Property

        ''' <summary>
        ''' The field starts as "False" and is read by IsEnableIpx through CBool, so it must stay
        ''' parseable Boolean text.
        ''' </summary>
        Private myEnableIpx As String = CStr(False)
        ''' <summary>IPX/SPXプロトコルの利用可否</summary>
        Public Property EnableIpx() As String
            Get
                Return myEnableIpx
            End Get
            Set(ByVal Value As String)
                myEnableIpx = Value
            End Set
        End Property

        ''' <summary>
        ''' PServerList_MAX declares a limit of one entry, but this property does not check it.
        ''' </summary>
        Private myPServerList As New Parameter.CPServerList
        ''' <summary>PServerListを取得・設定します</summary>
        ''' <value>PServerList</value>
        ''' <returns>PServerList</returns>
        ''' <remarks>PServerListは最大１つです。</remarks>
        Public Property PServerList() As Parameter.CPServerList
            Get
                Return myPServerList
            End Get
            Set(ByVal Value As Parameter.CPServerList)
                myPServerList = Value
            End Set
        End Property


        ''' <summary>
        ''' NPrinterList_MAX declares a limit of one entry, and nothing in this class enforces it.
        ''' </summary>
        Private myNPrinterList As New Parameter.CNPrinterList
        ''' <summary>NPrinterListを取得・設定します</summary>
        ''' <value>NPrinterList</value>
        ''' <returns>NPrinterList</returns>
        ''' <remarks>NPrinterListは最大１つです。</remarks>
        Public Property NPrinterList() As Parameter.CNPrinterList
            Get
                Return myNPrinterList
            End Get
            Set(ByVal Value As Parameter.CNPrinterList)
                myNPrinterList = Value
            End Set
        End Property

        ''' <summary>
        ''' データのコピーを行います
        ''' </summary>
        ''' <returns>コピーされたデータ</returns>
        ''' <remarks>各変数のコピーはに各プロパティで行います。</remarks>
        Public Function Copy() As CNetWare
            ' The constructor creates fresh lists, which the With block then replaces with copies
            ' taken from this instance's lists. The strings are immutable and are shared.
            Dim objNew As New CNetWare()

            With objNew
                .Enable = Me.Enable
                .FrameType = Me.FrameType
                .PrintMode = Me.PrintMode
                .EnableAuthenticationSystem = Me.EnableAuthenticationSystem
                .EnableIpx = Me.EnableIpx
                .PServerList = Me.PServerList.Copy()
                .NPrinterList = Me.NPrinterList.Copy()
            End With

            Return objNew
        End Function

        ''' <summary>
        ''' データの比較を行います
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True(一致) / False(不一致)</returns>
        ''' <remarks>各変数の比較をに各プロパティで行います。</remarks>
        Public Overloads Function Equals(ByVal objInfo As CNetWare) As Boolean
            ' objInfo must not be Nothing. This instance's string properties must not be Nothing
            ' either, since Equals is called on them. String comparison is ordinal and
            ' case-sensitive, and OrElse stops at the first mismatch.
            With objInfo
                If Enable.Equals(.Enable) = False _
                        OrElse FrameType.Equals(.FrameType) = False _
                        OrElse PrintMode.Equals(.PrintMode) = False _
                        OrElse EnableAuthenticationSystem.Equals(.EnableAuthenticationSystem) = False _
                        OrElse EnableIpx.Equals(.EnableIpx) = False _
                        OrElse PServerList.Equals(.PServerList) = False _
                        OrElse NPrinterList.Equals(.NPrinterList) = False Then
                    Return False
                End If
            End With

            Return True

        End Function

        ''' <summary>
        ''' 各Info属性が必要かを取得・設定します
        ''' </summary>
        ''' <value>>true:必要 false:不要</value>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' CBool reads "True" or "False" in any case, and the setter's CStr writes back
                ' exactly "True" or "False".
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' IPX/SPXプロトコルを利用するかを取得・設定します
        ''' </summary>
        ''' <value>>true:する false:しない</value>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsEnableIpx() As Boolean
            Get
                ' An empty EnableIpx string makes this getter throw InvalidCastException.
                Return CBool(myEnableIpx)
            End Get
            Set(ByVal Value As Boolean)
                myEnableIpx = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' 認証システムの利用可否を取得・設定します
        ''' </summary>
        ''' <value>>true:利用する false:利用しない</value>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsEnableAuthenticationSystem() As Boolean
            Get
                ' This follows the same conversion rule; because the default is "True", a new
                ' instance reads True here.
                Return CBool(myEnableAuthenticationSystem)
            End Get
            Set(ByVal Value As Boolean)
                myEnableAuthenticationSystem = CStr(Value)
            End Set
        End Property
    End Class

End Namespace
