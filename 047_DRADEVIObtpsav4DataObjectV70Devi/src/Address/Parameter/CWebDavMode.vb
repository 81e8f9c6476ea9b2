' Holds the connection settings for a WebDAV destination: user, password, folder, address, port,
' and On/Off proxy and SSL switches, all kept as strings for XML serialization. The two switches
' are also exposed as the Booleans IsProxy and IsSsl, which map True to "On" and False to "Off".
' The constructor and SetDefault both set the switches through these wrappers, so the fields start
' as "Off". GetKeyString joins all seven fields into one text key, and Copy and Equals cover the
' same seven fields.
Namespace Address.Parameter
<System.Xml.Serialization.XmlType("WebDavMode")> _
Public Class CWebDavMode

#Region " Constants "

    ''' <summary>
    ''' Proxy設定
    ''' </summary>
    Public Const WebDavProxy_ON As String = "On"

    ''' <summary>
    ''' Proxy設定
    ''' </summary>
    Public Const WebDavProxy_OFF As String = "Off"

    ''' <summary>
    ''' SSL設定
    ''' </summary>
    Public Const WebDavSsl_ON As String = "On"

    ''' <summary>
    ''' SSL設定
    ''' </summary>
    Public Const WebDavSsl_OFF As String = "Off"

#End Region

#Region " Field "

    ''XmlElementは順序で指定できない(属性は指定可能)

    ''' <summary>ユーザー名</summary>
    Private myUser As String = ""      'String(v4.DataObjectV70.Device.Address.Parameter.CWebDavMode.xsd)
    ''' <summary>パスワード</summary>
    Private myPassword As String = ""      'String(v4.DataObjectV70.Device.Address.Parameter.CWebDavMode.xsd)
    ''' <summary>保存フォルダー</summary>
    Private myFolder As String = ""      'String(v4.DataObjectV70.Device.Address.Parameter.CWebDavMode.xsd)
    ''' <summary>アドレス</summary>
    Private myAddress As String = ""      'String(v4.DataObjectV70.Device.Address.Parameter.CWebDavMode.xsd)
    ''' <summary>ポート番号</summary>
    Private myPortNo As String = "80"      'String(v4.DataObjectV70.Device.Address.Parameter.CWebDavMode.xsd)
    ''' <summary>プロキシ設定</summary>
    Private myProxy As String      'String(v4.DataObjectV70.Device.Address.Parameter.CWebDavMode.xsd)
    ''' <summary>SSL設定</summary>
    Private mySsl As String      'String(v4.DataObjectV70.Device.Address.Parameter.CWebDavMode.xsd)

#End Region

#Region " Access Info "

    ''' <summary>ユーザー名</summary>
    Public Property User() As String
        Get
            User = myUser
        End Get
        Set(ByVal Value As String)
            myUser = Value
        End Set
    End Property
    ''' <summary>パスワード</summary>
    Public Property Password() As String
        Get
            Password = myPassword
        End Get
        Set(ByVal Value As String)
            myPassword = Value
        End Set
    End Property
    ''' <summary>保存フォルダー</summary>
    Public Property Folder() As String
        Get
            Folder = myFolder
        End Get
        Set(ByVal Value As String)
            myFolder = Value
        End Set
    End Property
    ''' <summary>アドレス</summary>
    Public Property Address() As String
        Get
            Address = myAddress
        End Get
        Set(ByVal Value As String)
            myAddress = Value
        End Set
    End Property
    ''' <summary>ポート番号</summary>
    Public Property PortNo() As String
        Get
            PortNo = myPortNo
        End Get
        Set(ByVal Value As String)
            myPortNo = Value
        End Set
    End Property
    ''' <summary>プロキシ設定</summary>
    Public Property Proxy() As String
        Get
            Proxy = myProxy
        End Get
        Set(ByVal Value As String)
            myProxy = Value
        End Set
    End Property
    ''' <summary>SSL設定</summary>
    Public Property Ssl() As String
        Get
            Ssl = mySsl
        End Get
        Set(ByVal Value As String)
            mySsl = Value
        End Set
    End Property

#End Region

#Region " Constructor "

    Public Sub New()
        ' The proxy and SSL fields have no initializer, so these calls are what give them "Off"
        ' instead of Nothing. Equals calls methods on both fields, so they must hold text.
        IsProxy = False
        IsSsl = False
    End Sub

#End Region

#Region " Copy Equals "

    ''' <summary>
    ''' コピーを返します。
    ''' </summary>
    ''' <returns>コピー</returns>
    Public Function Copy() As CWebDavMode
        Copy = New CWebDavMode
        Copy.User = User
        Copy.Password = Password
        Copy.Folder = Folder
        Copy.Address = Address
        Copy.PortNo = PortNo
        ' The raw strings are copied, not the Boolean views, so a value other than "On" or "Off"
        ' survives copying unchanged.
        Copy.Proxy = Proxy
        Copy.Ssl = Ssl
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns>True:等価 / False:不等価</returns>
    Public Overloads Function Equals(ByVal objInfo As CWebDavMode) As Boolean
        With objInfo
            If Me.User.Equals(.User) = False Then Return False       'ユーザー名
            If Me.Password.Equals(.Password) = False Then Return False       'パスワード
            If Me.Folder.Equals(.Folder) = False Then Return False       '保存フォルダー
            If Me.Address.Equals(.Address) = False Then Return False       'アドレス
            If Me.PortNo.Equals(.PortNo) = False Then Return False       'ポート番号
            ' The stored text is compared here, so "Off" and "off" differ even though IsProxy
            ' reports False for both.
            If Me.Proxy.Equals(.Proxy) = False Then Return False       'プロキシ設定
            If Me.Ssl.Equals(.Ssl) = False Then Return False       'SSL設定
        End With
        Return True
    End Function

#End Region

#Region " SetDefault "

    ''' <summary>
    ''' DefaultSetting
    ''' </summary>
    Public Sub SetDefault()
        myUser = ""       'ユーザー名
        myPassword = ""       'パスワード
        myFolder = ""       '保存フォルダー
        myAddress = ""       'アドレス
        ' Port "80" is the value after SetDefault as well as in a new instance.
        myPortNo = "80"       'ポート番号
        IsProxy = False       'プロキシ設定
        IsSsl = False       'SSL設定
    End Sub

#End Region

#Region " Property "

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsProxy() As Boolean
        Get
            ' Only the exact, case-sensitive text "On" counts as enabled; every other value,
            ' including Nothing, reads as False.
            If Me.myProxy = CWebDavMode.WebDavProxy_ON Then Return True
            Return False
        End Get
        Set(ByVal value As Boolean)
            ' The setter always writes one of the two constants, replacing whatever text was
            ' stored.
            If value Then
                Me.myProxy = CWebDavMode.WebDavProxy_ON
            Else
                Me.myProxy = CWebDavMode.WebDavProxy_OFF
            End If
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsSsl() As Boolean
        Get
            ' Same mapping as IsProxy, applied to the SSL field.
            If Me.mySsl = CWebDavMode.WebDavSsl_ON Then Return True
            Return False
        End Get
        Set(ByVal value As Boolean)
            If value Then
                Me.mySsl = CWebDavMode.WebDavSsl_ON
            Else
                Me.mySsl = CWebDavMode.WebDavSsl_OFF
            End If
        End Set
    End Property

#End Region

#Region " GetKeyString "

    ''' <summary>
    ''' Builds a key with one line per field, in the fixed order user, password, folder, address,
    ''' port, proxy, SSL, and a CRLF after every field including the last. For example, user "a",
    ''' password "b", an empty folder, address "h" and the defaults give a, b, an empty line, h, 80,
    ''' Off and Off, each followed by CRLF. The password is part of the key, so settings that differ
    ''' only in password give different keys.
    ''' </summary>
    Public Function GetKeyString() As String
        Dim sb As New System.Text.StringBuilder()

        sb.Append(Me.myUser)
        sb.Append(vbCrLf)

        sb.Append(Me.myPassword)
        sb.Append(vbCrLf)

        sb.Append(Me.myFolder)
        sb.Append(vbCrLf)

        sb.Append(Me.myAddress)
        sb.Append(vbCrLf)

        sb.Append(Me.myPortNo)
        sb.Append(vbCrLf)

        sb.Append(Me.myProxy)
        sb.Append(vbCrLf)

        sb.Append(Me.mySsl)
        sb.Append(vbCrLf)

        ' The result always holds exactly seven CRLF separators, whatever the field values are.
        Return sb.ToString()
    End Function

#End Region

End Class
End Namespace
