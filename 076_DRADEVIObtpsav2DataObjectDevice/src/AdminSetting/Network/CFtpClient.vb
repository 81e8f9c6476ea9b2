' Describes the FTP client settings: an enable flag defaulting to "False", a nested proxy object,
' and timeout, passive-mode and port values kept as text that default to "". Copy assigns the
' strings and takes the proxy from its own Copy. The typed Equals checks the members in the order
' enable, proxy, timeout, passive mode, port, and returns False at the first mismatch. IsEnable
' gives a Boolean view of the enable text only and is left out of XML serialization.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' [FTP Client]プロトコール情報
    ''' </summary>
    ''' <remarks>[FTP Client]機種能力用</remarks>
    <XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.Network")> _
    Public Class CFtpClient

#Region "Define"
        ''' <summary>プロキシー情報設定</summary>
        Private myProxy As Parameter.CFtpClientProxy
#End Region

#Region "Method"
        Public Function Copy() As CFtpClient
            Dim newObj As New CFtpClient
            With newObj
                .Enable = Me.Enable
                ' The proxy is duplicated through its own Copy, so the new instance does not share
                ' this proxy object.
                .Proxy = Me.Proxy.Copy()
                .TimeOut = Me.TimeOut
                .PassiveMode = Me.PassiveMode
                .PortNo = Me.PortNo
            End With
            Copy = newObj
        End Function

        ''' <summary>
        ''' Typed overload, so it runs only for a CFtpClient argument; objInfo and every string
        ''' member must be non-Nothing for the calls inside to run.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CFtpClient) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                ' The proxy comparison is delegated to the proxy type's Equals; the order of these
                ' checks decides only which mismatch ends the method first.
                If Not Proxy.Equals(.Proxy) Then Return False
                If Not TimeOut.Equals(.TimeOut) Then Return False
                If Not PassiveMode.Equals(.PassiveMode) Then Return False
                ' The port is compared as text, so "21" and "021" count as different even though
                ' they name the same number.
                If Not PortNo.Equals(.PortNo) Then Return False
            End With
            Equals = True
        End Function
#End Region

#Region "Constructor"
        Public Sub New()
            ' Creates the proxy so that Copy and Equals find a non-Nothing object on a new
            ' instance.
            myProxy = New Parameter.CFtpClientProxy
        End Sub
#End Region

#Region "Property"
        ''' <summary>[FTP Client]有効状態を設定</summary>
        Private myEnable As String = "False"
        ''' <summary>タイムアウト</summary>
        Private myTimeOut As String = ""
        ''' <summary>パッシブモード(false:無効/true:有効)</summary>
        Private myPassiveMode As String = ""
        ''' <summary>ポート番号</summary>
        Private myPortNo As String = ""


        ''' <summary>
        ''' [FTP Client]有効状態を設定
        ''' </summary>
        ''' <value>有効状態</value>
        ''' <returns>有効状態</returns>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>プロキシー情報設定</summary>
        ''' <value>プロキシー情報</value>
        ''' <returns>プロキシー情報</returns>
        Public Property Proxy() As Parameter.CFtpClientProxy
            Get
                Return myProxy
            End Get
            Set(ByVal Value As Parameter.CFtpClientProxy)
                myProxy = Value
            End Set
        End Property

        ''' <summary>
        ''' タイムアウト
        ''' </summary>
        ''' <value>タイムアウト</value>
        ''' <returns>タイムアウト</returns>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' パッシブモード(false:無効/true:有効)
        ''' </summary>
        ''' <value>パッシブモード</value>
        ''' <returns>パッシブモード</returns>
        Public Property PassiveMode() As String
            Get
                ' Unlike Enable, passive mode has no Boolean wrapper and defaults to "" rather
                ' than "False", so code converting it to Boolean must handle the empty case
                ' itself.
                Return myPassiveMode
            End Get
            Set(ByVal Value As String)
                myPassiveMode = Value
            End Set
        End Property

        ''' <summary>
        ''' ポート番号
        ''' </summary>
        ''' <value>ポート番号</value>
        ''' <returns>ポート番号</returns>
        Public Property PortNo() As String
            Get
                ' Stored as text with no range or format check.
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
#End Region

#Region "非公開プロパティ"
        ''' <summary>
        ''' [FTP Client]有効状態を設定
        ''' </summary>
        ''' <value>有効状態</value>
        ''' <returns>有効状態</returns>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' CType accepts "True"/"False" in any case or numeric text; any other text raises
                ' InvalidCastException. With the "False" default it returns False.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CType(Value, String)
            End Set
        End Property

#End Region

    End Class
End Namespace
