' Holds a device's user-authentication settings as seven parameter objects (common,
' authentication, tracking, public user, user-tracking link, authentication-print link and print
' easy login), plus four edit-state flags for local and server editing. The read-only mode
' properties turn the pair of strings AuthMode.AuthType and TrackMode.TrackType into the
' EAuthMode, EAuthModeSimple and EAuthModeSimple_MideVan codes, and SimpleTrackMode is derived in
' turn from SimpleAuthenticateMode. TrackWithAuthentication reads and rewrites TrackType as a
' "True"/"False" string. Copy, Equals and the IsSame* methods compare or duplicate whole settings,
' and the Is*Error/Is*Edited pairs classify each flag. Computed properties and two of the server
' flags carry XmlIgnore, so XmlSerializer writes only the parameter parts, EditFlag and
' ServerEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter

Namespace UserAuth
	''' <summary>
	''' The XmlType attribute makes XmlSerializer use the element type name AuthSetting instead of
	''' the class name.
	''' </summary>
	<System.Xml.Serialization.XmlType("AuthSetting")> _
	Public Class CAuthSetting
		''' <summary>オブジェクトの編集状態を示します。</summary>
		Dim myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
		''' <summary>共通設定情報を示します。</summary>
		Dim myCommonMode As CCommonMode = New CCommonMode
		''' <summary>認証設定情報を示します。</summary>
		Dim myAuthMode As CAuthMode = New CAuthMode
		''' <summary>課金・集計設定情報を示します。</summary>
		Dim myTrackMode As CTrackMode = New CTrackMode
		''' <summary>パブリックユーザー設定情報を示します。</summary>
		Dim myPublicUserSetting As CAuthUserSetting = New CAuthUserSetting
		''' <summary>ユーザーと課金・集計の関連付けを示します。</summary>
		Dim myUserAndTrack As CUserAndTrack = New CUserAndTrack
		''' <summary>[認証 / 印刷]連動設定情報を示します。</summary>
		Dim myAuthAndPrintSetting As CAuthAndPrintSetting = New CAuthAndPrintSetting
		''' <summary>印刷簡易ログイン設定情報を示します。</summary>
		Dim myPrintEasyAuthentication As CPrintEasyAuthentication = New CPrintEasyAuthentication
		''' <summary>オブジェクトのサーバー編集状態を示します。</summary>
		Dim myServerEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered

		''' <summary>オブジェクトの編集状態を設定・取得</summary>
		Public Property EditFlag() As CEnumDefine.EEditFlag
			Set(ByVal value As CEnumDefine.EEditFlag)
				Me.myEditFlag = value
			End Set
			Get
				Return Me.myEditFlag
			End Get
		End Property
		''' <summary>共通設定情報を設定・取得</summary>
		Public Property CommonMode() As CCommonMode
			Set(ByVal value As CCommonMode)
				Me.myCommonMode = value
			End Set
			Get
				Return Me.myCommonMode
			End Get
		End Property
		''' <summary>認証設定情報を設定・取得</summary>
		Public Property AuthMode() As CAuthMode
			Set(ByVal value As CAuthMode)
				Me.myAuthMode = value
			End Set
			Get
				Return Me.myAuthMode
			End Get
		End Property
		''' <summary>課金・集計設定情報を設定・取得</summary>
		Public Property TrackMode() As CTrackMode
			Set(ByVal value As CTrackMode)
				Me.myTrackMode = value
			End Set
			Get
				Return Me.myTrackMode
			End Get
		End Property
		''' <summary>パブリックユーザー設定情報を設定・取得</summary>
		Public Property PublicUserSetting() As CAuthUserSetting
			Set(ByVal value As CAuthUserSetting)
				Me.myPublicUserSetting = value
			End Set
			Get
				Return Me.myPublicUserSetting
			End Get
		End Property
		''' <summary>ユーザーと課金・集計の関連付けを設定・取得</summary>
		Public Property UserAndTrack() As CUserAndTrack
			Set(ByVal value As CUserAndTrack)
				Me.myUserAndTrack = value
			End Set
			Get
				Return Me.myUserAndTrack
			End Get
		End Property
		''' <summary>[認証 / 印刷]連動設定情報を設定・取得</summary>
		Public Property AuthAndPrintSetting() As CAuthAndPrintSetting
			Set(ByVal value As CAuthAndPrintSetting)
				Me.myAuthAndPrintSetting = value
			End Set
			Get
				Return Me.myAuthAndPrintSetting
			End Get
		End Property
		''' <summary>印刷簡易ログイン設定情報を設定・取得</summary>
		Public Property PrintEasyAuthentication() As CPrintEasyAuthentication
			Set(ByVal value As CPrintEasyAuthentication)
				Me.myPrintEasyAuthentication = value
			End Set
			Get
				Return Me.myPrintEasyAuthentication
			End Get
		End Property
		''' <summary>オブジェクトのサーバー編集状態を設定・取得</summary>
		Public Property ServerEditFlag() As CEnumDefine.EEditFlag
			Set(ByVal value As CEnumDefine.EEditFlag)
				Me.myServerEditFlag = value
			End Set
			Get
				Return Me.myServerEditFlag
			End Get
		End Property

		Public Const BoxOperation_Public As String = "Public"
		Public Const BoxOperation_Delete As String = "Delete"
		''' <summary>
		''' 認証設定を示します
		''' </summary>
		Public Enum EAuthMode
			''' <summary>
			''' AuthenticateMode produces only None, Device, DeviceTrack, DeviceTrackWith,
			''' TrackAccount, TrackPasswordOnly and ErrorMode from the stored strings; this class
			''' produces no other member.
			''' </summary>
			None = 0		'0		'［ユーザー管理］ 認証を行わない。認証なし運用
			Device = 1		'1		'［ユーザー管理］ 装置に登録されたユーザーにより認証を行う。フルバージョン・ユーザー運用
			Server = 2 		'2		'［ユーザー管理］ 共通サーバーに登録されたユーザーにより認証を行う。サーバー運用
			DeviceTrack = 3 	'3		'［課金・集計］ 認証＋課金・集計を行わない。フルバージョン・アカウント運用
			DeviceTrackWith = 4	'4		'［課金・集計］ 認証設定と同一の情報で課金・集計を行う。フルバージョン・ユーザー運用
			ServerTrack = 5 		'5		'［課金・集計］ 認証＋課金・集計を行わない。サーバー運用
			ServerTrackWith = 6	'6		'［課金・集計］ 認証設定と同一の情報で課金・集計を行う。サーバー運用
			TrackAccount = 7		'7		'［課金・集計］ アカウントとパスワードにより課金・集計を行う。全てのユーザーに適用（デフォルトアカウント運用）
			TrackPasswordOnly = 8 '8		'［課金・集計］ パスワードのみにより課金・集計を行う。全てのユーザーに適用（パスワードのみ運用）

			MiddleServer = 9 		'9		'［ユーザー管理］ミドルサーバーでユーザー認証する
			DeviceServer = 10		'10	'［ユーザー管理］ 装置に登録されたユーザー、及びミドルサーバーに登録されたユーザーにより認証を行う
			DeviceServerTrack = 11 		'11	'［課金・集計］ 認証＋課金・集計を行わない。認証（装置、ミドルサーバー）を設定
			DeviceServerTrackWith = 12	'12	'［課金・集計］ 認証設定と同一の情報で課金・集計を行う。認証（装置、ミドルサーバー）を設定

			ErrorMode = 13	 '	認証モードのエラー時用（未定義）
		End Enum
		''' <summary>
		'''認証設定を示します　※ZUSの仕様
		''' </summary>
		Public Enum EAuthModeSimple
			''' <summary>
			''' SimpleAuthenticateMode returns None, UserAuth, UserAuthAndTrack, TrackAccount,
			''' TrackPasswordOnly or ErrorMode; it never returns MiddleServer (5).
			''' </summary>
			None = 0		'0		'［ユーザー管理］ 認証を行わない。認証なし運用
			UserAuth = 1		'1		'［ユーザー管理］ 装置に登録されたユーザーにより認証を行う。フルバージョン・ユーザー運用
			UserAuthAndTrack = 2 	'2		'［課金・集計］ 認証設定と同一の情報で課金・集計を行う。フルバージョン・ユーザー運用
			TrackAccount = 3		'3		'［課金・集計］ アカウントとパスワードにより課金・集計を行う。全てのユーザーに適用（デフォルトアカウント運用）
			TrackPasswordOnly = 4 '4		'［課金・集計］ パスワードのみにより課金・集計を行う。全てのユーザーに適用（パスワードのみ運用）
			MiddleServer = 5 		'5		'［ユーザー管理］ミドルサーバーでユーザー認証する

			ErrorMode = 6	 '	認証モードのエラー時用（未定義）
		End Enum

		Public Enum EAuthModeSimple_MideVan
			None = 0		'0		'［ユーザー管理］ 認証を行わない。認証なし運用
			UserAuth = 1		'1		'［ユーザー管理］ 装置に登録されたユーザーにより認証を行う。フルバージョン・ユーザー運用
			UserAuthAndTrack = 2 	'2		'［課金・集計］ 認証設定と同一の情報で課金・集計を行う。フルバージョン・ユーザー運用
			TrackAccount = 3		'3		'［課金・集計］ アカウントとパスワードにより課金・集計を行う。全てのユーザーに適用（デフォルトアカウント運用）
			TrackPasswordOnly = 4 '4		'［課金・集計］ パスワードのみにより課金・集計を行う。全てのユーザーに適用（パスワードのみ運用）
			MiddleServer = 5 		'5		'［ユーザー管理］ミドルサーバーでユーザー認証する
			Server = 6 		'6		'［ユーザー管理］ 共通サーバーに登録されたユーザーにより認証を行う。サーバー運用
			TrackAndServer = 7 	'7		'［課金・集計］ 共通サーバーに登録されたユーザーにより認証＋課金・集計を行わない。サーバー運用
			UserAuthAndServer = 8		 '8		'［ユーザー管理］ 共通サーバーに登録されたユーザーにより認証を行う。フルバージョン・サーバー運用
			UserAuthAndTrackAndServer = 9	 '9		'［課金・集計］ 共通サーバーに登録されたユーザーにより  認証＋課金・集計を行う。フルバージョン・サーバー運用
			UserAuthAndExtServer = 10			 '10		'［ユーザー管理］ 共通サーバー、及びミドルサーバーに登録されたユーザーにより認証を行うフルバージョン・サーバー運用
			UserAuthAndTrackAndExtServer = 11 '		'11		'［課金・集計］ 共通サーバー、及びミドルサーバーに登録されたユーザーにより認証＋課金・集計を行う。フルバージョン・サーバー運用
			''' <summary>
			''' SimpleAuthenticateMode_MideVan only returns values 0 to 4, or 12.
			''' </summary>
			ErrorMode = 12	 '	認証モードのエラー時用（未定義）
		End Enum
		Public Enum ETrackModeSimple
			''' <summary>
			''' SimpleTrackMode maps both TrackAccount and UserAuthAndTrack to Account (1), and maps
			''' TrackPasswordOnly to Password (2).
			''' </summary>
			None = 0
			Account = 1
			Password = 2
		End Enum
		''' <summary>
		''' Each settings part is copied through its own Copy, and the two edit flags are copied by
		''' value.
		''' </summary>
		Public Shadows Function Copy() As CAuthSetting
			Dim retObj As New CAuthSetting
			With retObj
				.EditFlag = Me.EditFlag
				.CommonMode = Me.CommonMode.Copy
				.AuthMode = Me.AuthMode.Copy
				.TrackMode = Me.TrackMode.Copy
				.PublicUserSetting = Me.PublicUserSetting.Copy
				.UserAndTrack = Me.UserAndTrack.Copy
				.AuthAndPrintSetting = Me.AuthAndPrintSetting.Copy
				.PrintEasyAuthentication = Me.PrintEasyAuthentication.Copy
				.ServerEditFlag = Me.ServerEditFlag
				' These two flags carry XmlIgnore, so Copy is what carries them over; an XML round
				' trip creates the object through New and resets them to Registered.
				.ServerDetailEditFlag = Me.ServerDetailEditFlag
				.ServerDownEditFlag = Me.ServerDownEditFlag
			End With
			Return retObj
		End Function
		''' <summary>
		''' Shadows hides Object.Equals by name, so this overload runs only on CAuthSetting-typed
		''' calls, and a call through an Object reference gets the inherited reference comparison.
		''' None of the four edit flags is compared, and a Nothing argument throws
		''' NullReferenceException at the first member access.
		''' </summary>
		Public Shadows Function Equals(ByVal objInfo As CAuthSetting) As Boolean
			With objInfo
				If Me.CommonMode.Equals(.CommonMode) = False Then
					Return False
				End If
				If Me.AuthMode.Equals(.AuthMode) = False Then
					Return False
				End If
				If Me.TrackMode.Equals(.TrackMode) = False Then
					Return False
				End If
				' PublicUserSetting is compared only when this side uses the public user and the
				' other side's AuthType is "Device". With any other AuthType, two settings that
				' differ only in public user data compare equal.
				If Me.AuthMode.IsPublicUser Then
					'パブリックユーザーを使う場合でも、認証がデバイスの場合以外は、パブリックユーザー情報は
					'登録/変更/削除できません。（登録/変更/削除してはいけない）
					If objInfo.AuthMode.AuthType = "Device" Then
						If Me.PublicUserSetting.Equals(.PublicUserSetting) = False Then
							Return False
						End If
					End If
				End If
				If Me.UserAndTrack.Equals(.UserAndTrack) = False Then
					Return False
				End If
				If Me.AuthAndPrintSetting.Equals(.AuthAndPrintSetting) = False Then
					Return False
				End If
				If Me.PrintEasyAuthentication.Equals(.PrintEasyAuthentication) = False Then
					Return False
				End If

			End With
			Return True
		End Function
		''' <summary>
		''' The getter returns "False" whenever AuthType is "None", "True" for TrackType
		''' "OnWithUserAuthentication" or "UserSelect", and "False" for any other TrackType.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> Public Property TrackWithAuthentication() As String
			Get
				If Me.AuthMode.AuthType.Equals("None") Then
					Return System.Boolean.FalseString
				End If
				If Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") _
				OrElse Me.TrackMode.TrackType.Equals("UserSelect") Then
					Return System.Boolean.TrueString
				Else
					Return System.Boolean.FalseString
				End If
			End Get
			Set(ByVal value As String)
				' The setter does nothing when authentication is off or when tracking is "None" or
				' "Password". Otherwise it toggles between "OnWithUserAuthentication" and
				' "AccountPassword", so a stored "UserSelect" is replaced either way. Example:
				' Device with AccountPassword set to "True" becomes OnWithUserAuthentication, and
				' the getter then returns "True".
				If Me.AuthMode.AuthType.Equals("None") Then
					Return
				End If
				If Me.TrackMode.TrackType.Equals("None") Then
					Return
				End If
				If Me.TrackMode.TrackType.Equals("Password") Then
					Return
				End If
				' Convert.ToBoolean accepts "True" or "False" in any letter case and throws
				' FormatException for other text.
				If System.Convert.ToBoolean(value) Then
					Me.TrackMode.TrackType = "OnWithUserAuthentication"
				Else
					Me.TrackMode.TrackType = "AccountPassword"
				End If
			End Set
		End Property
		<System.Xml.Serialization.XmlIgnore()> Public ReadOnly Property IsTrackWithAuthentication() As Boolean
			Get
				' CType parses the getter's TrueString or FalseString, so this value always
				' mirrors TrackWithAuthentication.
				Return CType(Me.TrackWithAuthentication, Boolean)
			End Get
		End Property
		''' <summary>
		''' Server-side detail edit state. Like myServerDownEditFlag, it starts at Registered and is
		''' kept out of XML by its property's XmlIgnore.
		''' </summary>
		Dim myServerDetailEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered

		<System.Xml.Serialization.XmlIgnore()> Public Property ServerDetailEditFlag() As CEnumDefine.EEditFlag
			Set(ByVal Value As CEnumDefine.EEditFlag)
				Me.myServerDetailEditFlag = Value
			End Set
			Get
				Return Me.myServerDetailEditFlag
			End Get
		End Property
		Dim myServerDownEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered

		<System.Xml.Serialization.XmlIgnore()> Public Property ServerDownEditFlag() As CEnumDefine.EEditFlag
			Set(ByVal Value As CEnumDefine.EEditFlag)
				Me.myServerDownEditFlag = Value
			End Set
			Get
				Return Me.myServerDownEditFlag
			End Get
		End Property
		''' <summary>
		''' With AuthType "None", TrackType "None" gives None, "AccountPassword" or "UserSelect"
		''' gives TrackAccount, and "Password" gives TrackPasswordOnly. With "Device", "None" gives
		''' Device, "AccountPassword" or "UserSelect" gives DeviceTrack, and
		''' "OnWithUserAuthentication" gives DeviceTrackWith.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()>
		Public ReadOnly Property AuthenticateMode() As EAuthMode
			Get
				Dim authtype As String = Me.AuthMode.AuthType
				Select Case authtype
					Case "None"
						Select Case Me.TrackMode.TrackType
							Case "None"
								Return EAuthMode.None
							Case "AccountPassword", "UserSelect"
								Return EAuthMode.TrackAccount
							Case "Password"
								Return EAuthMode.TrackPasswordOnly
							Case Else
								' Debug.Assert fires only in debug builds; a release build
								' silently returns ErrorMode for an unlisted TrackType.
								Debug.Assert(False, "not assigned value:" & Me.TrackMode.TrackType)
								Return EAuthMode.ErrorMode
						End Select
					Case "Device"
						Select Case Me.TrackMode.TrackType
							Case "None"
								Return EAuthMode.Device
							Case "AccountPassword", "UserSelect"
								Return EAuthMode.DeviceTrack
							Case "OnWithUserAuthentication"
								Return EAuthMode.DeviceTrackWith
							Case "UserSelect"
								Return EAuthMode.DeviceTrackWith
							Case Else
								Debug.Assert(False, "not assigned value:" & Me.TrackMode.TrackType)
								Return EAuthMode.ErrorMode
						End Select
					' Any AuthType other than "None" or "Device" yields ErrorMode without
					' asserting.
					Case Else
						Return EAuthMode.ErrorMode
				End Select
			End Get
		End Property
		''' <summary>
		''' Reads SimpleAuthenticateMode, not the strings. A code with no Case here, such as
		''' MiddleServer, reaches End Get and returns the enum default None (0).
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()>
		Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
			Get
				Select Case Me.SimpleAuthenticateMode
					Case EAuthModeSimple.ErrorMode
						Return ETrackModeSimple.None
					Case EAuthModeSimple.None
						Return ETrackModeSimple.None
					Case EAuthModeSimple.TrackAccount
						Return ETrackModeSimple.Account
					Case EAuthModeSimple.TrackPasswordOnly
						Return ETrackModeSimple.Password
					Case EAuthModeSimple.UserAuth
						Return ETrackModeSimple.None
					Case EAuthModeSimple.UserAuthAndTrack
						Return ETrackModeSimple.Account
				End Select
			End Get
		End Property
		''' <summary>
		''' Unlike AuthenticateMode, "UserSelect" under AuthType "None" is not listed here and
		''' yields ErrorMode. Under "Device", the three tracking types collapse into one code; for
		''' example, Device with OnWithUserAuthentication gives UserAuthAndTrack (2).
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()>
		Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
			Get
				Dim authtype As String = Me.AuthMode.AuthType
				Select Case authtype
					Case "None"
						Select Case Me.TrackMode.TrackType
							Case "None"
								Return EAuthModeSimple.None
							Case "AccountPassword"
								Return EAuthModeSimple.TrackAccount
							Case "Password"
								Return EAuthModeSimple.TrackPasswordOnly
							Case Else
								Debug.Assert(False, "not assigned value:" & Me.TrackMode.TrackType)
								Return EAuthModeSimple.ErrorMode
						End Select
					Case "Device"
						Select Case Me.TrackMode.TrackType
							Case "None"
								Return EAuthModeSimple.UserAuth
							Case "AccountPassword"
								Return EAuthModeSimple.UserAuthAndTrack
							Case "OnWithUserAuthentication"
								Return EAuthModeSimple.UserAuthAndTrack
							Case "UserSelect"
								Return EAuthModeSimple.UserAuthAndTrack
							Case Else
								Debug.Assert(False, "not assigned value:" & Me.TrackMode.TrackType)
								Return EAuthModeSimple.ErrorMode
						End Select
					Case Else
						Return EAuthModeSimple.ErrorMode
				End Select
			End Get
		End Property
		''' <summary>
		''' Makes the same decisions as SimpleAuthenticateMode. Members 0 to 4 carry the same
		''' numbers in both enums, but the error code is 12 here against 6 there.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()>
		Public ReadOnly Property SimpleAuthenticateMode_MideVan() As EAuthModeSimple_MideVan
			Get
				Dim authtype As String = Me.AuthMode.AuthType
				Select Case authtype
					Case "None"
						Select Case Me.TrackMode.TrackType
							Case "None"
								Return EAuthModeSimple_MideVan.None
							Case "AccountPassword"
								Return EAuthModeSimple_MideVan.TrackAccount
							Case "Password"
								Return EAuthModeSimple_MideVan.TrackPasswordOnly
							Case Else
								Debug.Assert(False, "not assigned value:" & Me.TrackMode.TrackType)
								Return EAuthModeSimple_MideVan.ErrorMode
						End Select
					Case "Device"
						Select Case Me.TrackMode.TrackType
							Case "None"
								Return EAuthModeSimple_MideVan.UserAuth
							Case "AccountPassword"
								Return EAuthModeSimple_MideVan.UserAuthAndTrack
							Case "OnWithUserAuthentication"
								Return EAuthModeSimple_MideVan.UserAuthAndTrack
							Case "UserSelect"
								Return EAuthModeSimple_MideVan.UserAuthAndTrack
							Case Else
								Debug.Assert(False, "not assigned value:" & Me.TrackMode.TrackType)
								Return EAuthModeSimple_MideVan.ErrorMode
						End Select
					Case Else
						Return EAuthModeSimple_MideVan.ErrorMode
				End Select
			End Get
		End Property
		''' <summary>
		''' Returns True when both AuthType and TrackType strings match exactly. Otherwise it also
		''' accepts a pair where neither AuthType is "None" and both TrackTypes are
		''' "AccountPassword" or "OnWithUserAuthentication", without comparing AuthType values.
		''' Example: Device/AccountPassword against Device/OnWithUserAuthentication gives True, but
		''' Device/UserSelect against Device/AccountPassword gives False.
		''' </summary>
		Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean
			If Me.AuthMode.AuthType.Equals(target.AuthMode.AuthType) Then
				If Me.TrackMode.TrackType.Equals(target.TrackMode.TrackType) Then
					Return True
				End If
			End If
			If Me.AuthMode.AuthType.Equals("None") = True Then
				Return False
			End If
			If Me.TrackMode.TrackType.Equals("AccountPassword") = True _
			OrElse
			Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") = True Then
				If target.AuthMode.AuthType.Equals("None") = True Then
					Return False
				End If
				If target.TrackMode.TrackType.Equals("AccountPassword") = True _
				OrElse
				target.TrackMode.TrackType.Equals("OnWithUserAuthentication") = True Then
					Return True
				Else
					Return False
				End If
			End If
			Return False
		End Function

		''' <summary>Target(0から読み出した値)が保持しているサーバー用の設定が、自分のサーバー用設定と同一か調べます</summary>
		''' <param name="target">0から読み出した値</param>
		''' <returns>Targetが保持しているサーバー用の設定が、自分のサーバー用設定と同一なら真</returns>
		Public Function IsSameServerSetting(ByVal target As CAuthSetting) As Boolean
			' Only these three AuthMode members are compared, with Equals called on the target's
			' values; every other part of both settings is ignored.
			If target.AuthMode.OverWriteUserInfo.Equals(Me.AuthMode.OverWriteUserInfo) = False Then
				Return False
			End If
			If target.AuthMode.AuthenticationCash.Equals(Me.AuthMode.AuthenticationCash) = False Then
				Return False
			End If
			If target.AuthMode.EnableHomeAddress.Equals(Me.AuthMode.EnableHomeAddress) = False Then
				Return False
			End If
			Return True

		End Function

		''' <summary>Targetの認証モード詳細設定は自分と同一か比較します</summary>
		''' <param name="target">認証モード詳細設定」内の詳細設定以外を比較するターゲット</param>
		''' <returns>一致していれば真</returns>
		''' <remarks>詳細設定で一致していないパラメータは無視する（サーバーのみ設定する詳細をローカル設定内に比較しない)</remarks>
		Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
			' Compares the collapsed codes, so Device/AccountPassword and Device/UserSelect count
			' as the same. Any two settings whose AuthType is neither "None" nor "Device" both map
			' to ErrorMode and also count as the same.
			Return (Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode)
		End Function
		Public Sub New()
		End Sub
#Region " CBaseInfo objectWithEditFlag "

		''' <summary>オブジェクトがエラー状態にあることを返します</summary>
		Public Function IsError() As Boolean

			' OnError and OnErrorDuplicate both count as errors. A new instance starts at
			' Registered, so it is neither in error nor edited.
			Select Case Me.myEditFlag
				Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select

		End Function

		''' <summary>オブジェクトが編集状態にあることを返します</summary>
		Public Function IsEdited() As Boolean

			' Only Modified counts as edited; every other state, including the error states,
			' returns False.
			Select Case Me.myEditFlag
				Case CEnumDefine.EEditFlag.Modified
					Return True
				Case Else
					Return False
			End Select

		End Function

#End Region


#Region " CBaseInfo objectWithEditFlag Server"

		''' <summary>オブジェクトがエラー状態にあることを返します</summary>
		Public Function IsServerError() As Boolean

			' Applies the same error test to the server flag; the detail and down variants below
			' repeat both tests for their own flags.
			Select Case Me.myServerEditFlag
				Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select

		End Function

		''' <summary>オブジェクトが編集状態にあることを返します</summary>
		Public Function IsServerEdited() As Boolean

			Select Case Me.myServerEditFlag
				Case CEnumDefine.EEditFlag.Modified
					Return True
				Case Else
					Return False
			End Select

		End Function

		''' <summary>オブジェクトがエラー状態にあることを返します</summary>
		Public Function IsServerDetailError() As Boolean

			Select Case Me.myServerDetailEditFlag
				Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select

		End Function

		''' <summary>オブジェクトが編集状態にあることを返します</summary>
		Public Function IsServerDetailEdited() As Boolean

			Select Case Me.myServerDetailEditFlag
				Case CEnumDefine.EEditFlag.Modified
					Return True
				Case Else
					Return False
			End Select

		End Function
		''' <summary>オブジェクトがエラー状態にあることを返します</summary>
		Public Function IsServerDownError() As Boolean

			Select Case Me.myServerDownEditFlag
				Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select

		End Function

		''' <summary>オブジェクトが編集状態にあることを返します</summary>
		Public Function IsServerDownEdited() As Boolean

			Select Case Me.myServerDownEditFlag
				Case CEnumDefine.EEditFlag.Modified
					Return True
				Case Else
					Return False
			End Select

		End Function
#End Region
	End Class
End Namespace
