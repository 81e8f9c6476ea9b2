Imports System.Xml.Serialization
Namespace AdminSetting.Network.Parameter
    ''' <summary>
    '''Network/Mail/MailReceive
    '''Parameterの定義(SmtpAuthSetting)
    ''' </summary>
    <XmlTypeAttribute(TypeName:="SmtpAuthSetting")> _
    Public Class CMailReceiveSmtpAuthSetting
#Region "Field"
        '''<summary>インデックス番号</summary>
        Private myIndex As String
        '''<summary>入力設定</summary>
        Private myEntry As String
        ''' <summary>
        ''' PasswordEnable holds Boolean text that IsPasswordEnable and
        ''' CMailReceiveSmtpAuthentication.IsSetPassword read through CBool.
        ''' </summary>
        Private myUser As String
        Private myPassword As String
        Private myPasswordEnable As String

#End Region

#Region "Enum"
#End Region

#Region "Property"
        '-----------------------------------------------------------------------
        '機能:インデックス番号
        '備考:String型
        '-----------------------------------------------------------------------
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能:入力設定
        '備考:String型
        '-----------------------------------------------------------------------
        Public Property Entry() As String
            Get
                Return Me.myEntry
            End Get
            Set(ByVal Value As String)
                Me.myEntry = Value
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能:User
        '備考:
        '-----------------------------------------------------------------------
        Public Property User() As String
            Get
                Return Me.myUser
            End Get
            Set(ByVal Value As String)
                Me.myUser = Value
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能:Password
        '備考:
        '-----------------------------------------------------------------------
        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal Value As String)
                Me.myPassword = Value
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能:PasswordEnable
        '備考:
        '-----------------------------------------------------------------------
        Public Property PasswordEnable() As String
            Get
                Return Me.myPasswordEnable
            End Get
            Set(ByVal Value As String)
                Me.myPasswordEnable = Value
            End Set
        End Property

#End Region

#Region "Constructor"
        '-----------------------------------------------------------------------
        '機能:コンストラクタ
        '備考:なし
        '-----------------------------------------------------------------------
        Public Sub New()
            ' Entry and PasswordEnable start as Boolean.FalseString, so the CBool properties read
            ' False instead of throwing on empty text. Every field is non-Nothing, as Equals
            ' needs.
            myIndex = ""
            myEntry = Boolean.FalseString
            myUser = ""
            myPassword = ""
            myPasswordEnable = Boolean.FalseString
        End Sub
#End Region

#Region "Method"
        '-----------------------------------------------------------------------
        '機能:コピー
        '引数:なし
        '戻値:CMailReceiveSmtpAuthSetting型のオブジェクト
        '-----------------------------------------------------------------------
        Public Function Copy() As CMailReceiveSmtpAuthSetting
            ' All five fields are immutable strings, so the copy shares nothing that can change.
            Dim _cSmtpAuthSetting As New CMailReceiveSmtpAuthSetting
            With _cSmtpAuthSetting
                .Index = Me.Index
                .Entry = Me.Entry
                .User = Me.User
                .Password = Me.Password
                .PasswordEnable = Me.PasswordEnable
            End With
            Return _cSmtpAuthSetting
        End Function
        '-----------------------------------------------------------------------
        '機能:クラスの内容が一致しているかを調べる
        '引数:[IN]objInfo:調べる対象のオブジェクト
        '戻値:一致している場合、true
        '-----------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtpAuthSetting) As Boolean
            With objInfo
                ' objInfo must be non-Nothing. All five fields compare ordinally, Password
                ' included, so "True" and "true" in the flag fields count as different even though
                ' CBool reads them the same.
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.Entry.Equals(.Entry) Then Return False
                If Not Me.User.Equals(.User) Then Return False
                If Not Me.Password.Equals(.Password) Then Return False
                If Not Me.PasswordEnable.Equals(.PasswordEnable) Then Return False
            End With
            Return True
        End Function
        '-----------------------------------------------------------------------
        '機能:入力設定
        '備考:Boolen型としてのプロパティ
        '-----------------------------------------------------------------------
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                ' CBool accepts "True"/"False" and numeric text, where "0" is False and other
                ' numbers are True. Any other text, including "", throws InvalidCastException.
                Return CBool(Me.myEntry)
            End Get
            Set(ByVal Value As Boolean)
                ' The Boolean is stored as "True" or "False", the same text as Boolean.TrueString
                ' and FalseString.
                Me.myEntry = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML. Only the PasswordEnable text is saved.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' The conversion rule is the same as for IsEntry, and IsSetPassword reads this
                ' property for every account.
                Return CBool(Me.myPasswordEnable)
            End Get
            Set(ByVal Value As Boolean)
                Me.myPasswordEnable = Value
            End Set
        End Property

#End Region

    End Class
End Namespace
