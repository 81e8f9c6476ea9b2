' Holds OpenAPI connection settings for XML serialization: an enable flag, plain and SSL port
' numbers, credentials, an SSL choice and certificate verification settings. Every value except
' VerificationStrength is a string. There are no Boolean wrappers, so callers interpret
' OpenApiEnable and Ssl themselves. Copy and Equals cover the same eight values, handling the
' nested verification object through its own Copy and Equals.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' OpenAPIデータクラス
    ''' </summary>
    <XmlType(TypeName:="OpenApi")> Public Class COpenAPISetting

        ''' <summary>OpenAPISsl:Off</summary>
        Public Const OpenApiSsl_Off As String = "Off"

        ''' <summary>OpenAPISsl:SSL Only</summary>
        Public Const OpenApiSsl_SslOnly As String = "SslOnly"

        ''' <summary>OpenAPISsl:SSL Both</summary>
        Public Const OpenApiSsl_SslBoth As String = "SslBoth"


        ''' <summary>OpenAPIを使うかを取得・設定します</summary>
        ''' <value>使う/使わない(文字列表現)</value>
        Private myOpenApiEnable As String = "False"
        ''' <summary>
        ''' The field starts as "False". This class has no Boolean view for it, so only the text
        ''' form is kept and compared.
        ''' </summary>
        Public Property OpenApiEnable() As String
            Get
                Return Me.myOpenApiEnable
            End Get
            Set(ByVal Value As String)
                Me.myOpenApiEnable = Value
            End Set
        End Property

        ''' <summary>ポート番号を取得・設定します</summary>
        ''' <value>ポート番号</value>
        Private myPortNo As String = ""
        ''' <summary>
        ''' The port is kept as text with an empty default and is separate from SslPortNo. Neither
        ''' is checked here.
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        ''' <summary>ユーザー名を取得・設定します</summary>
        ''' <value>ユーザー名</value>
        Private myUserName As String = ""
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property

        ''' <summary>パスワードを取得・設定します</summary>
        ''' <value>パスワード</value>
        Private myPassword As String = ""
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        ''' <summary>SSLを使うかを取得・設定します</summary>
        ''' <value>使う/使わない(文字列表現)</value>
        Private mySsl As String = ""
        ''' <summary>
        ''' The field starts as an empty string, whereas OpenApiSsl starts at OpenApiSsl_Off. The
        ''' two are stored, copied and compared independently.
        ''' </summary>
        Public Property Ssl() As String
            Get
                Return Me.mySsl
            End Get
            Set(ByVal Value As String)
                Me.mySsl = Value
            End Set
        End Property

        ''' <summary>証明書の検証を取得・設定します</summary>
        ''' <value>証明書の検証を行うかを示す値</value>
        Private myVerificationStrength As New Parameter.CVerificationStrength
        ''' <summary>
        ''' The object is created with the instance so Copy and Equals can call it without a Nothing
        ''' check. Assigning Nothing makes both methods throw.
        ''' </summary>
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return Me.myVerificationStrength
            End Get
            Set(ByVal Value As Parameter.CVerificationStrength)
                Me.myVerificationStrength = Value
            End Set
        End Property

        ''' <summary>OpenApi SSL/TLS設定を取得・設定します</summary>
        ''' <value>Off:OpenApi SSL/TLS対応しない,SslOnly:SSL/TLS通信のみ</value>
        Private myOpenApiSsl As String = OpenApiSsl_Off
        ''' <summary>
        ''' The expected values are the three OpenApiSsl_ constants, but the setter accepts any
        ''' string.
        ''' </summary>
        Public Property OpenApiSsl() As String
            Get
                Return Me.myOpenApiSsl
            End Get
            Set(ByVal Value As String)
                Me.myOpenApiSsl = Value
            End Set
        End Property

        ''' <summary>SSLポート番号を取得・設定します</summary>
        ''' <value>SSLポート番号</value>
        Private mySslPortNo As String = ""
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' データのコピーを行います
        ''' </summary>
        ''' <returns>コピーされたデータ</returns>
        ''' <remarks>各変数の値を各プロパティでコピーします。</remarks>
        Public Function Copy() As COpenAPISetting

            ' Strings are shared by reference, which is enough because they are immutable.
            ' VerificationStrength is taken from its own Copy.
            Dim objNew As New COpenAPISetting

            With objNew
                .OpenApiEnable = Me.OpenApiEnable
                .PortNo = Me.PortNo
                .UserName = Me.UserName
                .Password = Me.Password
                .Ssl = Me.Ssl
                .VerificationStrength = Me.VerificationStrength.Copy()
                .OpenApiSsl = Me.OpenApiSsl
                .SslPortNo = Me.SslPortNo
            End With

            Return objNew

        End Function

        ''' <summary>
        ''' データの比較を行います
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True(一致)False(不一致)</returns>
        ''' <remarks> 各変数の比較を各プロパティで行います。</remarks>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISetting) As Boolean

            ' objInfo must not be Nothing. The order differs from Copy, with OpenApiSsl before
            ' Ssl, but the eight values are the same. OrElse returns at the first ordinal,
            ' case-sensitive mismatch.
            With objInfo
                If Me.OpenApiEnable.Equals(.OpenApiEnable) = False _
                        OrElse Me.PortNo.Equals(.PortNo) = False _
                        OrElse Me.UserName.Equals(.UserName) = False _
                        OrElse Me.Password.Equals(.Password) = False _
                        OrElse Me.VerificationStrength.Equals(.VerificationStrength) = False _
                        OrElse Me.OpenApiSsl.Equals(.OpenApiSsl) = False _
                        OrElse Me.Ssl.Equals(.Ssl) = False _
                        OrElse Me.SslPortNo.Equals(.SslPortNo) = False Then
                    Return False
                End If
            End With

            Return True

        End Function


    End Class

End Namespace
