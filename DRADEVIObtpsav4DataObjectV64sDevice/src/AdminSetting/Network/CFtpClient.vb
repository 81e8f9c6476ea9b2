' Holds the FTP client settings: an enable flag, a timeout, a passive-mode flag, a port number and
' a nested CFtpClientProxy. All are serialized as XML text. Enable is stored as Boolean text
' ("False" by default), and IsEnable, excluded from XML, converts it to and from a Boolean. Copy
' and the typed Equals handle every field, calling into the proxy object for the nested settings.
Option Explicit On 

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' FTPクライアント設定情報
    ''' </summary>
    <XmlType(TypeName:="FtpClient")> _
    Public Class CFtpClient

        ''' <summary>
        ''' 有効
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' プロキシ
        ''' </summary>
        Private myProxy As New CFtpClientProxy
        ''' <summary>
        ''' FTPクライアントのタイムアウト時間
        ''' </summary>
        Private myTimeOut As String = ""
        ''' <summary>
        ''' パッシブ(PASV)モード有効
        ''' </summary>
        Private myPassiveMode As String = ""
        ''' <summary>
        ''' FTPクライアントのポート番号
        ''' </summary>
        Private myPortNo As String = ""

        '   Propertyの定義 
        ''' <summary>
        ''' 有効
        ''' </summary>
        Public Property Enable() As String
            Get
                ' Unlike the On/Off flags in the other settings classes, this value is Boolean
                ' text. A new instance holds "False".
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' プロキシ
        ''' </summary>
        Public Property Proxy() As CFtpClientProxy
            Get
                ' Returns the held proxy object itself, not a copy.
                Return myProxy
            End Get
            Set(ByVal value As CFtpClientProxy)
                myProxy = value
            End Set
        End Property
        ''' <summary>
        ''' FTPクライアントのタイムアウト時間
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property
        ''' <summary>
        ''' パッシブ(PASV)モード有効
        ''' </summary>
        Public Property PassiveMode() As String
            Get
                ' Free text with an empty default. Unlike Enable, it has no Boolean accessor here.
                Return myPassiveMode
            End Get
            Set(ByVal value As String)
                myPassiveMode = value
            End Set
        End Property
        ''' <summary>
        ''' FTPクライアントのポート番号
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' Overloadsコンストラクタ
        ''' </summary>
        Public Sub New()
            '有効
            myEnable = "False"
            'プロキシ
            myProxy = New CFtpClientProxy
            'FTPクライアントのタイムアウト時間
            myTimeOut = ""
            'パッシブ(PASV)モード有効
            myPassiveMode = ""
            'FTPクライアントのポート番号
            myPortNo = ""
        End Sub

        ''' <summary>
        ''' Copyメソッド
        ''' </summary>
        ''' <returns>CFtpClientインスタンス</returns>
        Public Function Copy() As CFtpClient
            Dim neworg As New CFtpClient
            With neworg
                .Enable = Me.Enable
                ' Copy calls CFtpClientProxy.Copy, so Proxy must not be Nothing.
                .Proxy = Me.Proxy.Copy
                .TimeOut = Me.TimeOut
                .PassiveMode = Me.PassiveMode
                .PortNo = Me.PortNo
            End With
            Return neworg
        End Function

        ''' <summary>
        ''' Equalsメソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CFtpClient) As Boolean
            ' The comparison is of text and is case-sensitive. Enable "true" and "True" give False
            ' here, even though IsEnable reads both as True.
            With objInfo
                '有効
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                'プロキシ
                If Not Me.Proxy.Equals(.Proxy) Then
                    Return False
                End If
                'FTPクライアントのタイムアウト時間
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
                'パッシブ(PASV)モード有効
                If Not Me.PassiveMode.Equals(.PassiveMode) Then
                    Return False
                End If
                'FTPクライアントのポート番号
                If Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                End If
            End With
            Return True
        End Function


        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case, and numeric text such as "0". Text
                ' such as "" or "On" throws InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean gives "True" or "False", so after this setter runs, Equals
                ' sees one of those two spellings.
                Me.myEnable = CStr(value)
            End Set
        End Property

    End Class

End Namespace
