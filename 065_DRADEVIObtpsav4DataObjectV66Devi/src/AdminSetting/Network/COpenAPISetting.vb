' Holds the OpenAPI service settings under the XML type name OpenApi. These are an enable flag,
' two ports, a user name and password, a legacy Ssl string, an OpenApiSsl mode and a nested
' certificate-verification object. Copy builds a new instance field by field and duplicates only
' the nested VerificationStrength through its own Copy. Equals compares the same eight properties
' and stops at the first difference. No Boolean view or validation is provided, so callers work
' with the raw strings.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>OpenAPI情報</summary>
    <XmlType(TypeName:="OpenApi")> _
    Public Class COpenAPISetting
#Region "ConstantValue"
        ''' <summary>[共通情報]OpenAPI設定SSL定数(Off)</summary>
        Public Const OpenApiSsl_Off As String = "Off"
        ''' <summary>[共通情報]OpenAPI設定SSL定数(SslOnly)</summary>
        Public Const OpenApiSsl_SslOnly As String = "SslOnly"
        ''' <summary>[共通情報]OpenAPI設定SSL定数(SslBoth)</summary>
        Public Const OpenApiSsl_SslBoth As String = "SslBoth"
#End Region

#Region "Field"
#End Region

#Region "Property"

        ''' <summary>[共通情報]OpenAPI 有効/無効</summary>
        Public Property OpenApiEnable() As String
            Get
                Return myOpenApiEnable
            End Get
            Set(ByVal value As String)
                myOpenApiEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Starts as the text "False" and is stored and compared as a string only.
        ''' </summary>
        Private myOpenApiEnable As String = "False"

        ''' <summary>[共通情報]ポート番号</summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property
        Private myPortNo As String = ""

        ''' <summary>[共通情報]ユーザー名</summary>
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal value As String)
                myUserName = value
            End Set
        End Property
        Private myUserName As String = ""

        ''' <summary>[共通情報]パスワード</summary>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property
        Private myPassword As String = ""

        ''' <summary>[共通情報]SSL(旧機種互換)</summary>
        Public Property Ssl() As String
            Get
                Return mySsl
            End Get
            Set(ByVal value As String)
                mySsl = value
            End Set
        End Property
        ''' <summary>
        ''' Ssl defaults to "" while OpenApiSsl defaults to OpenApiSsl_Off. Both are copied and
        ''' compared independently, and nothing in this class keeps them in step.
        ''' </summary>
        Private mySsl As String = ""

        ''' <summary>[共通情報]接続先の証明書の確認</summary>
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As Parameter.CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property
        ''' <summary>
        ''' Each instance starts with its own verification object, which Copy and Equals both call
        ''' into, so it must not be set to Nothing.
        ''' </summary>
        Private myVerificationStrength As New Parameter.CVerificationStrength

        ''' <summary>[共通情報]OpenAPI設定SSL</summary>
        Public Property OpenApiSsl() As String
            Get
                Return myOpenApiSsl
            End Get
            Set(ByVal value As String)
                myOpenApiSsl = value
            End Set
        End Property
        ''' <summary>
        ''' One of the three OpenApiSsl constants is expected, but the setter accepts any text.
        ''' </summary>
        Private myOpenApiSsl As String = OpenApiSsl_Off

        ''' <summary>[共通情報]SSLポート</summary>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property
        Private mySslPortNo As String = ""

#End Region

#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "copy"
        ''' <summary>
        ''' Strings are assigned directly because .NET strings are immutable, so only
        ''' VerificationStrength needs its own Copy for the clone to be independent. The password is
        ''' carried across as plain text along with the rest.
        ''' </summary>
        Public Function Copy() As COpenAPISetting
            Dim objNew As New COpenAPISetting

            With objNew
                .OpenApiEnable = Me.OpenApiEnable
                .PortNo = Me.PortNo
                .UserName = Me.UserName
                .Password = Me.Password
                .Ssl = Me.Ssl
                .VerificationStrength = Me.VerificationStrength.Copy
                .OpenApiSsl = Me.OpenApiSsl
                .SslPortNo = Me.SslPortNo
            End With

            Return objNew
        End Function
#End Region
#Region "Equals"
        ''' <summary>
        ''' The order differs from Copy, since Ssl is checked after OpenApiSsl; this only affects
        ''' which mismatch ends the check. Comparisons are ordinal and case-sensitive, and passing
        ''' Nothing for objInfo throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As COpenAPISetting) As Boolean
            With objInfo
                '[共通情報]OpenAPI 有効/無効
                If Not Me.OpenApiEnable.Equals(.OpenApiEnable) Then Return False
                '[共通情報]ポート番号
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                '[共通情報]ユーザー名
                If Not Me.UserName.Equals(.UserName) Then Return False
                '[共通情報]パスワード
                If Not Me.Password.Equals(.Password) Then Return False
                '[共通情報]接続先の証明書の確認
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then Return False
                '[共通情報]OpenAPI設定SSL
                If Not Me.OpenApiSsl.Equals(.OpenApiSsl) Then Return False
                '[共通情報]SSL(旧機種互換)
                If Not Me.Ssl.Equals(.Ssl) Then Return False
                '[共通情報]SSLポート
                If Not Me.SslPortNo.Equals(.SslPortNo) Then Return False
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
