' Holds the OpenAPI connection settings, such as port, credentials, an encoded server certificate
' and SSL mode, serialized under the type name OpenApi. The constructor gives every string a value
' and creates the CVerificationStrength object, which Copy and Equals then rely on. Copy
' duplicates the strings and the nested verification object, and Equals compares all eight
' properties, returning False at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	''' <summary>
	''' OpenAPI設定のデータオブジェクトを表します
	''' </summary>
    <XmlType(TypeName := "OpenApi")> _
	Public Class COpenAPISetting
		Private myOpenApiEnable As String
		Private myPortNo As String
		Private myUserName As String
		''' <summary>
		''' The password takes part in Copy and Equals like every other field, so an object changed
		''' only in its password is no longer equal to the original.
		''' </summary>
		Private myPassword As String
		Private mySsl As String
		Private myVerificationStrength As CVerificationStrength
		Private myOpenApiSsl As String
		Private mySslPortNo As String

        ''' <summary>
        ''' オフ
        ''' </summary>
        Public Const OpenApiSsl_Off As String = "Off"
        ''' <summary>
        ''' SSL印刷許可
        ''' </summary>
        Public Const OpenApiSsl_SslOnly As String = "SslOnly"
        ''' <summary>
        ''' SSL印刷許可
        ''' </summary>
        Public Const OpenApiSsl_SslBoth As String = "SslBoth"


        ''' <summary>
        ''' OpenAPI設定【有効】を取得設定します。
        ''' </summary>
        Public Property OpenApiEnable() As String
            Get
                Return myOpenApiEnable
            End Get
            Set(ByVal value As String)
                myOpenApiEnable = value
            End Set
        End Property
        ''' <summary>
        ''' OpenAPIのポート番号を取得設定します。
        ''' </summary>
        Public Property PortNo() As String
			Get
				Return myPortNo
			End Get
			Set(ByVal value As String)
				myPortNo = value
			End Set
		End Property
		''' <summary>
		''' OpenAPIのユーザー名を取得設定します。(必要ない機種は省略されます。)
		''' </summary>
		Public Property UserName() As String
			Get
				Return myUserName
			End Get
			Set(ByVal value As String)
				myUserName = value
			End Set
		End Property
		''' <summary>
        ''' ユーザー名に対応するパスワードを取得設定します。(必要ない機種は省略されます。)
		''' </summary>
		Public Property Password() As String
			Get
				Return myPassword
			End Get
			Set(ByVal value As String)
				myPassword = value
			End Set
		End Property
		''' <summary>
        ''' セキュリティのサーバー証明書を取得設定します。（iOpenAPIを使用した印刷のセキュア通信を有効にする）
		''' </summary>
		''' <returns>証明書(X.509)に対応する、Base64エンコードされた文字列です。</returns>
		Public Property Ssl() As String
			Get
				Return mySsl
			End Get
			Set(ByVal value As String)
				mySsl = value
			End Set
		End Property
		''' <summary>
		''' セキュリティの検証レベルを取得設定します。（iOpenAPIを使用した印刷の検証レベル）
		''' </summary>
		Public Property VerificationStrength() As CVerificationStrength
			Get
				Return myVerificationStrength
			End Get
			Set(ByVal value As CVerificationStrength)
				myVerificationStrength = value
			End Set
		End Property

        ''' <summary>
        ''' デジタルＡ＆Ｂ経由の印刷SSL設定を取得設定します。
        ''' </summary>
        ''' <value>"Off", "SslOnly", "SslBoth"</value>
        Public Property OpenApiSsl() As String
            Get
                Return myOpenApiSsl
            End Get
            Set(ByVal value As String)
                myOpenApiSsl = value
            End Set
        End Property

        ''' <summary>
        ''' SSL/TLS通信使用ポート番号を取得設定します。
        ''' </summary>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Every string field starts empty except OpenApiEnable, which starts as "False", and
            ' OpenApiSsl, which starts as "Off".
            myOpenApiEnable = "False"
            myPortNo = ""
            myUserName = ""
            myPassword = ""
            mySsl = ""

            ' Created here so Copy and Equals can call VerificationStrength without a null check.
            myVerificationStrength = New CVerificationStrength

            myOpenApiSsl = OpenApiSsl_Off
            mySslPortNo = ""

        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>コピーしたオブジェクトを返却します</returns>
        Public Function Copy() As COpenAPISetting
            ' A new default instance is overwritten field by field; only VerificationStrength gets
            ' the result of its own Copy, the rest are plain string assignments.
            Dim objCopy As New COpenAPISetting
            objCopy.OpenApiEnable = OpenApiEnable
            objCopy.PortNo = PortNo
            objCopy.UserName = UserName
            objCopy.Password = Password
            objCopy.Ssl = Ssl
            objCopy.VerificationStrength = VerificationStrength.Copy
            objCopy.OpenApiSsl = OpenApiSsl
            objCopy.SslPortNo = SslPortNo
            Return objCopy
        End Function

        ''' <summary>
        ''' 同一説明メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象のデータオブジェクト</param>
        ''' <returns>True-同一データオブジェクト</returns>
        Public Function Equals(ByVal objInfo As COpenAPISetting) As Boolean

            ' objInfo must not be Nothing and every property here must be non-Nothing, since each
            ' comparison calls Equals on it. Strings compare ordinally and case-sensitively, so
            ' "SslOnly" and "sslonly" differ. Ssl is checked after OpenApiSsl rather than in
            ' declaration order, which does not change the result.
            With objInfo
                If OpenApiEnable.Equals(.OpenApiEnable) = False Then Return False
                If PortNo.Equals(.PortNo) = False Then Return False
                If UserName.Equals(.UserName) = False Then Return False
                If Password.Equals(.Password) = False Then Return False
                If VerificationStrength.Equals(.VerificationStrength) = False Then Return False

                If OpenApiSsl.Equals(.OpenApiSsl) = False Then Return False
                If Ssl.Equals(.Ssl) = False Then Return False
                If SslPortNo.Equals(.SslPortNo) = False Then Return False

            End With

			Return True

		End Function

	End Class
End Namespace
