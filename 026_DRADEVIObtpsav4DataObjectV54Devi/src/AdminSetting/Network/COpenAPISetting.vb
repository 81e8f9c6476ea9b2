' Holds the Open API settings for XmlSerializer under the type name OpenApi: enable flag, port,
' user name, password, an SSL string, a verification-strength object, the SSL/TLS mode and the
' SSL/TLS port. Every property passes straight through to its private field with no validation.
' Copy and Equals cover all eight properties, and both rely on the nested verification-strength
' object's own Copy and Equals.
Namespace AdminSetting.Network

    ''' <summary>OpenAPIの設定情報を格納するクラス</summary>
    <System.Xml.Serialization.XmlType(TypeName:="OpenApi")> _
    Public Class COpenAPISetting

#Region "定数・変数定義"

        ''' <summary>
        ''' The three values named for OpenApiSsl, which starts as Off. The OpenApiSsl setter does
        ''' not limit the field to these three.
        ''' </summary>
        Public Const OpenApiSsl_Off As String = "Off"
        Public Const OpenApiSsl_SslOnly As String = "SslOnly"
        Public Const OpenApiSsl_SslBoth As String = "SslBoth"

#End Region

#Region "プロパティの定義"

        ''' <summary>WebServiceApi機能有効設定</summary>
        Public Property OpenApiEnable() As String
            Get
                Return Me.myOpenApiEnable
            End Get
            Set(ByVal Value As String)
                ' Stored as given; the default is the text "False", not a Boolean, and nothing
                ' converts it.
                Me.myOpenApiEnable = Value
            End Set
        End Property

        ''' <summary>ポート番号</summary>
        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal Value As String)
                Me.myPortNo = Value
            End Set
        End Property

        ''' <summary>ユーザー名</summary>
        Public Property UserName() As String
            Get
                Return Me.myUserName
            End Get
            Set(ByVal Value As String)
                Me.myUserName = Value
            End Set
        End Property

        ''' <summary>パスワード</summary>
        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal Value As String)
                Me.myPassword = Value
            End Set
        End Property

        ''' <summary>SSL設定</summary>
        Public Property Ssl() As String
            Get
                Return Me.mySsl
            End Get
            Set(ByVal Value As String)
                Me.mySsl = Value
            End Set
        End Property

        ''' <summary>検証強度</summary>
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return Me.myVerificationStrength
            End Get
            Set(ByVal Value As Parameter.CVerificationStrength)
                ' Copy and Equals call into this object, so it must not be set to Nothing.
                Me.myVerificationStrength = Value
            End Set
        End Property

        ''' <summary>SSLTLS/Open API用通信方式（SSL/TLS有効設定）</summary>
        Public Property OpenApiSsl() As String
            Get
                Return Me.myOpenApiSsl
            End Get
            Set(ByVal Value As String)
                Me.myOpenApiSsl = Value
            End Set
        End Property

        ''' <summary>SSL/TLSポート番号</summary>
        Public Property SslPortNo() As String
            Get
                Return Me.mySslPortNo
            End Get
            Set(ByVal Value As String)
                Me.mySslPortNo = Value
            End Set
        End Property

#End Region

#Region "メンバー変数の定義"

        ''' <summary>WebServiceApi機能有効設定</summary>
        Private myOpenApiEnable As String = "False"
        ''' <summary>ポート番号</summary>
        Private myPortNo As String = ""
        ''' <summary>ユーザー名</summary>
        Private myUserName As String = ""
        ''' <summary>パスワード</summary>
        Private myPassword As String = ""
        ''' <summary>SSL設定</summary>
        Private mySsl As String = ""
        ''' <summary>検証強度</summary>
        Private myVerificationStrength As New Parameter.CVerificationStrength
        ''' <summary>SSLTLS/Open API用通信方式（SSL/TLS有効設定）</summary>
        Private myOpenApiSsl As String = OpenApiSsl_Off
        ''' <summary>SSL/TLSポート番号</summary>
        Private mySslPortNo As String = ""

#End Region

#Region "メソッド"

        ''' <summary>コンストラクタ</summary>
        Public Sub New()

        End Sub

        ''' <summary>このインスタンスの複製を作成します。</summary>
        ''' <returns>このインスタンスの複製</returns>
        Public Function Copy() As COpenAPISetting
            ' The new object is created with its own verification-strength object, which the
            ' assignment below replaces with a copy of this one's.
            Dim newObj As New COpenAPISetting

            With newObj
                .OpenApiEnable = Me.OpenApiEnable
                .PortNo = Me.PortNo
                .UserName = Me.UserName
                .Password = Me.Password
                .Ssl = Me.Ssl
                ' Uses the nested object's Copy so that the two settings do not share one
                ' verification-strength instance.
                .VerificationStrength = Me.VerificationStrength.Copy
                .OpenApiSsl = Me.OpenApiSsl
                .SslPortNo = Me.SslPortNo
            End With

            Return newObj
        End Function

        ''' <summary>このインスタンスと指定した COpenAPISettingオブジェクトの値を比較します。</summary>
        ''' <param name="objInfo"> COpenAPISettingオブジェクト</param>
        ''' <returns>true:インスタンスの値とobjInfoの値は同じです。</returns>
        Public Function Equals(ByVal objInfo As COpenAPISetting) As Boolean
            ' Checks the eight values in turn and returns False at the first mismatch. Strings
            ' compare ordinally and case-sensitively, and the verification strength compares
            ' through its own Equals. objInfo must not be Nothing, and this object's strings and
            ' nested object must be non-null.
            With objInfo
                If Not Me.OpenApiEnable.Equals(.OpenApiEnable) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.UserName.Equals(.UserName) Then Return False
                If Not Me.Password.Equals(.Password) Then Return False
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not Me.OpenApiSsl.Equals(.OpenApiSsl) Then Return False
                If Not Me.Ssl.Equals(.Ssl) Then Return False
                If Not Me.SslPortNo.Equals(.SslPortNo) Then Return False

            End With
            ' Reached only when all eight checks pass.
            Return True
        End Function

#End Region

    End Class

End Namespace
