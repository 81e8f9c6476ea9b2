' Holds the OpenAPI service settings, serialized under the XML type name OpenApi: enable flag,
' plain and SSL port numbers, user name, password, SSL text, a nested verification-strength object
' and the encryption mode chosen from three constants. Every value except the verification
' strength is text, and no setter checks ranges or format. Copy duplicates the eight members and
' passes the nested object through its own Copy, and the typed Equals compares the same eight
' members.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    <XmlTypeAttribute("OpenApi")> _
    Public Class COpenAPISetting

#Region "メンバー"

        ''' <summary>
        ''' Boolean kept as "False"/"True" text; this class has no Boolean wrapper for it, so
        ''' callers convert it themselves.
        ''' </summary>
        Private myOpenApiEnable As String = "False" 'BOOL,初期値:false
        Private myPortNo As String = "" 'ポート番号
        Private myUserName As String = "" 'WCHAR,USERNAME_MAX(24byte),USERNAME_MIN(1byte),半角英数,初期値：""
        Private myPassword As String = "" 'WCHAR,PASSWORD_MAX(255byte),PASSWORD_MIN(1byte),半角英数,下位ソフトで入力された文字数をPSを見せる,初期値：""
        ''' <summary>
        ''' Separate from OpenApiSsl below; the two are copied and compared independently of each
        ''' other.
        ''' </summary>
        Private mySsl As String = "" 'ST_DEV_SERVER_TCP_CMN_SSLの"bEncriptMode"
        Private myVerificationStrength As New Parameter.CVerificationStrength '検証強度
        ''' <summary>
        ''' Starts at "Off", the first of the three mode constants.
        ''' </summary>
        Private myOpenApiSsl As String = OpenApiSsl_Off
        Private mySslPortNo As String = ""

#End Region

#Region "定数"

        'このOpenApi.Sslで通信の暗号化を示す
        Public Const OpenApiSsl_Off As String = "Off" '暗号化を使用しない
        Public Const OpenApiSsl_SslOnly As String = "SslOnly" '暗号化通信用の通信ポート(SSLポート)のみでポートが開き、非暗号化通信用の通信ポート(OpenAPI)は開かない
        ''' <summary>
        ''' Third mode value; it is stored as exact text, and Equals compares it case-sensitively.
        ''' </summary>
        Public Const OpenApiSsl_SslBoth As String = "SslBoth"

#End  Region

#Region "プロパティ"

        ''' <summary>
        ''' OpenAPI有効
        ''' </summary>
        Public Property OpenApiEnable() As String
            Get
                Return myOpenApiEnable
            End Get
            Set(ByVal argVal As String)
                myOpenApiEnable = argVal
            End Set
        End Property

        ''' <summary>
        ''' ポート番号
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal argVal As String)
                myPortNo = argVal
            End Set
        End Property

        ''' <summary>
        ''' ユーザー名
        ''' </summary>
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal argVal As String)
                myUserName = argVal
            End Set
        End Property

        ''' <summary>
        ''' パスワード
        ''' </summary>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal argVal As String)
                myPassword = argVal
            End Set
        End Property

        ''' <summary>
        ''' SSL
        ''' </summary>
        Public Property Ssl() As String
            Get
                Return mySsl
            End Get
            Set(ByVal Value As String)
                mySsl = Value
            End Set
        End Property

        ''' <summary>
        ''' 検証強度
        ''' </summary>
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As Parameter.CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property
        ''' <summary>
        ''' OpenAPISSL
        ''' </summary>
        Public Property OpenApiSsl() As String
            Get
                Return myOpenApiSsl
            End Get
            Set(ByVal value As String)
                myOpenApiSsl = value
            End Set
        End Property

        ''' <summary>
        ''' SslポートNo
        ''' </summary>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property
#End Region

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Strings are assigned directly since they are immutable; VerificationStrength goes
        ''' through its own Copy, which throws if the property was set to Nothing.
        ''' </summary>
        Public Function Copy() As COpenAPISetting
            Dim objNew As New COpenAPISetting
            With objNew
                .OpenApiEnable = OpenApiEnable
                .PortNo = PortNo
                .UserName = UserName
                .Password = Password
                .Ssl = Ssl
                .VerificationStrength = VerificationStrength.Copy
                .OpenApiSsl = OpenApiSsl
                .SslPortNo = SslPortNo
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' Returns False at the first mismatch. The order differs from Copy, with Ssl checked after
        ''' OpenApiSsl, but the same eight members are covered. The password is compared as ordinal
        ''' text like the rest, and objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISetting) As Boolean
            With objInfo
                If Not OpenApiEnable.Equals(.OpenApiEnable) Then Return False
                If Not PortNo.Equals(.PortNo) Then Return False
                If Not UserName.Equals(.UserName) Then Return False
                If Not Password.Equals(.Password) Then Return False
                If Not VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not OpenApiSsl.Equals(.OpenApiSsl) Then Return False
                If Not Ssl.Equals(.Ssl) Then Return False
                If Not SslPortNo.Equals(.SslPortNo) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
