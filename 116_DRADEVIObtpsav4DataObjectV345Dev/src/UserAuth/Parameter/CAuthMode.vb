' Holds the user-authentication mode settings for XML exchange: authentication type, list
' authentication, assigned administrator count, public user, the public user's default login, box
' administrator mode, and a nested server setting. Every flag is stored as a string so it
' serializes as element text. XmlIgnore Boolean properties convert those strings in both
' directions. ListOn, PublicUser and BoxAdmin hold "True"/"False" text converted with CBool and
' CStr, while the default-login flag holds the Enable/Disable constants. Copy and Equals cover all
' seven stored settings, with Equals comparing the three CBool-based flags through their Boolean
' views.
Imports System.Xml.Serialization
Namespace UserAuth.Parameter

	<XmlType("AuthMode")> _
	Public Class CAuthMode
		''' <summary>認証タイプ：なし</summary>
		Public Const AuthType_None As String = "None"
		''' <summary>認証タイプ：サーバー</summary>
		Public Const AuthType_Server As String = "Server"
		''' <summary>認証タイプ：デバイス</summary>
		Public Const AuthType_Device As String = "Device"
		''' <summary>認証タイプ：ミドルサーバー</summary>
		Public Const AuthType_MiddleServer As String = "MiddleServer"

		''' <summary>デフォルトログイン設定：On</summary>
		Public Const PUDefaultLogin_Enable As String = "Enable"
		''' <summary>デフォルトログイン設定：Off</summary>
		Public Const PUDefaultLogin_Disable As String = "Disable"

		''' <summary>
		''' 認証タイプ
		''' </summary>
		''' <value>認証タイプ(MFP: "ServeTypeNone,ServeTypeServer,ServeTypeDevice,ServeTypeMiddleServer")</value>
		''' <remarks>
		''' = "Server"のとき外部API有効<br/>
		''' = "MiddleServer"のとき外部API可能(MEAP-前面パネルシステム引き継ぎ)
		''' </remarks>
		Private myAuthType As String = ""
		''' <summary>
		''' 一覧認証
		''' </summary>
		''' <value>Enable/Disable</value>
		Private myListOn As String = "False"
		''' <summary>
		''' 管理者認証
		''' </summary>
		''' <value>0-20</value>
		Private myAssignedAuthUser As String = "0"
		''' <summary>
		''' 公開ユーザー
		''' </summary>
		''' <value>Enable/Disable</value>
		Private myPublicUser As String = "False"
		''' <summary>
		'''　公開ユーザーのデフォルトログイン
		''' </summary>
		Private myPublicUserDefaultLogin As String = PUDefaultLogin_Disable
		''' <summary>
		''' ボックスの管理者モード
		''' </summary>
		''' <value>Enable/Disable(前面パネルからの表記。プレミッションの逆)</value>
		Private myBoxAdmin As String = "False"
		''' <summary>
		''' サーバー設定
		''' </summary>
		Private myServerSetting As New CServerSetting
		''' <summary>
		''' 認証タイプを取得または設定
		''' </summary>
		''' <value>認証タイプ("ServeTypeNone,ServeTypeServer,ServeTypeDevice,ServeTypeMiddleServer")</value>
		''' <remarks>
		''' = "Server"のとき外部API有効<br/>
		''' = "MiddleServer"の外部マネージャがサーバー側に実装されたときに使用(それまでは存在してはいけない)
		''' </remarks>
		Public Property AuthType() As String
			Get
				Return Me.myAuthType
			End Get
			Set(ByVal Value As String)
				Me.myAuthType = Value
			End Set
		End Property

		''' <summary>
		''' 一覧認証を取得または設定
		''' </summary>
		''' <value>Enable/Disable</value>
		Public Property ListOn() As String
			Get
				Return Me.myListOn
			End Get
			Set(ByVal Value As String)
				' The stored text must be something CBool accepts ("True"/"False" in any case, or
				' a number), because IsListOn and Equals convert it; text such as "Enable" makes
				' them throw InvalidCastException.
				Me.myListOn = Value
			End Set
		End Property

		''' <summary>
		''' 管理者認証を取得または設定
		''' </summary>
		''' <value>0-20</value>
		Public Property AssignedAuthUser() As String
			Get
				Return Me.myAssignedAuthUser
			End Get
			Set(ByVal Value As String)
				' Stored and compared as text, so "5" and "05" are different values to Equals even
				' though they name the same number.
				Me.myAssignedAuthUser = Value
			End Set
		End Property

		''' <summary>
		''' 公開ユーザーを取得または設定
		''' </summary>
		''' <value>Enable/Disable</value>
		Public Property PublicUser() As String
			Get
				Return Me.myPublicUser
			End Get
			Set(ByVal Value As String)
				Me.myPublicUser = Value
			End Set
		End Property

		''' <summary>
		''' 公開ユーザーのデフォルトログインを取得または設定
		''' </summary>
		''' <value>Enable/Disable</value>
		Public Property PublicUserDefaultLogin() As String
			Get
				Return Me.myPublicUserDefaultLogin
			End Get
			Set(ByVal Value As String)
				Me.myPublicUserDefaultLogin = Value
			End Set
		End Property

		''' <summary>
		''' ボックスの管理者モードを取得または設定
		''' </summary>
		''' <value>Enable/Disable(前面パネルからの表記。プレミッションの逆)</value>
		Public Property BoxAdmin() As String
			Get
				Return Me.myBoxAdmin
			End Get
			Set(ByVal Value As String)
				Me.myBoxAdmin = Value
			End Set
		End Property

		''' <summary>
		''' サーバー設定を取得または設定
		''' </summary>
		''' <value>サーバー設定</value>
		Public Property ServerSetting() As CServerSetting
			Get
				Return Me.myServerSetting
			End Get
			Set(ByVal Value As CServerSetting)
				' Assigns the given instance directly; Copy is the path that produces a separate
				' ServerSetting.
				Me.myServerSetting = Value
			End Set
		End Property
		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()

		End Sub

		''' <summary>
		''' コピー
		''' </summary>
		Public Function Copy() As CAuthMode
			' Strings are assigned as they are; ServerSetting goes through its own Copy so the
			' result does not share this object's reference.
			Dim objInfo As New CAuthMode
			With objInfo
				.AuthType = AuthType
				.ListOn = ListOn
				.AssignedAuthUser = AssignedAuthUser
				.PublicUser = PublicUser
				.PublicUserDefaultLogin = PublicUserDefaultLogin
				.BoxAdmin = BoxAdmin
				.ServerSetting = ServerSetting.Copy()
			End With
			Return objInfo
		End Function

		''' <summary>
		''' Equals
		''' </summary>
		''' <param name="objInfo">設定情報</param>
		Public Overloads Function Equals(ByVal objInfo As CAuthMode) As Boolean
			' objInfo must not be Nothing. AuthType, AssignedAuthUser and PublicUserDefaultLogin
			' compare as case-sensitive text. ListOn, PublicUser and BoxAdmin compare through
			' their Boolean views, so "True" and "true" count as equal, but both sides must parse
			' with CBool.
			With objInfo
				If Not AuthType.Equals(.AuthType) Then Return False
				If Not IsListOn.Equals(.IsListOn) Then Return False
				If Not AssignedAuthUser.Equals(.AssignedAuthUser) Then Return False
				If Not IsPublicUser.Equals(.IsPublicUser) Then Return False
				If Not PublicUserDefaultLogin.Equals(.PublicUserDefaultLogin) Then Return False
				If Not IsBoxAdmin.Equals(.IsBoxAdmin) Then Return False
				If Not ServerSetting.Equals(.ServerSetting) Then Return False
			End With
			Return True
		End Function
		''' <summary>
		''' Server認証ONチェック
		''' </summary>
		''' <retrun>
		''' True  :認証タイプがServerのとき
		''' False :認証タイプがServerでないとき
		''' </retrun>
		Public Function IsAuthTypeServer() As Boolean
			' The constant is the receiver, so a Nothing AuthType gives False instead of throwing.
			' The match is exact and case-sensitive, so "server" is not treated as Server.
			If AuthType_Server.Equals(AuthType) Then
				Return True
			Else
				Return False
			End If
		End Function

		''' <summary>
		''' 一覧認証
		''' </summary>
		''' <value>Enable/Disable</value>
		<XmlIgnore()> _
		Public Property IsListOn() As Boolean
			Get
				' CBool parses the stored text, so "False" gives False; the setter writes back
				' CStr output, which is always "True" or "False".
				Return CBool(myListOn)
			End Get
			Set(ByVal Value As Boolean)
				myListOn = CStr(Value)
			End Set
		End Property

		''' <summary>
		''' 公開ユーザー
		''' </summary>
		''' <value>Enable/Disable</value>
		<XmlIgnore()> _
		Public Property IsPublicUser() As Boolean
			Get
				Return CBool(myPublicUser)
			End Get
			Set(ByVal Value As Boolean)
				myPublicUser = CStr(Value)
			End Set
		End Property

		''' <summary>
		''' ボックス機能の管理者モード
		''' </summary>
		''' <value>
		''' True(Enable)                                : 管理者モードは無効とする<br/>
		''' False(Disable)【前面パネルタッチパネル仕様】: 管理者モードは有効とする
		''' </value>
		''' <remarks>Permission的には逆</remarks>
		<XmlIgnore()> _
		Public Property IsBoxAdmin() As Boolean
			Get
				' Reads the stored flag directly; per the value notes, True means administrator
				' mode is off, the inverse of a permission.
				Return CBool(myBoxAdmin)
			End Get
			Set(ByVal Value As Boolean)
				myBoxAdmin = CStr(Value)
			End Set
		End Property

		''' <summary>
		''' 公開ユーザーのデフォルトログイン
		''' </summary>
		''' <value>
		''' True  : 有効(Enable)
		''' False : 無効(Disable)
		''' </value>
		<XmlIgnore()> _
		Public Property IsPublicUserDefaultLogin() As Boolean
			Get
				' Only the exact text "Enable" reads as True; "Disable", an empty string or any
				' other text reads as False.
				If myPublicUserDefaultLogin = PUDefaultLogin_Enable Then
					Return True
				End If
				Return False
			End Get
			Set(ByVal Value As Boolean)
				' Writes only the two constants, so a value set through this property always reads
				' back unchanged through the getter.
				If Value = True Then
					myPublicUserDefaultLogin = PUDefaultLogin_Enable
				Else
					myPublicUserDefaultLogin = PUDefaultLogin_Disable
				End If
			End Set
		End Property
	End Class
End Namespace
