' Holds FTP client settings as four strings and a nested proxy object, for XML serialization under
' the type name FtpClient. The Imports line lets CFtpClientProxy be named without its namespace.
' Enable holds Boolean text, and IsEnable, which is excluded from the XML, converts it with CType.
' Copy clones the proxy through its own Copy, and Equals compares all five properties in order.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' Ftp Clientコントロールハンドル
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="FtpClient")> _
    Public Class CFtpClient

#Region "Public Property"

        ''' <summary>
        ''' Boolean text with a default of "False", which keeps IsEnable parseable on a new
        ''' instance.
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        ''' Ftp Clientの設定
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
        ''' Must stay non-null, since Copy and Equals call members on it.
        ''' </summary>
        Private myProxy As CFtpClientProxy
        ''' <summary>
        ''' プロキシ設定
        ''' </summary>
        Public Property Proxy() As CFtpClientProxy
            Get
                Return myProxy
            End Get
            Set(ByVal Value As CFtpClientProxy)
                myProxy = Value
            End Set
        End Property

        ''' <summary>
        ''' Free text with a default of "".
        ''' </summary>
        Private myTimeOut As String
        ''' <summary>
        ''' タイムアウト
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' Free text with a default of "". It has no On/Off wrapper.
        ''' </summary>
        Private myPassiveMode As String
        ''' <summary>
        ''' PassiveMode
        ''' </summary>
        Public Property PassiveMode() As String
            Get
                Return myPassiveMode
            End Get
            Set(ByVal Value As String)
                myPassiveMode = Value
            End Set
        End Property

        ''' <summary>
        ''' Port kept as text with a default of "", so there is no number check.
        ''' </summary>
        Private myPortNo As String
        ''' <summary>
        ''' ポートNo
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

#End Region

#Region "Public function"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
            ' A proxy object is created per instance, so new clients do not share one.
            myEnable = "False"
            myProxy = New CFtpClientProxy
            myTimeOut = ""
            myPassiveMode = ""
            myPortNo = ""
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CFtpClient
            Copy = New CFtpClient
            With Copy
                .Enable = Me.Enable
                ' Cloned through the proxy type's Copy rather than sharing the reference.
                .Proxy = Me.Proxy.Copy
                .TimeOut = Me.TimeOut
                .PassiveMode = Me.PassiveMode
                .PortNo = Me.PortNo
            End With
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較元</param>
        Public Overloads Function Equals(ByVal objInfo As CFtpClient) As Boolean
            ' objInfo must not be Nothing. Comparisons are ordinal and stop at the first
            ' difference.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                ' The proxy is compared through its own Equals, second in the order.
                If Me.Proxy.Equals(.Proxy) = False Then Return False
                If Me.TimeOut.Equals(.TimeOut) = False Then Return False
                If Me.PassiveMode.Equals(.PassiveMode) = False Then Return False
                If Me.PortNo.Equals(.PortNo) = False Then Return False
            End With
            ' True only after all five properties matched.
            Return True
        End Function

#End Region

#Region "Compatible"

        ''' <summary>
        ''' [Only for compatibility]Booleanとして取り扱うために追加
        ''' </summary>
        ''' <remarks>Compatible</remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Throws InvalidCastException if Enable holds text CType cannot read as Boolean,
                ' such as "" or "On".
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False".
                myEnable = CType(Value, String)
            End Set
        End Property

#End Region

    End Class

End Namespace
