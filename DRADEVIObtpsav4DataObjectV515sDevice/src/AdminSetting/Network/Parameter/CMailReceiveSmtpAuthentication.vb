Imports System.Xml.Serialization
Namespace AdminSetting.Network.Parameter
    ''' <summary>
    '''Network/Mail/MailReceive
    '''Parameterの定義(SMTP Authentication)
    ''' </summary>
    <XmlTypeAttribute(TypeName:="Authentication")> _
    Public Class CMailReceiveSmtpAuthentication
#Region "Field"
        ''' <summary>
        ''' The Is...Use properties of CMailReceiveSmtpAuthenticationMethod compare against
        ''' AuthenticationType_Off. Changing this text changes how they read.
        ''' </summary>
        Public Const AuthenticationType_Off As String = "Off"
        Public Const AuthenticationType_SmtpAuthentication As String = "SmtpAuthentication"
        Private myAuthenticationType As String
        Private myAuthenticationMethod As CMailReceiveSmtpAuthenticationMethod
        Private mySmtpAuthSettingList As CMailReceiveSmtpAuthSettingList
#End Region

#Region "Property"
        '-----------------------------------------------------------------------
        '機能:認証種類
        '備考:String
        '     DOMの値:AuthenticationType
        '-----------------------------------------------------------------------
        Public Property AuthenticationType() As String
            Get
                Return Me.myAuthenticationType
            End Get
            Set(ByVal value As String)
                Me.myAuthenticationType = value
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能:SMTPサーバー利用時の認証方法種類
        '備考:CMailReceiveSmtpAuthenticationMethod
        '     DOMの値:AuthenticationMethod
        '-----------------------------------------------------------------------
        Public Property AuthenticationMethod() As CMailReceiveSmtpAuthenticationMethod
            Get
                Return Me.myAuthenticationMethod
            End Get
            Set(ByVal value As CMailReceiveSmtpAuthenticationMethod)
                Me.myAuthenticationMethod = value
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能:SMTPサーバー利用時の認証に関する情報を管理
        '備考:CMailReceiveSmtpAuthSettingList
        '     DOMの値:SmtpAuthSettingList
        '-----------------------------------------------------------------------
        Public Property SmtpAuthSettingList() As CMailReceiveSmtpAuthSettingList
            Get
                Return Me.mySmtpAuthSettingList
            End Get
            Set(ByVal value As CMailReceiveSmtpAuthSettingList)
                Me.mySmtpAuthSettingList = value
            End Set
        End Property
#End Region

#Region "Constructor"
        '-----------------------------------------------------------------------
        '機能:コンストラクタ
        '備考:なし
        '-----------------------------------------------------------------------
        Public Sub New()
            ' Authentication starts off, with every method enabled and no accounts. All three
            ' members stay non-Nothing for Copy and Equals.
            Me.myAuthenticationType = AuthenticationType_Off
            Me.myAuthenticationMethod = New CMailReceiveSmtpAuthenticationMethod
            Me.mySmtpAuthSettingList = New CMailReceiveSmtpAuthSettingList
        End Sub
#End Region

#Region "Method"
        '-----------------------------------------------------------------------
        '機能:コピー
        '引数:なし
        '戻値:CMailReceiveSmtpAuthentication型のオブジェクト
        '-----------------------------------------------------------------------
        Public Function Copy() As CMailReceiveSmtpAuthentication
            Dim _cSmtpAuthentication As New CMailReceiveSmtpAuthentication
            With _cSmtpAuthentication
                .AuthenticationType = Me.AuthenticationType
                ' The nested method settings and the account list are copied rather than shared,
                ' so edits to the copy stay local.
                .AuthenticationMethod = Me.AuthenticationMethod.Copy
                .SmtpAuthSettingList = Me.SmtpAuthSettingList.Copy
            End With
            Return _cSmtpAuthentication
        End Function
        '-----------------------------------------------------------------------
        '機能:クラスの内容が一致しているかを調べる
        '引数:[IN]objInfo:調べる対象のオブジェクト
        '戻値:一致している場合、true
        '-----------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtpAuthentication) As Boolean
            With objInfo
                ' objInfo must be non-Nothing. AuthenticationType compares ordinally, and the
                ' nested objects use their own field-wise Equals.
                If Not Me.AuthenticationType.Equals(.AuthenticationType) Then Return False
                If Not Me.AuthenticationMethod.Equals(.AuthenticationMethod) Then Return False
                If Not Me.SmtpAuthSettingList.Equals(.SmtpAuthSettingList) Then Return False
            End With
            Return True
        End Function
        '-----------------------------------------------------------------------
        '機能:IsPasswordEnable = Trueとなるものが１つでもセットされているかチェック
        '引数:なし
        '戻値:１つでもTrueがあれば、True
        '-----------------------------------------------------------------------
        Public Function IsSetPassword() As Boolean
            ' An empty list gives False, and the loop stops at the first match. AuthenticationType
            ' is not checked, so this can return True while authentication is Off. Each entry's
            ' PasswordEnable goes through CBool, so text that is neither Boolean nor numeric
            ' throws InvalidCastException.
            For Each Item As CMailReceiveSmtpAuthSetting In Me.SmtpAuthSettingList
                If Item.IsPasswordEnable = True Then Return True
            Next
            Return False
        End Function
#End Region

    End Class
End Namespace
