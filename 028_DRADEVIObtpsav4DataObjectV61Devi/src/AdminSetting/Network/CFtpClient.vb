' Holds FTP client settings for XML serialization: an enable flag, a timeout, a passive-mode
' switch and a port number, all as text, plus a nested CFtpClientProxy. Copy rebuilds the object
' field by field and gives the proxy its own Copy. Equals compares in the same order and stops at
' the first mismatch. IsEnable is an XmlIgnore Boolean view over the Enable text, converted by
' VB's implicit String/Boolean rules.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

<System.Xml.Serialization.XmlType(TypeName:="FtpClient")> _
Public Class CFtpClient
    Public Sub New()

    End Sub
#Region "プロパティ"

    ''' <summary>
    ''' With "False" as the default, IsEnable reads False on a new instance. The other strings start
    ''' empty, and this class neither checks nor converts them.
    ''' </summary>
    Private myEnable As String = "False"
    ''' <summary>
    ''' クライアント設定
    ''' </summary>
    ''' <value>クライアント設定</value>
    ''' <returns>クライアント設定</returns>
    ''' <remarks>default = "False"</remarks>
    Public Property Enable() As String
        Set(ByVal Value As String)
            myEnable = Value
        End Set
        Get
            Return myEnable
        End Get
    End Property

    Private myProxy As New Parameter.CFtpClientProxy
    ''' <summary>
    ''' 代理接続の設定
    ''' </summary>
    ''' <value>代理接続の設定</value>
    ''' <returns>代理接続の設定</returns>
    ''' <remarks></remarks>
    Public Property Proxy() As Parameter.CFtpClientProxy
        Set(ByVal Value As Parameter.CFtpClientProxy)
            myProxy = Value
        End Set
        Get
            Return myProxy
        End Get
    End Property

    Private myTimeOut As String = ""
    ''' <summary>
    ''' データコネクション内でのデータ通信のタイムアウト時間
    ''' </summary>
    ''' <value>データコネクション内でのデータ通信のタイムアウト時間</value>
    ''' <returns>データコネクション内でのデータ通信のタイムアウト時間</returns>
    ''' <remarks></remarks>
    Public Property TimeOut() As String
        Set(ByVal Value As String)
            myTimeOut = Value
        End Set
        Get
            Return myTimeOut
        End Get
    End Property

    Private myPassiveMode As String = ""
    ''' <summary>
    ''' パッシブモードを利用するか
    ''' </summary>
    ''' <value>パッシブモードを利用するか</value>
    ''' <returns>パッシブモードを利用するか</returns>
    ''' <remarks></remarks>
    Public Property PassiveMode() As String
        Set(ByVal Value As String)
            myPassiveMode = Value
        End Set
        Get
            Return myPassiveMode
        End Get
    End Property

    Private myPortNo As String = ""
    ''' <summary>
    ''' FTPポート番号の設定
    ''' </summary>
    ''' <value>FTPポート番号の設定</value>
    ''' <returns>FTPポート番号の設定</returns>
    ''' <remarks></remarks>
    Public Property PortNo() As String
        Set(ByVal Value As String)
            myPortNo = Value
        End Set
        Get
            Return myPortNo
        End Get
    End Property

#End Region

#Region "メソッド"

    ''' <summary>
    ''' 設定値をコピーする
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>値型のものはコピーして終了、参照型のものはインスタンスを取得してからコピーする</remarks>
    Public Function Copy() As CFtpClient
        Dim ntwFtpClient As New CFtpClient
        With ntwFtpClient
            .Enable = Enable
            ' Proxy is the only nested object and is copied through CFtpClientProxy.Copy instead
            ' of sharing the reference. This line raises NullReferenceException if Proxy was set
            ' to Nothing.
            .Proxy = Proxy.Copy
            .TimeOut = TimeOut
            .PassiveMode = PassiveMode
            .PortNo = PortNo
        End With
        Return ntwFtpClient
    End Function

    ''' <summary>
    ''' 設定値を比較する
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CFtpClient) As Boolean
        With objInfo
            If Not Enable.Equals(.Enable) Then Return False
            ' CFtpClientProxy.Equals decides the nested comparison. The string checks around it
            ' are ordinal and case-sensitive, so "21" and " 21" count as different port numbers.
            If Not Proxy.Equals(.Proxy) Then Return False
            If Not TimeOut.Equals(.TimeOut) Then Return False
            If Not PassiveMode.Equals(.PassiveMode) Then Return False
            If Not PortNo.Equals(.PortNo) Then Return False
        End With
        Return True
    End Function

#End Region

#Region "プロパティ補助"

    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Set(ByVal Value As Boolean)
            ' Stores "True" or "False". The getter converts the text back, accepting True/False in
            ' any case or numeric text and raising InvalidCastException for anything else.
            myEnable = Value
        End Set
        Get
            Return myEnable
        End Get
    End Property

#End Region

End Class

End Namespace
