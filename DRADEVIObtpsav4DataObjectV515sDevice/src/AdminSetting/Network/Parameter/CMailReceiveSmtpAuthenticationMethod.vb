Imports System.Xml.Serialization
Namespace AdminSetting.Network.Parameter
    ''' <summary>
    '''Network/Mail/MailReceive
    '''Parameterの定義(AuthenticationMethod)
    ''' </summary>
    <XmlTypeAttribute(TypeName:="AuthenticationMethod")> _
    Public Class CMailReceiveSmtpAuthenticationMethod

#Region "Field"
        ''' <summary>
        ''' Each field holds "On" or "Off" text for one mechanism: LOGIN, PLAIN, CRAM-MD5 and
        ''' DIGEST-MD5 in that order.
        ''' </summary>
        Private myLoginUse As String
        Private myPlainUse As String
        Private myCramMd5Use As String
        Private myDigestMd5Use As String

#End Region

#Region "Enum"

#End Region

#Region "Property"
        '-----------------------------------------------------------------------
        '機能:SMTPサーバー利用時の認証設定
        '備考:String型
        '-----------------------------------------------------------------------
        Public Property LoginUse() As String
            Get
                Return Me.myLoginUse
            End Get
            Set(ByVal Value As String)
                Me.myLoginUse = Value
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能:SMTPサーバー利用時の認証設定
        '備考:String型
        '-----------------------------------------------------------------------
        Public Property PlainUse() As String
            Get
                Return Me.myPlainUse
            End Get
            Set(ByVal Value As String)
                Me.myPlainUse = Value
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能:SMTPサーバー利用時の認証設定
        '備考:String型
        '-----------------------------------------------------------------------
        Public Property CramMd5Use() As String
            Get
                Return Me.myCramMd5Use
            End Get
            Set(ByVal Value As String)
                Me.myCramMd5Use = Value
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能:SMTPサーバー利用時の認証設定
        '備考:String型
        '-----------------------------------------------------------------------
        Public Property DigestMd5Use() As String
            Get
                Return Me.myDigestMd5Use
            End Get
            Set(ByVal Value As String)
                Me.myDigestMd5Use = Value
            End Set
        End Property

#End Region

#Region "Constructor"
        '-----------------------------------------------------------------------
        '機能:コンストラクタ
        '備考:なし
        '-----------------------------------------------------------------------
        Public Sub New()
            ' Every mechanism starts enabled. The fields must stay non-Nothing, because Equals
            ' calls String.Equals on them.
            myLoginUse = "On"
            myPlainUse = "On"
            myCramMd5Use = "On"
            myDigestMd5Use = "On"
        End Sub
#End Region

#Region "Method"
        '-----------------------------------------------------------------------
        '機能:コピー
        '引数:なし
        '戻値:CMailReceiveSmtpAuthenticationMethod型のオブジェクト
        '-----------------------------------------------------------------------
        Public Function Copy() As CMailReceiveSmtpAuthenticationMethod
            ' The fields are read directly, and all of them are immutable strings, so the copy is
            ' independent.
            Dim _cSmtpAuthenticationMethod As New CMailReceiveSmtpAuthenticationMethod
            With _cSmtpAuthenticationMethod
                .LoginUse = myLoginUse
                .PlainUse = myPlainUse
                .CramMd5Use = myCramMd5Use
                .DigestMd5Use = myDigestMd5Use
            End With
            Return _cSmtpAuthenticationMethod
        End Function

        '-----------------------------------------------------------------------
        '機能:クラスの内容が一致しているかを調べる
        '引数:[IN]objInfo:調べる対象のオブジェクト
        '戻値:一致している場合、true
        '-----------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtpAuthenticationMethod) As Boolean
            ' objInfo must be non-Nothing. Each value compares ordinally, so "On" and "on" count
            ' as different even though both read as enabled.
            With objInfo
                If Not Me.LoginUse.Equals(.LoginUse) Then Return False
                If Not Me.PlainUse.Equals(.PlainUse) Then Return False
                If Not Me.CramMd5Use.Equals(.CramMd5Use) Then Return False
                If Not Me.DigestMd5Use.Equals(.DigestMd5Use) Then Return False
            End With
            Return True
        End Function
        '-----------------------------------------------------------------------
        '機能:SMTPサーバー利用時の認証(LOGIN)
        '備考:Boolen型としてのプロパティ
        '-----------------------------------------------------------------------
        <System.Xml.Serialization.XmlIgnore()> _
         Public Property IsLoginUse() As Boolean
            Get
                ' Only the "Off" text of AuthenticationType_Off reads as disabled. "", Nothing,
                ' "On" or any other value reads as enabled.
                If Me.myLoginUse = CMailReceiveSmtpAuthentication.AuthenticationType_Off Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    ' The setter writes the literal "On". Stored text other than "On"/"Off" is
                    ' replaced only when this setter runs.
                    Me.myLoginUse = "On"
                Else
                    Me.myLoginUse = CMailReceiveSmtpAuthentication.AuthenticationType_Off
                End If
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能:SMTPサーバー利用時の認証(PLAIN)
        '備考:Boolen型としてのプロパティ
        '-----------------------------------------------------------------------
        <System.Xml.Serialization.XmlIgnore()> _
       Public Property IsPlainUse() As Boolean
            Get
                ' The same rule as IsLoginUse applies: only the "Off" text reads as disabled, and
                ' anything else, including "", reads as enabled.
                If Me.myPlainUse = CMailReceiveSmtpAuthentication.AuthenticationType_Off Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    ' True writes "On" and False writes the shared "Off" constant, so the two
                    ' stored spellings come from different places.
                    Me.myPlainUse = "On"
                Else
                    Me.myPlainUse = CMailReceiveSmtpAuthentication.AuthenticationType_Off
                End If
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能:SMTPサーバー利用時の認証(CRAM-MD5)
        '備考:Boolen型としてのプロパティ
        '-----------------------------------------------------------------------
        <System.Xml.Serialization.XmlIgnore()> _
       Public Property IsCramMd5Use() As Boolean
            Get
                ' The same rule as IsLoginUse applies: only the "Off" text reads as disabled.
                If Me.myCramMd5Use = CMailReceiveSmtpAuthentication.AuthenticationType_Off Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myCramMd5Use = "On"
                Else
                    Me.myCramMd5Use = CMailReceiveSmtpAuthentication.AuthenticationType_Off
                End If
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能:SMTPサーバー利用時の認証(DIGEST-MD5)
        '備考:Boolen型としてのプロパティ
        '-----------------------------------------------------------------------
        <System.Xml.Serialization.XmlIgnore()> _
       Public Property IsDigestMd5Use() As Boolean
            Get
                ' The same rule as IsLoginUse applies: only the "Off" text reads as disabled.
                If Me.myDigestMd5Use = CMailReceiveSmtpAuthentication.AuthenticationType_Off Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myDigestMd5Use = "On"
                Else
                    Me.myDigestMd5Use = CMailReceiveSmtpAuthentication.AuthenticationType_Off
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
