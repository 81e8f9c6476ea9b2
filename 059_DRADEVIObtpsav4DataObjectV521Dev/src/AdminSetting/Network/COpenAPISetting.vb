' Holds the OpenAPI connection settings as strings for XML serialization: enable flag, port, the
' user name and password for authentication, two SSL-related strings, an SSL port, and a nested
' certificate-verification object. No property converts or checks its value; each setter stores
' exactly what it is given. Copy assigns each string and duplicates the verification object with
' its own Copy. Equals compares the same eight members, in a different order, and returns False at
' the first mismatch.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	''' <summary>
	''' [Network] - [OpenAPI]
	''' </summary>
	<System.Xml.Serialization.XmlType("OpenApi")> _
	Public Class COpenAPISetting
		''' <summary>
		''' Kept as "True"/"False" text. This class has no Boolean wrapper for it.
		''' </summary>
		Private myOpenApiEnable As String = "False"								'  OpenAPI設定
		Private myPortNo As String = ""											'  ポート番号
		Private myUserName As String = ""										'  認証・ユーザー名
		Private myPassword As String = ""										'  認証・パスワード
		''' <summary>
		''' Has no constants of its own and is separate from myOpenApiSsl. Copy and Equals still
		''' carry it.
		''' </summary>
		Private mySsl As String = ""
		Private myVerificationStrength As New CVerificationStrength()			' SSL/TLS 証明書の検証の強化
		''' <summary>
		''' Defaults to OpenApiSsl_Off. The other modes are listed in the constants below.
		''' </summary>
		Private myOpenApiSsl As String = OpenApiSsl_Off							'  SSL設定
		Private mySslPortNo As String = ""										'  SSLポート番号
		' --------------------------------------------------------------------------------------------- '
		Public Const OpenApiSsl_Off As String = "Off"
		Public Const OpenApiSsl_SslOnly As String = "SslOnly"							' SSL通信のみに対応
		Public Const OpenApiSsl_SslBoth As String = "SslBoth"							' SSL通信と非SSL通信の両方に対応
		'-----------------------------------------------------------------------
		' プロパティ
		'-----------------------------------------------------------------------
		Public Property OpenApiEnable() As String									'  OpenAPI設定
			Get
				Return myOpenApiEnable
			End Get
			Set(ByVal value As String)
				myOpenApiEnable = value
			End Set
		End Property

		''' <summary>
		'''  ポート番号
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property PortNo() As String
			Get
				Return myPortNo
			End Get
			Set(ByVal value As String)
				myPortNo = value
			End Set
		End Property

		''' <summary>
		''' 認証・ユーザー名
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property UserName() As String
			Get
				Return myUserName
			End Get
			Set(ByVal value As String)
				myUserName = value
			End Set
		End Property

		''' <summary>
		'''  認証・パスワード
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Password() As String
			Get
				Return myPassword
			End Get
			Set(ByVal value As String)
				myPassword = value
			End Set
		End Property

		''' <summary>
		''' With no XML attribute, this serializes as its own Ssl element, independent of
		''' OpenApiSsl.
		''' </summary>
		Public Property Ssl() As String
			Get
				Return mySsl
			End Get
			Set(ByVal value As String)
				mySsl = value
			End Set
		End Property
		''' <summary>
		''' SSL/TLS 証明書の検証の強化
		''' </summary>
		''' <remarks></remarks>
		Public Property VerificationStrength() As CVerificationStrength
			Get
				Return myVerificationStrength
			End Get
			Set(ByVal Value As CVerificationStrength)
				myVerificationStrength = Value
			End Set
		End Property
		''' <summary>
		'''  SSL設定
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property OpenApiSsl() As String
			Get
				Return myOpenApiSsl
			End Get
			Set(ByVal value As String)
				myOpenApiSsl = value
			End Set
		End Property


		''' <summary>
		'''  SSLポート番号
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property SslPortNo() As String
			Get
				Return mySslPortNo
			End Get
			Set(ByVal value As String)
				mySslPortNo = value
			End Set
		End Property

		'-----------------------------------------------------------------------
		' コンストラクタ
		'-----------------------------------------------------------------------
		Public Sub New()
			MyBase.New()
			' --------------------------------------------------

		End Sub
		'-----------------------------------------------------------------------
		' 関数
		'-----------------------------------------------------------------------
		Public Function Copy() As COpenAPISetting
			Dim objInfo As COpenAPISetting

			' The fresh instance's verification object is replaced below by a copy, so the two
			' never share it.
			objInfo = New COpenAPISetting
			With objInfo
				.OpenApiEnable = OpenApiEnable
				.PortNo = PortNo
				.UserName = UserName
				.Password = Password
				.Ssl = Ssl
				' Copied rather than assigned, so changing the copy's verification settings leaves
				' this instance unchanged.
				.VerificationStrength = VerificationStrength.Copy()
				.OpenApiSsl = OpenApiSsl
				.SslPortNo = SslPortNo
			End With
			Return objInfo
		End Function
		Public Function Equals(ByVal objInfo As COpenAPISetting) As Boolean

			' objInfo must not be Nothing, and this instance's string fields must not be Nothing.
			' String comparison is ordinal and case-sensitive, and it includes Password.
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
