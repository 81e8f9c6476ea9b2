' Holds a device's NetWare network settings as strings, so the object can round-trip through
' XmlSerializer under the namespace set on the class. Scalar options live in private fields behind
' public properties. The PServer and NPrinter lists are child objects, and this class's Copy and
' Equals call their own Copy and Equals. Three XmlIgnore Boolean properties read and write the
' same fields as Enable, EnableIpx and EnableAuthenticationSystem, converting with CBool and CStr.
' Each Boolean view and its string property therefore always share one stored value.
Imports System
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    '''NetWare設定用情報オブジェクト
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network")> _
    Public Class CNetWare

        '----メンバ変数------------------------------------------------------------------
        Private myEnable As String = "False"
        ''' <summary>
        ''' FrameType defaults to Auto. The setter accepts any string, so the FrameType_ constants
        ''' below list the expected values but do not enforce them.
        ''' </summary>
        Private myFrameType As String = FrameType_Auto
        Private myPrintMode As String = PrintMode_PServer
        ''' <summary>
        ''' Assigning the Boolean True to a String field converts it to the text "True", the same
        ''' text CStr writes, so IsEnableAuthenticationSystem reads it back as True. The next line
        ''' likewise stores "False".
        ''' </summary>
        Private myEnableAuthenticationSystem As String = True
        Private myEnableIpx As String = False
        ''' <summary>
        ''' Each new instance creates its own list objects, so two fresh objects never share a list.
        ''' </summary>
        Private myPServerList As New CPServerList
        Private myNPrinterList As New CNPrinterList

        '----定数------------------------------------------------------------------------
        Public Const PServerList_MAX As Integer = 1
        Public Const NPrinterList_MAX As Integer = 1

        ''' <summary>
        ''' These are the accepted spellings for FrameType. Equals compares them case-sensitively,
        ''' so store these exact strings.
        ''' </summary>
        Public Const FrameType_Auto As String = "Auto"
        Public Const FrameType_Ethernet802_3 As String = "Ethernet802_3"
        Public Const FrameType_EthernetII As String = "EthernetII"
        Public Const FrameType_Ethernet802_2 As String = "Ethernet802_2"
        Public Const FrameType_EthernetSnap As String = "EthernetSnap"

        ''' <summary>
        ''' These are the PrintMode values; a new object starts in PServer mode.
        ''' </summary>
        Public Const PrintMode_PServer As String = "PServer"
        Public Const PrintMode_NPrinter As String = "NPrinter"

        '----Public---------------------------------------------------------------------
        ''' <summary>
        ''' NetWareの使用可否
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' ネットワーク上でやり取りされるパケットのフレームタイプの設定
        ''' </summary>
        Public Property FrameType() As String
            Get
                Return myFrameType
            End Get
            Set(ByVal Value As String)
                myFrameType = Value
            End Set
        End Property

        ''' <summary>
        ''' 印刷モード
        ''' </summary>
        Public Property PrintMode() As String
            Get
                Return myPrintMode
            End Get
            Set(ByVal Value As String)
                myPrintMode = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー(ログオンID、パスワード)による認証を有効にする設定
        ''' </summary>
        Public Property EnableAuthenticationSystem() As String
            Get
                Return myEnableAuthenticationSystem
            End Get
            Set(ByVal Value As String)
                myEnableAuthenticationSystem = Value
            End Set
        End Property

        ''' <summary>
        ''' IPXを使用する設定
        ''' </summary>
        Public Property EnableIpx() As String
            Get
                Return myEnableIpx
            End Get
            Set(ByVal Value As String)
                myEnableIpx = Value
            End Set
        End Property

        ''' <summary>
        ''' PServer設定アイテムリスト
        ''' </summary>
        Public Property PServerList() As CPServerList
            Get
                Return myPServerList
            End Get
            Set(ByVal Value As CPServerList)
                myPServerList = Value
            End Set
        End Property

        ''' <summary>
        ''' NPrinter設定アイテムリスト
        ''' </summary>
        Public Property NPrinterList() As CNPrinterList
            Get
                Return myNPrinterList
            End Get
            Set(ByVal Value As CNPrinterList)
                myNPrinterList = Value
            End Set
        End Property

        '----Functions------------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        Public Function Copy() As CNetWare
            ' The strings can be shared because .NET strings are immutable. The two lists are
            ' passed to their own Copy methods instead of being assigned by reference.
            Dim ret As New CNetWare
            With ret
                .Enable = Enable
                .FrameType = FrameType
                .PrintMode = PrintMode
                .EnableAuthenticationSystem = EnableAuthenticationSystem
                .EnableIpx = EnableIpx
                .PServerList = PServerList.Copy
                .NPrinterList = NPrinterList.Copy

            End With
            Return ret
        End Function

        ''' <summary>
        ''' オブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo">このオブジェクトと比較するオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CNetWare) As Boolean
            ' Compares field by field and returns False at the first difference. String.Equals is
            ' ordinal and case-sensitive, so "True" and "true" count as different. A Nothing
            ' argument, or a Nothing string on this side, raises NullReferenceException instead of
            ' returning False. This Overloads version is chosen only when the argument is typed
            ' CNetWare; a call through an Object reference uses Object.Equals.
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If FrameType.Equals(.FrameType) = False Then Return False
                If PrintMode.Equals(.PrintMode) = False Then Return False
                If EnableAuthenticationSystem.Equals(.EnableAuthenticationSystem) = False Then Return False
                If EnableIpx.Equals(.EnableIpx) = False Then Return False
                If PServerList.Equals(.PServerList) = False Then Return False
                If NPrinterList.Equals(.NPrinterList) = False Then Return False

            End With

            Return True
        End Function

        ''' <summary>
        ''' 使用可否
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case, or numeric text; any other stored
                ' text throws InvalidCastException here. Writing True stores "True" via CStr, the
                ' same form the string property uses.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' IPX使用可否
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableIpx() As Boolean
            Get
                ' Uses the same conversion as IsEnable, over the field behind EnableIpx.
                Return CBool(myEnableIpx)
            End Get
            Set(ByVal Value As Boolean)
                myEnableIpx = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' ユーザー認証使用可否
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableAuthenticationSystem() As Boolean
            Get
                ' Uses the same conversion again, over the field behind
                ' EnableAuthenticationSystem, which starts as "True".
                Return CBool(myEnableAuthenticationSystem)
            End Get
            Set(ByVal Value As Boolean)
                myEnableAuthenticationSystem = CStr(Value)
            End Set
        End Property

    End Class

End Namespace
