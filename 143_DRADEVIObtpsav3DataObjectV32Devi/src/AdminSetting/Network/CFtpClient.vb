' Holds FTP client settings: a use setting, timeout, passive mode and passive port as strings,
' plus a Parameter.CFtpClientProxy composite. The constructor sets Enable to "False", the other
' strings to empty and creates a proxy object, so Copy and Equals can call into every field. Copy
' assigns the strings and gets the proxy through its own Copy method. Equals checks Enable, then
' the proxy through its Equals method, then the remaining strings. IsEnable presents Enable as a
' Boolean and is left out of XML serialization.
Namespace AdminSetting.Network
    ''' <summary>
    ''' DeviceSpecific.Setting.Network.FtpClient情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network")> _
    Public Class CFtpClient

#Region "Variables"

        ''' <summary>使用設定</summary>
        Private myEnable As String
        ''' <summary>Proxy</summary>
        Private myProxy As Parameter.CFtpClientProxy
        ''' <summary>タイムアウト</summary>
        Private myTimeOut As String
        ''' <summary>モード(Passive)</summary>
        Private myPassiveMode As String
        ''' <summary>ポート(Passive)</summary>
        Private myPortNo As String

#End Region

#Region "Property"
        ''' <summary>使用設定</summary>
        Public Property Enable() As String
            Set(ByVal Value As String)
                myEnable = Value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        ''' <summary>Proxy</summary>
        Public Property Proxy() As Parameter.CFtpClientProxy
            Set(ByVal Value As Parameter.CFtpClientProxy)
                myProxy = Value
            End Set
            Get
                Return myProxy
            End Get
        End Property

        ''' <summary>タイムアウト</summary>
        Public Property TimeOut() As String
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
            Get
                Return myTimeOut
            End Get
        End Property

        ''' <summary>モード(Passive)</summary>
        Public Property PassiveMode() As String
            Set(ByVal Value As String)
                myPassiveMode = Value
            End Set
            Get
                Return myPassiveMode
            End Get
        End Property

        ''' <summary>ポート(Passive)</summary>
        Public Property PortNo() As String
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
            Get
                Return myPortNo
            End Get
        End Property
        ''' <summary>
        ''' Enable is "False" rather than empty so that IsEnable can convert it. The other strings
        ''' start empty and never Nothing, which Equals needs.
        ''' </summary>
        Public Sub New()
            Me.myEnable = "False"
            ' Copy and Equals call methods on Proxy without a Nothing check, so a proxy object is
            ' created up front.
            Me.myProxy = New Parameter.CFtpClientProxy
            Me.myTimeOut = ""
            Me.myPassiveMode = ""
            Me.myPortNo = ""
        End Sub
#End Region

        ' 機能      : 値コピー
        '
        ' 返り値    : DeviceInfoオブジェクト  コピーされたオブジェクト
        '
        ' 機能説明  : このオブジェクトの値をコピーして新しいオブジェクトに設定し返します。
        '
        ' 備考      :
        Public Function Copy() As CFtpClient
            Dim obj As New CFtpClient
            With obj
                .Enable = Enable
                ' The proxy is copied through Parameter.CFtpClientProxy.Copy instead of being
                ' assigned, so the copy does not take this object's proxy reference.
                .Proxy = Proxy.Copy
                .TimeOut = TimeOut
                .PassiveMode = PassiveMode
                .PortNo = PortNo
            End With
            Return obj
        End Function

        ' 機能      : 等価比較
        '
        ' 返り値    : True=等しい,False=等しくない
        '
        ' 機能説明  : このオブジェクトの値と指定されたオブジェクトの値を等価比較します。
        '
        ' 備考      :
        Public Overloads Function Equals(ByVal objInfo As CFtpClient) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                ' The proxy is compared second, right after Enable, through its own Equals method;
                ' the remaining three string checks run only if it matches.
                If Me.Proxy.Equals(.Proxy) = False Then Return False
                If Me.TimeOut.Equals(.TimeOut) = False Then Return False
                If Me.PassiveMode.Equals(.PassiveMode) = False Then Return False
                If Me.PortNo.Equals(.PortNo) = False Then Return False
            End With
            Return True
        End Function

#Region "Special XmlSerialize Propaty"
        ''' <summary>
        ''' Enable設定項目　プロパティ（シリアライズ除外）
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal Value As Boolean)
                ' Boolean-to-String conversion writes "True" or "False", which the getter and the
                ' Enable string both accept.
                myEnable = Value
            End Set
            Get
                ' CBool reads "True" or "False" in any letter case, and numeric strings as zero or
                ' non-zero. Any other text, including an empty string, throws
                ' InvalidCastException.
                Return CBool(myEnable)
            End Get
        End Property
#End Region

    End Class
End Namespace
