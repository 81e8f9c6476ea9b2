Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''Network/Mail/MailSend
    ''Parameterの定義(Authentication)
    ''' </summary>
    Public Class CMailSendAuthentication
#Region "Field"
        'SendModeの種別定数
        Public Const SendMode_Off As String = "Off"
        ''' <summary>
        ''' These are the values Type holds as text. The setter accepts any string, and Equals
        ''' compares case-sensitively.
        ''' </summary>
        Public Const SendMode_PopBeforeSmtp As String = "PopBeforeSmtp"
        Public Const SendMode_SmtpAuthentication As String = "SmtpAuthentication"
        Public Const SendMode_Both As String = "Both"

        '''<summary>SMTP送信時の認証設定</summary>
        Private myType As String
        Private myPopBeforeSmtpSetting As String
        Private mySmtpAuthSetting As CSmtpAuthSetting
#End Region

#Region "Property"
        '-----------------------------------------------------------------------
        '機能:SMTP送信時の認証設定
        '備考:String型
        '-----------------------------------------------------------------------
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property
        Public Property PopBeforeSmtpSetting() As String
            Get
                Return myPopBeforeSmtpSetting
            End Get
            Set(ByVal Value As String)
                myPopBeforeSmtpSetting = Value
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能:SMTP認証のユーザーとパスワード
        '備考:CSmtpAuthSetting
        '     DOMの値:SmtpAuthSetting
        '-----------------------------------------------------------------------
        Public Property SmtpAuthSetting() As CSmtpAuthSetting
            Get
                Return Me.mySmtpAuthSetting
            End Get
            Set(ByVal Value As CSmtpAuthSetting)
                Me.mySmtpAuthSetting = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        '-----------------------------------------------------------------------
        '機能:コンストラクタ
        '備考:なし
        '-----------------------------------------------------------------------
        Public Sub New()
            ' The defaults keep all three members non-Nothing, which Copy and Equals need.
            Me.myType = SendMode_Off
            myPopBeforeSmtpSetting = ""
            Me.mySmtpAuthSetting = New CSmtpAuthSetting
        End Sub
#End Region

#Region "Method"
        '-----------------------------------------------------------------------
        '機能:コピー
        '引数:なし
        '戻値:CMailSendAuthentication型のオブジェクト
        '-----------------------------------------------------------------------
        Public Function Copy() As CMailSendAuthentication
            Dim _cSmtpAuthentication As New CMailSendAuthentication
            With _cSmtpAuthentication
                .Type = Me.Type
                .PopBeforeSmtpSetting = Me.PopBeforeSmtpSetting
                ' SmtpAuthSetting must be non-Nothing here. It goes through its own Copy instead
                ' of handing over the same reference.
                .SmtpAuthSetting = Me.SmtpAuthSetting.Copy
            End With
            Return _cSmtpAuthentication
        End Function

        '-----------------------------------------------------------------------
        '機能:クラスの内容が一致しているかを調べる
        '引数:[IN]objInfo:調べる対象のオブジェクト
        '戻値:一致している場合、true
        '-----------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CMailSendAuthentication) As Boolean
            ' objInfo and all three members on both sides must be non-Nothing. Type and
            ' PopBeforeSmtpSetting compare ordinally and case-sensitively.
            With objInfo
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.PopBeforeSmtpSetting.Equals(.PopBeforeSmtpSetting) = False Then Return False
                If Me.SmtpAuthSetting.Equals(.SmtpAuthSetting) = False Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
