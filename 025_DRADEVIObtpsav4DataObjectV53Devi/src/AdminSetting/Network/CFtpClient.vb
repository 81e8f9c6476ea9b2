' Holds the FTP client settings: an enable flag kept as text, a nested CFtpClientProxy, a timeout,
' a passive-mode value and a port number. The flag is also exposed as a Boolean through IsEnable,
' which converts between String and Boolean and is kept out of XML. Copy duplicates the proxy
' through its own Copy. Equals compares the five values in the order they are copied.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
#Region "CFtpClient (FtpClient)"
    ''' <summary>
    ''' ネットワーク-Protocol(Server)-FTPクライアント設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(TypeName:="FtpClient")> _
    Public Class CFtpClient

#Region "#Constructor"

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            '初期表示時の画面のデフォルト仕様
            Me.myEnable = "False"       'Enable/Disable
            ' Enable defaults to "False" so IsEnable works on a new instance. The other strings
            ' start empty, and the proxy is created so Copy and Equals can reach into it.
            Me.myProxy = New CFtpClientProxy
            Me.myTimeOut = ""
            Me.myPassiveMode = ""
            Me.myPortNo = ""
        End Sub

#End Region

#Region "#Variable"

        Private myEnable As String 'FTPクライアント利用可否(Enable/Disable)
        Private myProxy As CFtpClientProxy 'プロキシ設定
        Private myTimeOut As String 'Timeout
        Private myPassiveMode As String 'パッシブモード
        ''' <summary>
        ''' Kept as text, with no numeric check or range limit in this class.
        ''' </summary>
        Private myPortNo As String 'ポート番号

#End Region

#Region "#Property"

        ''' <summary>
        ''' FTPクライアント利用可否(Enable/Disable)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' プロキシ設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Proxy() As CFtpClientProxy
            Get
                Return Me.myProxy
            End Get
            Set(ByVal value As CFtpClientProxy)
                ' Accepts Nothing, but Copy and Equals then throw a NullReferenceException when
                ' they reach Proxy.
                Me.myProxy = value
            End Set
        End Property
        ''' <summary>
        ''' Timeout
        ''' </summary>
        ''' <remarks></remarks>
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property
        ''' <summary>
        ''' パッシブモード
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PassiveMode() As String
            Get
                Return Me.myPassiveMode
            End Get
            Set(ByVal value As String)
                Me.myPassiveMode = value
            End Set
        End Property
        ''' <summary>
        ''' ポート番号
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal value As String)
                Me.myPortNo = value
            End Set
        End Property

#End Region

#Region "#Method"
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFtpClient
            Dim cloneInfo As New CFtpClient
            With cloneInfo
                .Enable = Me.Enable
                ' A nested copy, so the clone does not share the proxy object with this instance.
                .Proxy = Me.Proxy.Copy()
                .TimeOut = Me.TimeOut
                .PassiveMode = Me.PassiveMode
                .PortNo = Me.PortNo
            End With
            Return cloneInfo
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CFtpClient) As Boolean
            With objInfo
                ' Ordinal, case-sensitive string comparison that returns False at the first
                ' mismatch. objInfo must not be Nothing.
                If Not (Me.Enable.Equals(.Enable)) Then Return (False)
                ' Whether two proxies match is decided by CFtpClientProxy.Equals. It runs only
                ' after Enable matched.
                If Not (Me.Proxy.Equals(.Proxy)) Then Return (False)
                If Not (Me.TimeOut.Equals(.TimeOut)) Then Return (False)
                If Not (Me.PassiveMode.Equals(.PassiveMode)) Then Return (False)
                If Not (Me.PortNo.Equals(.PortNo)) Then Return (False)
            End With
            Return True
        End Function

#End Region

#Region "Extension"

        ''' <summary>
        ''' FtpClient(True/False)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Implicit String-to-Boolean conversion: "True" or "False" in any letter case
                ' converts, but an empty string or "Enable" throws InvalidCastException.
                Return Me.myEnable
            End Get
            Set(ByVal value As Boolean)
                ' Stores "True" or "False", which the getter can convert back.
                Me.myEnable = value
            End Set
        End Property

#End Region

    End Class    '(p)FTPクライアント設定
#End Region    '(p)FTPクライアント設定
End Namespace
