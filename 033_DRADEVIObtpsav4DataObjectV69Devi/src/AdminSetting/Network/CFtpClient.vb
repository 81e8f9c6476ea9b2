' Holds FTP client settings for XmlSerializer under the type name FtpClient: an enable switch, a
' nested proxy object, a timeout, a passive mode setting and a port. Copy and Equals go through
' these five values in declaration order and delegate Proxy to its own Copy and Equals. IsEnable
' is kept out of the XML and exposes Enable as a Boolean through VB's string conversion.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' FtpClientクラス
    ''' </summary>
    <XmlType("FtpClient")> _
    Public Class CFtpClient
        ''' <summary>
        ''' Enable holds "True"/"False" text that IsEnable converts with VB's Boolean conversion,
        ''' not the On/Off words some neighbouring settings use. The other three strings start
        ''' empty.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' Created at construction so Copy and Equals can call into Proxy. Setting it to Nothing
        ''' makes both methods throw.
        ''' </summary>
        Private myProxy As New CFtpClientProxy
        Private myTimeOut As String = ""
        Private myPassiveMode As String = ""
        Private myPortNo As String = ""


        ''' <summary>
        ''' FTPクライアントを利用するか
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property


        ''' <summary>
        ''' プロキシ項目
        ''' </summary>
        Public Property Proxy() As CFtpClientProxy
            Get
                Return Me.myProxy
            End Get
            Set(ByVal value As CFtpClientProxy)
                Me.myProxy = value
            End Set
        End Property


        ''' <summary>
        ''' タイムアウト（秒）
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property


        ''' <summary>
        ''' パッシブモード（拡張パッシブモードを含む）を禁止するように設定する
        ''' </summary>
        Public Property PassiveMode() As String
            Get
                Return Me.myPassiveMode
            End Get
            Set(ByVal value As String)
                Me.myPassiveMode = value
            End Set
        End Property


        ''' <summary>
        ''' ポート番号（PORT）
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal value As String)
                Me.myPortNo = value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub


        ''' <summary>
        ''' データコピー.
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        Public Function Copy() As CFtpClient
            Dim mySample As New CFtpClient
            With mySample
                .Enable = Me.Enable
                ' Proxy goes through its own Copy rather than taking Me's reference.
                .Proxy = Me.Proxy.Copy()
                .TimeOut = Me.TimeOut
                .PassiveMode = Me.PassiveMode
                .PortNo = Me.PortNo
            End With
            Return mySample
        End Function


        ''' <summary>
        ''' 等価判定
        ''' </summary>
        ''' <param name="objInfo">比較するデータクラス</param>
        ''' <returns>True:等しい False:等しくない</returns>
        Public Overloads Function Equals(ByVal objInfo As CFtpClient) As Boolean
            ' objInfo and Me's strings must not be Nothing. The comparisons are ordinal and stop
            ' at the first difference, so Proxy is checked before TimeOut, PassiveMode and PortNo.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.Proxy.Equals(.Proxy) Then
                    Return False
                End If

                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If

                If Not Me.PassiveMode.Equals(.PassiveMode) Then
                    Return False
                End If

                If Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' The getter converts myEnable to a Boolean, so it needs text such as "True" or "False".
        ''' The setter writes a Boolean back as "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return myEnable
            End Get
            Set(ByVal value As Boolean)
                myEnable = value
            End Set
        End Property
    End Class
End Namespace
