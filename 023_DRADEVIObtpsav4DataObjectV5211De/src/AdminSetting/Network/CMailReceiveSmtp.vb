' Holds the SMTP mail-receive settings, with defaults assigned in the constructor rather than in
' field initializers, plus two nested objects for authentication and domain filtering. Copy
' duplicates the nested objects through their own Copy, and Equals compares every field in
' declaration order. IsEnable and IsDsnResult translate the text flags to Boolean, and both write
' "On" or "Off" rather than the "True"/"False" form the Enable default starts with.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <Xml.Serialization.XmlType(TypeName:="MailReceiveSmtp")> _
    Public Class CMailReceiveSmtp

        ''' <summary> コンストラクタ </summary>
        Public Sub New()
            ' Defaults are plain port 25, encrypted port 465, timeout 300, one connection and DSN
            ' on. XmlSerializer also runs this constructor, so elements missing from the XML keep
            ' these values.
            myEnable = "False"
            mySslType = SslType_Off
            myPortNo = "25"
            mySslPortNo = "465"
            myTimeOut = "300"
            myMailReceiveSmtpAuthentication = New CMailReceiveSmtpAuthentication
            myDomainFilter = New CMailReceiveSmtpDomainFilter
            myDsnResult = "On"
            myMaxConnectCount = "1"
        End Sub

        Private myEnable As String
        Private mySslType As String
        Private myPortNo As String
        Private mySslPortNo As String
        Private myTimeOut As String
        Private myMailReceiveSmtpAuthentication As CMailReceiveSmtpAuthentication
        Private myDomainFilter As CMailReceiveSmtpDomainFilter
        Private myDsnResult As String
        Private myMaxConnectCount As String

        '通信暗号化 プロパティBegin
        Public Const SslType_Off As String = "Off"
        ''' <summary>
        ''' SslType takes one of these three texts, and its setter stores any text unchecked.
        ''' IsEnable and IsDsnResult use SslType_Off simply as the text "Off".
        ''' </summary>
        Public Const SslType_SslOnly As String = "SslOnly"
        Public Const SslType_SslBoth As String = "SslBoth"
        '通信暗号化 プロパティEnd

        ''' <summary>有効/無効</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>通信暗号化する / しない </summary>
        Public Property SslType() As String
            Get
                Return mySslType
            End Get
            Set(ByVal Value As String)
                mySslType = Value
            End Set
        End Property

        ''' <summary>ポート番号</summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        ''' <summary>暗号化ポート番号</summary>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property

        ''' <summary>タイムアウト時間</summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property
        ''' <summary>認証設定情報</summary>
        Public Property MailReceiveSmtpAuthentication() As CMailReceiveSmtpAuthentication
            Get
                Return myMailReceiveSmtpAuthentication
            End Get
            Set(ByVal Value As CMailReceiveSmtpAuthentication)
                myMailReceiveSmtpAuthentication = Value
            End Set
        End Property
        ''' <summary>ドメインフィルタ</summary>
        Public Property DomainFilter() As CMailReceiveSmtpDomainFilter
            Get
                Return myDomainFilter
            End Get
            Set(ByVal Value As CMailReceiveSmtpDomainFilter)
                myDomainFilter = Value
            End Set
        End Property
        ''' <summary>DSN設定</summary>
        Public Property DsnResult() As String
            Get
                Return myDsnResult
            End Get
            Set(ByVal Value As String)
                myDsnResult = Value
            End Set
        End Property
        ''' <summary>最大接続数</summary>
        Public Property MaxConnectCount() As String
            Get
                Return myMaxConnectCount
            End Get
            Set(ByVal Value As String)
                myMaxConnectCount = Value
            End Set
        End Property
        ''' <summary>クラスのコピー </summary>
        Public Function Copy() As CMailReceiveSmtp
            ' Strings are assigned directly. Authentication and domain filter are duplicated
            ' through their own Copy, so the new object does not share them with this one.
            Dim objInfo As New CMailReceiveSmtp

            With objInfo
                .Enable = Me.Enable
                .SslType = Me.SslType
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .TimeOut = Me.TimeOut
                .MailReceiveSmtpAuthentication = Me.MailReceiveSmtpAuthentication.Copy
                .DomainFilter = Me.DomainFilter.Copy
                .DsnResult = Me.DsnResult
                .MaxConnectCount = Me.MaxConnectCount
            End With

            Return objInfo
        End Function

        ''' <summary>クラスの比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean
            ' Compares each field with ordinal, case-sensitive String.Equals and returns False at
            ' the first difference. Because the comparison is by text, "False" and "Off" in Enable
            ' count as different even though IsEnable reads both as False. A Nothing argument or
            ' field throws NullReferenceException.
            With objInfo
                If (Me.Enable.Equals(.Enable) = False) Then Return False
                If (Me.SslType.Equals(.SslType) = False) Then Return False
                If (Me.PortNo.Equals(.PortNo) = False) Then Return False
                If (Me.SslPortNo.Equals(.SslPortNo) = False) Then Return False
                If (Me.TimeOut.Equals(.TimeOut) = False) Then Return False
                If (Me.MailReceiveSmtpAuthentication.Equals(.MailReceiveSmtpAuthentication) = False) Then Return False
                If (Me.DomainFilter.Equals(.DomainFilter) = False) Then Return False
                If (Me.DsnResult.Equals(.DsnResult) = False) Then Return False
                If (Me.MaxConnectCount.Equals(.MaxConnectCount) = False) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Reads False only for the exact texts "Off" or "False"; anything else, including "On",
        ''' "True" or empty text, reads as True. The setter writes "On" or "Off". For example, a
        ''' fresh instance holding "False" holds "Off" after IsEnable = False is assigned, and
        ''' Equals then reports it as different from another fresh instance.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                If (Me.myEnable = SslType_Off OrElse Me.myEnable = "False") Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myEnable = "On"
                Else
                    myEnable = SslType_Off
                End If
            End Set
        End Property

        ''' <summary>
        ''' Reads False only for exactly "Off", so empty or unrecognised text reads as enabled. The
        ''' setter writes "On" or "Off", which matches the constructor default "On".
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsDsnResult() As Boolean
            Get
                If (Me.myDsnResult = SslType_Off) Then
                    Return False
                End If
                Return True

            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myDsnResult = "On"
                Else
                    myDsnResult = SslType_Off
                End If
            End Set
        End Property
    End Class
End Namespace
