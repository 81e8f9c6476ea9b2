' Holds the settings for searching a directory server for users before they are registered on the
' device for authentication, split into an outer CAuthDataSearch and its nested
' CAuthDataSearchServerSetting. Most values are stored as text, such as "On"/"Off" flags, ports
' and method names. Boolean properties marked XmlIgnore translate these strings for code, while
' the strings themselves go to XML. Copy and Equals cascade: the outer class delegates to the
' server setting, which delegates in turn to its verification strength and LDAP user objects. An
' edit flag tracks editing state in memory only; it is copied but neither serialized nor compared.
Imports System.Xml.Serialization
Imports DevAdScanTo = DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.Parameter

Namespace UserAuth.Parameter

	''' <summary>
	''' クラス：認証を行うためにデバイスに登録するユーザ情報の検索機能
	''' </summary>
	''' <remarks></remarks>
	<XmlType(TypeName:="AuthDataSearch")> _
	Public Class CAuthDataSearch

		''' <summary>
		''' メンバ変数
		''' </summary>
		''' <remarks></remarks>
		Private myEnable As String

		''' <summary>
		''' Copy and Equals call into this without a Nothing check, so it must stay assigned.
		''' </summary>
		Private myServerSetting As CAuthDataSearchServerSetting

		''' <summary>
		''' Its property is XmlIgnore, so after deserialization this holds the constructor's
		''' NotRegistered. IsError and IsEdited read only this field.
		''' </summary>
		Private myEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag

		''' <summary>
		''' 定数定義
		''' </summary>
		''' <remarks></remarks>
		Public Const FUNC_COMMON_ON As String = "On"
		Public Const FUNC_COMMON_OFF As String = "Off"

		''' <summary>
		''' 使用可否 (On/Off)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

		''' <summary>
		''' サーバー設定
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlElement("ServerSetting")> _
		Public Property ServerSetting() As CAuthDataSearchServerSetting
			Get
				Return myServerSetting
			End Get
			Set(ByVal Value As CAuthDataSearchServerSetting)
				myServerSetting = Value
			End Set
		End Property

		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			myEnable = FUNC_COMMON_OFF
			myServerSetting = New CAuthDataSearchServerSetting()

			myEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
		End Sub

		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>複製したオブジェクト</returns>
		''' <remarks></remarks>
		Public Function Copy() As CAuthDataSearch
			Dim objInfo As New CAuthDataSearch()

			With objInfo
				.Enable = Enable
				.ServerSetting = ServerSetting.Copy()

				' EditFlag is carried into the clone, but Equals never looks at it, so two objects
				' that differ only in edit state compare equal.
				.EditFlag = EditFlag
			End With
			Return objInfo
		End Function

		''' <summary>
		''' 内容比較
		''' </summary>
		''' <param name="objInfo">比較対象オブジェクト</param>
		''' <returns>True:一致,False:不一致</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CAuthDataSearch) As Boolean
			' Only Enable and ServerSetting are compared. Enable is compared ordinally, so "on"
			' and "On" differ here even though IsEnable treats both as True. A Nothing argument or
			' a Nothing Enable on this object throws NullReferenceException.
			With objInfo
				If Not Me.Enable.Equals(.Enable) Then
					Return False
				End If
				If Not Me.ServerSetting.Equals(.ServerSetting) Then
					Return False
				End If
			End With
			Return True
		End Function

		''' <summary>
		''' 使用
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlIgnoreAttribute()> _
		Public Property IsEnable() As Boolean
			Get
				' Nothing and empty both count as disabled. Otherwise the match ignores case, so
				' "on" or "ON" gives True and any other text, such as "Yes", gives False.
				If myEnable Is Nothing OrElse myEnable.Length = 0 Then
					Return False
				Else
					If myEnable.ToUpper.Equals(FUNC_COMMON_ON.ToUpper) Then
						Return True
					Else
						Return False
					End If
				End If
			End Get
			Set(ByVal Value As Boolean)
				' Writing always stores the canonical "On" or "Off", which replaces whatever
				' spelling was read from XML.
				If Value = True Then
					myEnable = FUNC_COMMON_ON
				Else
					myEnable = FUNC_COMMON_OFF
				End If
			End Set
		End Property

		''' <summary>
		''' 編集
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlIgnoreAttribute()> _
		Public Property EditFlag() As DataObjectV521.Device.Common.CEnumDefine.EEditFlag
			Get
				Return myEditFlag
			End Get
			Set(ByVal Value As DataObjectV521.Device.Common.CEnumDefine.EEditFlag)
				myEditFlag = Value
			End Set
		End Property

		''' <summary>
		''' エラーか
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IsError() As Boolean
			With myEditFlag
				' Both OnError and OnErrorDuplicate count as errors; every other flag, including
				' Modified, returns False.
				Select Case myEditFlag
					Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError, _
						DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
						Return True

					Case Else
						Return False

				End Select
			End With
		End Function

		''' <summary>
		''' 編集済ステータスかチェック
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IsEdited() As Boolean

			With myEditFlag
				' Only Modified counts as edited, so an entry in an error state is reported by
				' IsError and returns False here.
				Select Case myEditFlag
					Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
						Return True
					Case Else
						Return False
				End Select
			End With
		End Function

	End Class

	''' <summary>
	''' クラス：CAuthDataSearchServerSettingクラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CAuthDataSearchServerSetting

		''' <summary>
		''' メンバ変数
		''' </summary>
		''' <remarks></remarks>
		Private myTimeOut As String
		Private myServerAddress As String
		Private mySearchBase As String
		Private mySearchAttribute As String
		Private myGetUserName As String
		Private myUserNameAttribute As String

		''' <summary>
		''' The SSL and referral flags are "On"/"Off" text read through IsSslOn and IsReferral.
		''' Ports and the timeout are kept as strings and are never parsed in this class.
		''' </summary>
		Private mySslOn As String
		Private myVerificationStrength As DevAdScanTo.CVerificationStrength
		Private myPortNo As String
		Private mySslPortNo As String
		Private myAuthenticationMethod As String

		Private myLdapUser As CLdapUser
		Private myReferral As String
		Private mySynchronizedServer As String

		''' <summary>
		''' 定数定義
		''' </summary>
		''' <remarks></remarks>
		Public Const COMMON_ON As String = "On"
		Public Const COMMON_OFF As String = "Off"

		''' <summary>
		''' These give the expected values for GetUserName and AuthenticationMethod, but the setters
		''' store any string without checking against them.
		''' </summary>
		Public Const GetUserName_CardId As String = "CardId"
		Public Const GetUserName_UserName As String = "UserName"

		Public Const AuthenticationMethod_Simple As String = "Simple"
		Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
		Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
		Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
		Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"

		''' <summary>
		''' タイムアウト
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set(ByVal Value As String)
				myTimeOut = Value
			End Set
		End Property

		''' <summary>
		''' サーバーアドレス
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ServerAddress() As String
			Get
				Return myServerAddress
			End Get
			Set(ByVal Value As String)
				myServerAddress = Value
			End Set
		End Property

		''' <summary>
		''' 検索開始位置
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property SearchBase() As String
			Get
				Return mySearchBase
			End Get
			Set(ByVal Value As String)
				mySearchBase = Value
			End Set
		End Property

		''' <summary>
		''' 検索条件
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property SearchAttribute() As String
			Get
				Return mySearchAttribute
			End Get
			Set(ByVal Value As String)
				mySearchAttribute = Value
			End Set
		End Property

		''' <summary>
		''' ユーザー名属性 (CardId/UserName)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property GetUserName() As String
			Get
				Return myGetUserName
			End Get
			Set(ByVal Value As String)
				myGetUserName = Value
			End Set
		End Property

		''' <summary>
		''' ユーザー名属性
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property UserNameAttribute() As String
			Get
				Return myUserNameAttribute
			End Get
			Set(ByVal Value As String)
				myUserNameAttribute = Value
			End Set
		End Property

		''' <summary>
		''' SSL
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property SslOn() As String
			Get
				Return mySslOn
			End Get
			Set(ByVal Value As String)
				mySslOn = Value
			End Set
		End Property

		''' <summary>
		''' 証明書検証強度
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property VerificationStrength() As DevAdScanTo.CVerificationStrength
			Get
				Return myVerificationStrength
			End Get
			Set(ByVal Value As DevAdScanTo.CVerificationStrength)
				myVerificationStrength = Value
			End Set
		End Property

		''' <summary>
		''' ポート番号
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property PortNo() As String
			Get
				Return myPortNo
			End Get
			Set(ByVal Value As String)
				myPortNo = Value
			End Set
		End Property

		''' <summary>
		''' SSLポート番号
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property SslPortNo() As String
			Get
				Return mySslPortNo
			End Get
			Set(ByVal Value As String)
				mySslPortNo = Value
			End Set
		End Property

		''' <summary>
		''' 検索時認証方式 (Simple/DigestMd5/GssSpnego/Ntlmv1/Ntlmv2)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property AuthenticationMethod() As String
			Get
				Return myAuthenticationMethod
			End Get
			Set(ByVal Value As String)
				myAuthenticationMethod = Value
			End Set
		End Property

		''' <summary>
		''' LDAP検索時認証情報
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property LdapUser() As CLdapUser
			Get
				Return myLdapUser
			End Get
			Set(ByVal Value As CLdapUser)
				myLdapUser = Value
			End Set
		End Property

		''' <summary>
		''' リファーラル
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Referral() As String
			Get
				Return myReferral
			End Get
			Set(ByVal Value As String)
				myReferral = Value
			End Set
		End Property

		''' <summary>
		''' サーバー名
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property SynchronizedServer() As String
			Get
				Return mySynchronizedServer
			End Get
			Set(ByVal Value As String)
				mySynchronizedServer = Value
			End Set
		End Property


		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' 389 and 636 are the well-known ports for LDAP and LDAP over SSL, held in PortNo and
			' SslPortNo. Referral starts On while SSL starts Off.
			myTimeOut = "60"
			myServerAddress = "0.0.0.0"
			mySearchBase = ""
			mySearchAttribute = "uid"
			myGetUserName = GetUserName_CardId
			myUserNameAttribute = "uid"

			mySslOn = COMMON_OFF
			myVerificationStrength = New DevAdScanTo.CVerificationStrength()
			myPortNo = "389"
			mySslPortNo = "636"
			myAuthenticationMethod = AuthenticationMethod_Simple

			myLdapUser = New CLdapUser()
			myReferral = COMMON_ON
			mySynchronizedServer = "0"
		End Sub


		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>複製したオブジェクト</returns>
		''' <remarks></remarks>
		Public Function Copy() As CAuthDataSearchServerSetting

			Dim objInfo As New CAuthDataSearchServerSetting()
			With objInfo

				.TimeOut = TimeOut
				.ServerAddress = ServerAddress
				.SearchBase = SearchBase
				.SearchAttribute = SearchAttribute
				.GetUserName = GetUserName
				.UserNameAttribute = UserNameAttribute

				.SslOn = SslOn
				' VerificationStrength and LdapUser come from their own Copy methods. Every other
				' member is an immutable string, so assigning it directly means a later set on one
				' object never reaches the other.
				.VerificationStrength = VerificationStrength.Copy
				.PortNo = PortNo
				.SslPortNo = SslPortNo
				.AuthenticationMethod = AuthenticationMethod
				.Referral = Referral

				.LdapUser = LdapUser.Copy
				.SynchronizedServer = SynchronizedServer

			End With
			Return objInfo
		End Function

		''' <summary>
		''' 内容比較
		''' </summary>
		''' <param name="objInfo">比較対象オブジェクト</param>
		''' <returns>True:一致,False:不一致</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CAuthDataSearchServerSetting) As Boolean
			' Fields are compared ordinally in a fixed order, and the first mismatch returns
			' False. A Nothing argument, or a Nothing string on this object, throws
			' NullReferenceException.
			With objInfo
				If Not Me.TimeOut.Equals(.TimeOut) Then
					Return False
				End If
				If Not Me.ServerAddress.Equals(.ServerAddress) Then
					Return False
				End If
				If Not Me.SearchBase.Equals(.SearchBase) Then
					Return False
				End If
				If Not Me.SearchAttribute.Equals(.SearchAttribute) Then
					Return False
				End If
				If Not Me.GetUserName.Equals(.GetUserName) Then
					Return False
				End If
				If Not Me.UserNameAttribute.Equals(.UserNameAttribute) Then
					Return False
				End If

				If Not Me.SslOn.Equals(.SslOn) Then
					Return False
				End If
				If Not Me.VerificationStrength.Equals(.VerificationStrength) Then
					Return False
				End If
				If Not Me.PortNo.Equals(.PortNo) Then
					Return False
				End If
				' SslPortNo only matters when SSL is on. For example, two settings that differ
				' only in SslPortNo, 636 against 6360, are equal while SslOn is "Off". SslOn was
				' already matched above, so both sides share the same SSL state at this point.
				If Me.IsSslOn Then
					If Not Me.SslPortNo.Equals(.SslPortNo) Then
						Return False
					End If
				End If
				If Not Me.AuthenticationMethod.Equals(.AuthenticationMethod) Then
					Return False
				End If
				If Not Me.Referral.Equals(.Referral) Then
					Return False
				End If

				If Not Me.LdapUser.Equals(.LdapUser) Then
					Return False
				End If
				If Not Me.SynchronizedServer.Equals(.SynchronizedServer) Then
					Return False
				End If
			End With
			Return True
		End Function

		''' <summary>
		''' SSL
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlIgnoreAttribute()> _
		Public Property IsSslOn() As Boolean
			Get
				' Reading this rewrites an empty or Nothing SslOn to "Off", so a plain read,
				' including the one from Equals, can change the stored string. The match is
				' case-sensitive, unlike IsEnable: "on" reads as False.
				If String.IsNullOrEmpty(mySslOn) Then mySslOn = COMMON_OFF
				If mySslOn.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value = True Then
					mySslOn = COMMON_ON
				Else
					mySslOn = COMMON_OFF
				End If
			End Set
		End Property

		''' <summary>
		''' リファーラル
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlIgnoreAttribute()> _
		Public Property IsReferral() As Boolean
			Get
				' Same normalization as IsSslOn: an empty or Nothing referral is stored as "Off"
				' on first read and counts as off, and only the exact text "On" gives True.
				If String.IsNullOrEmpty(myReferral) Then myReferral = COMMON_OFF
				If myReferral.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value = True Then
					myReferral = COMMON_ON
				Else
					myReferral = COMMON_OFF
				End If
			End Set
		End Property

	End Class

End Namespace
