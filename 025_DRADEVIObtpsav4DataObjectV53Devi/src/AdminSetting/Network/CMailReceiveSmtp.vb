' Holds the settings for receiving mail over SMTP. These include an Enable switch, the SSL mode
' and its port numbers, a timeout, a delivery-status switch and a connection limit. Nested
' authentication and domain-filter objects complete the settings. Defaults are filled in at
' construction, so a new or deserialized instance starts with values for fields absent from the
' XML. IsEnable and IsDsnResult give Boolean views over text switches, storing "On"/"Off" when
' written. Copy and Equals cover all nine stored members.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

  <XmlType("MailReceiveSmtp")> _
  Public Class CMailReceiveSmtp

#Region "class variable"
    ''' <summary>
    ''' Starts as "False", but IsEnable's setter writes "On" or "Off", so after any write through
    ''' IsEnable this field holds On/Off text instead. Both "False" and "Off" read as disabled.
    ''' </summary>
    Private myEnable As String = "False"
    ''' <summary>
    ''' The SslType constants are "Off", "SslOnly" and "SslBoth". The setter does not check the
    ''' value against them.
    ''' </summary>
    Private mySslType As String = SslType_Off
    ''' <summary>
    ''' Port values are text, "25" here and "465" for the SSL port by default, and Equals compares
    ''' them as strings.
    ''' </summary>
    Private myPortNo As String = "25"
    Private mySslPortNo As String = "465"
    Private myTimeOut As String = "300"
    ''' <summary>
    ''' Both nested objects are created at construction, so Copy and Equals can call into them on a
    ''' new instance.
    ''' </summary>
    Private myMailReceiveSmtpAuthentication As Parameter.CMailReceiveSmtpAuthentication = New Parameter.CMailReceiveSmtpAuthentication()
    Private myDomainFilter As Parameter.CMailReceiveSmtpDomainFilter = New Parameter.CMailReceiveSmtpDomainFilter()
    ''' <summary>
    ''' Starts as "On", so IsDsnResult is True on a new instance.
    ''' </summary>
    Private myDsnResult As String = "On"
    Private myMaxConnectCount As String = "1"
#End Region

#Region "define"
    Public Const SslType_Off As String = "Off"
    Public Const SslType_SslOnly As String = "SslOnly"
    Public Const SslType_SslBoth As String = "SslBoth"
#End Region

#Region "プロパティ"
    ''' <summary>
    ''' ・プロパティ：ｻｰﾊﾞｰからメールを受信する
    ''' </summary>
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal Value As String)
            Me.myEnable = Value
        End Set
    End Property
    ''' <summary>
    ''' ・プロパティ：SSL
    ''' </summary>
    Public Property SslType() As String
        Get
            Return Me.mySslType
        End Get
        Set(ByVal Value As String)
            Me.mySslType = Value
        End Set
    End Property
    ''' <summary>
    ''' ・プロパティ：ポート番号
    ''' </summary>
    Public Property PortNo() As String
        Get
            Return Me.myPortNo
        End Get
        Set(ByVal Value As String)
            Me.myPortNo = Value
        End Set
    End Property
    ''' <summary>
    ''' ・プロパティ：サーバーポート番号
    ''' </summary>
    Public Property SslPortNo() As String
        Get
            Return Me.mySslPortNo
        End Get
        Set(ByVal Value As String)
            Me.mySslPortNo = Value
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：受信を許可する時間
    ''' </summary>
    Public Property TimeOut() As String
        Get
            Return Me.myTimeOut
        End Get
        Set(ByVal Value As String)
            Me.myTimeOut = Value
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：認証設定
    ''' </summary>
    Public Property MailReceiveSmtpAuthentication() As Parameter.CMailReceiveSmtpAuthentication
        Get
            Return Me.myMailReceiveSmtpAuthentication
        End Get
        Set(ByVal Value As Parameter.CMailReceiveSmtpAuthentication)
            Me.myMailReceiveSmtpAuthentication = Value
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：ドメインフィルタリング設定
    ''' </summary>
    Public Property DomainFilter() As Parameter.CMailReceiveSmtpDomainFilter
        Get
            Return Me.myDomainFilter
        End Get
        Set(ByVal Value As Parameter.CMailReceiveSmtpDomainFilter)
            Me.myDomainFilter = Value
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：配信遅延通知
    ''' </summary>
    Public Property DsnResult() As String
        Get
            Return Me.myDsnResult
        End Get
        Set(ByVal Value As String)
            Me.myDsnResult = Value
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：SMTP 受信の同時受信数
    ''' </summary>
    Public Property MaxConnectCount() As String
        Get
            Return Me.myMaxConnectCount
        End Get
        Set(ByVal Value As String)
            Me.myMaxConnectCount = Value
        End Set
    End Property


#End Region
#Region "コンストラクタ"
#End Region
#Region "public メソッド"
    ''' <summary>
    ''' ・機能：オブジェクトの態をコピーし、新たなインスタンスを返す.
    ''' ・返値：コピーされた新たなインスタンス
    ''' ・機能説明：
    ''' ・備　考：
    ''' </summary>
    Public Function Copy() As CMailReceiveSmtp
        ' Text members are shared as they are, being immutable; the authentication and
        ' domain-filter objects go through their own Copy.
        Dim objInfo As New CMailReceiveSmtp()
        With objInfo
            .Enable = Me.Enable
            .SslType = Me.SslType
            .PortNo = Me.PortNo
            .SslPortNo = Me.SslPortNo
            .TimeOut = Me.TimeOut
            .MailReceiveSmtpAuthentication = Me.MailReceiveSmtpAuthentication.Copy()
            .DomainFilter = Me.DomainFilter.Copy()
            .DsnResult = Me.DsnResult
            .MaxConnectCount = Me.MaxConnectCount
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' ・機能：全てのプロパティが一致した場合にTrue
    ''' ・返値：一致:True, 不一致:False
    ''' ・機能説明：
    ''' ・備　考：
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean
        ' Compares in declaration order with ordinal string equality. So "False" and "Off" in
        ' Enable count as different, even though IsEnable reads both as False. A Nothing argument
        ' raises NullReferenceException.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.SslType.Equals(.SslType) Then Return False
            If Not Me.PortNo.Equals(.PortNo) Then Return False
            If Not Me.SslPortNo.Equals(.SslPortNo) Then Return False
            If Not Me.TimeOut.Equals(.TimeOut) Then Return False
            If Not Me.MailReceiveSmtpAuthentication.Equals(.MailReceiveSmtpAuthentication) Then Return False
            If Not Me.DomainFilter.Equals(.DomainFilter) Then Return False
            If Not Me.DsnResult.Equals(.DsnResult) Then Return False
            If Not Me.MaxConnectCount.Equals(.MaxConnectCount) Then Return False
        End With
        Return True

    End Function

#End Region

#Region "別アクセスプロパティ"
    ''' <summary>
    ''' ・プロパティ：(bool)ｻｰﾊﾞｰからメールを受信する
    ''' ・備　考：xml書込時は無視される
    ''' </summary>
    <XmlIgnoreAttribute()> _
    Public Property IsEnable() As Boolean
        Get
            ' SslType_Off supplies the text "Off" here. Only "Off" and "False" give False; any
            ' other text, an empty string included, gives True. For example, the default "False"
            ' reads False. IsEnable = True then stores "On", and IsEnable = False stores "Off",
            ' not the original "False".
            If Me.myEnable = SslType_Off OrElse Me.myEnable = "False" Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                Me.myEnable = "On"
            Else
                Me.myEnable = SslType_Off
            End If
        End Set
    End Property
    ''' <summary>
    ''' ・プロパティ：(bool)配信遅延通知
    ''' ・備　考：xml書込時は無視される
    ''' </summary>
    <XmlIgnoreAttribute()> _
    Public Property IsDsnResult() As Boolean
        Get
            ' Only "Off" reads as False, so "False" or an empty string reads as True. The setter
            ' stores "On" or "Off".
            If Me.myDsnResult = SslType_Off Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                Me.myDsnResult = "On"
            Else
                Me.myDsnResult = SslType_Off
            End If
        End Set
    End Property

#End Region

End Class
End Namespace
