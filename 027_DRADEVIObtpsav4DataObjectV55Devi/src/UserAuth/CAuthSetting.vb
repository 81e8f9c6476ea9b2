' Holds one device's authentication and tracking configuration as an XML-serializable object built
' from sub-setting objects, plus edit-state flags for the whole setting and for its server-related
' parts. Three stored strings drive everything derived: AuthMode.AuthType, TrackMode.TrackType and
' AuthMode.MiddleServerUse. AuthenticateMode, SimpleAuthenticateMode and
' SimpleAuthenticateMode_MideVan each map those values onto an enum, and SimpleTrackMode and
' IsSameAuthModeForDetailWrite are built on SimpleAuthenticateMode. Copy and Equals walk the same
' sub-objects by calling each one's own Copy or Equals, while the IsError and IsEdited style
' functions only read the edit flags. Derived properties and two of the flags are marked
' XmlIgnore, so an XML round trip recomputes them or resets them rather than storing them.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter

Namespace UserAuth
	''' <summary>
	''' 認証設定データクラス
	''' </summary>
	<XmlType(TypeName:="AuthSetting")> _
	Public Class CAuthSetting

		''' <summary>
		''' 認証方式 列挙定数
		''' </summary>
		Public Enum EAuthMode
			''' <summary> 認証なし </summary>
			None = 0
			''' <summary> デバイス　本体認証 </summary>
			Device
			''' <summary> デバイス　サーバー認証 </summary>
			Server
			''' <summary> デバイス＋追跡：デバイス本体認証 </summary>
			DeviceTrack
			''' <summary> デバイス＋追跡：デバイス本体認証(追跡必須) </summary>
			DeviceTrackWith
			''' <summary> デバイス＋追跡：Active Directory認証 </summary>
			ServerTrack
			''' <summary> デバイス＋追跡：Active Directory認証(追跡必須) </summary>
			ServerTrackWith
			''' <summary> 追跡認証：追跡用アカウント </summary>
			TrackAccount
			''' <summary> 追跡認証：追跡用パスワードのみ </summary>
			TrackPasswordOnly
			''' <summary> 中継サーバー認証 </summary>
			MiddleServer
			''' <summary> デバイスとサーバー(常駐) </summary>
			DeviceServer
			''' <summary> デバイスとサーバー(常駐)＋追跡：サーバー認証 </summary>
			DeviceServerTrack
			''' <summary> デバイスとサーバー(常駐)＋追跡：サーバー認証(追跡必須) </summary>
			DeviceServerTrackWith
			''' <summary> エラーモード </summary>
			''' <remarks>設定値に異常があるとき用</remarks>
			ErrorMode
		End Enum

		''' <summary>
		''' 認証方式簡易表示用 列挙定数
		''' </summary>
		Public Enum EAuthModeSimple
			''' <summary> 認証なし </summary>
			None = 0
			''' <summary> 共通：本体にて認証 </summary>
			UserAuth
			''' <summary> 共通：本体にて認証＋追跡 </summary>
			UserAuthAndTrack
			''' <summary> 追跡認証：追跡用アカウント </summary>
			TrackAccount
			''' <summary> 追跡認証：追跡用パスワードのみ </summary>
			TrackPasswordOnly
			''' <summary> 中継サーバー認証 </summary>
			MiddleServer
			''' <summary> エラーモード </summary>
			''' <remarks>設定値に異常があるとき用</remarks>
			ErrorMode
		End Enum


		''' <summary>
		''' A finer variant of EAuthModeSimple, used by SimpleAuthenticateMode_MideVan, that keeps
		''' server-only, device-plus-server and device-plus-extended-server authentication apart
		''' instead of folding them into UserAuth and UserAuthAndTrack.
		''' </summary>
		Public Enum EAuthModeSimple_MideVan
			''' <summary> 認証なし </summary>
			None = 0
			''' <summary> 共通：本体にて認証 </summary>
			UserAuth
			''' <summary> 共通：本体にて認証＋追跡 </summary>
			UserAuthAndTrack
			''' <summary> 追跡認証：追跡用アカウント </summary>
			TrackAccount
			''' <summary> 追跡認証：追跡用パスワードのみ </summary>
			TrackPasswordOnly
			''' <summary> 中継サーバー認証 </summary>
			MiddleServer
			''' <summary> 共通：サーバー認証のみ </summary>
			Server
			''' <summary> 共通：サーバー認証＋追跡 </summary>
			TrackAndServer
			''' <summary> 共通：本体とサーバーで認証 </summary>
			UserAuthAndServer
			''' <summary> 共通：本体とサーバー＋追跡で認証 </summary>
			UserAuthAndTrackAndServer
			''' <summary>共通：本体と拡張サーバーで認証</summary>
			UserAuthAndExtServer
			''' <summary>共通：本体と拡張サーバー＋追跡で認証</summary>
			UserAuthAndTrackAndExtServer
			''' <summary> エラーモード </summary>
			''' <remarks>設定値に異常があるとき用</remarks>
			ErrorMode
		End Enum


		''' <summary>
		''' 追跡方式簡易表示用 列挙定数
		''' </summary>
		Public Enum ETrackModeSimple
			''' <summary> 追跡なし </summary>
			None = 0
			''' <summary> アカウント </summary>
			Account
			''' <summary> パスワードのみ </summary>
			Password
		End Enum

		''' <summary>
		''' Starts as Registered, so a new or deserialized instance is neither edited nor in error
		''' until a caller sets another value; IsError and IsEdited read this field directly.
		''' </summary>
		Private myEditFlag As EEditFlag = EEditFlag.Registered

		''' <summary>設定情報の編集状態を設定します</summary>
		Public Property EditFlag() As EEditFlag
			Get
				Return myEditFlag
			End Get
			Set(ByVal value As EEditFlag)
				myEditFlag = value
			End Set
		End Property

		''' <summary>
		''' Each sub-setting field starts with a new instance, so a fresh object returns a
		''' non-Nothing value from these properties; the setters accept any value, and Copy calls
		''' Copy on every one of these objects, so each must be non-Nothing when it runs.
		''' </summary>
		Private myCommonMode As New Parameter.CCommonMode

		''' <summary>共通設定オブジェクト</summary>
		Public Property CommonMode() As Parameter.CCommonMode
			Get
				Return myCommonMode
			End Get
			Set(ByVal value As Parameter.CCommonMode)
				myCommonMode = value
			End Set
		End Property

		''' <summary>
		''' AuthType and MiddleServerUse on this object, together with TrackMode.TrackType, are the
		''' inputs of every derived mode property further down.
		''' </summary>
		Private myAuthMode As New Parameter.CAuthMode

		''' <summary>認証方式</summary>
		Public Property AuthMode() As Parameter.CAuthMode
			Get
				Return myAuthMode
			End Get
			Set(ByVal value As Parameter.CAuthMode)
				myAuthMode = value
			End Set
		End Property

		''' <summary>
		''' TrackType is compared both with CTrackMode constants and, in TrackWithAuthentication,
		''' with the literal strings "None", "Password", "OnWithUserAuthentication" and
		''' "UserSelect".
		''' </summary>
		Private myTrackMode As New Parameter.CTrackMode

		''' <summary>追跡方式</summary>
		Public Property TrackMode() As Parameter.CTrackMode
			Get
				Return myTrackMode
			End Get
			Set(ByVal value As Parameter.CTrackMode)
				myTrackMode = value
			End Set
		End Property

		''' <summary>
		''' Equals compares this object only when this instance reports IsPublicUser and the other
		''' side uses a device-based authentication type; Copy copies it in every case.
		''' </summary>
		Private myPublicUserSetting As New Parameter.CAuthUserSetting

		''' <summary>公用ユーザー認証設定</summary>
		Public Property PublicUserSetting() As Parameter.CAuthUserSetting
			Get
				Return myPublicUserSetting
			End Get
			Set(ByVal value As Parameter.CAuthUserSetting)
				myPublicUserSetting = value
			End Set
		End Property

		Private myUserAndTrack As New Parameter.CUserAndTrack

		''' <summary>認証方式:デバイス＋追跡時の追加設定項目</summary>
		Public Property UserAndTrack() As Parameter.CUserAndTrack
			Get
				Return myUserAndTrack
			End Get
			Set(ByVal value As Parameter.CUserAndTrack)
				myUserAndTrack = value
			End Set
		End Property

		Private myAuthAndPrintSetting As New Parameter.CAuthAndPrintSetting

		''' <summary>認証方式:デバイス＋追跡時の追加設定項目</summary>
		Public Property AuthAndPrintSetting() As Parameter.CAuthAndPrintSetting
			Get
				Return myAuthAndPrintSetting
			End Get
			Set(ByVal value As Parameter.CAuthAndPrintSetting)
				myAuthAndPrintSetting = value
			End Set
		End Property

		''' <summary>
		''' These are the two values the class names for BoxOperation; the setter does not check
		''' against them, so any string is stored and compared as is.
		''' </summary>
		Public Const BoxOperation_Public As String = "Public"
		Public Const BoxOperation_Delete As String = "Delete"

		''' <summary>
		''' Defaults to BoxOperation_Public; Equals calls String.Equals on this value, so it must
		''' not be Nothing on the instance whose Equals is called.
		''' </summary>
		Private myBoxOperation As String = BoxOperation_Public

		''' <summary>第三者の操作によるボックス内データ削除の機能設定</summary>
		''' <remarks>認証機能：デバイス制御対象外</remarks>
		Public Property BoxOperation() As String
			Get
				Return myBoxOperation
			End Get
			Set(ByVal value As String)
				myBoxOperation = value
			End Set
		End Property

		Private myPrintEasyAuthentication As New Parameter.CPrintEasyAuthentication

		''' <summary>認証方式:デバイス＋追跡で用いる　デバイス認証の設定情報</summary>
		Public Property PrintEasyAuthentication() As Parameter.CPrintEasyAuthentication
			Get
				Return myPrintEasyAuthentication
			End Get
			Set(ByVal value As Parameter.CPrintEasyAuthentication)
				myPrintEasyAuthentication = value
			End Set
		End Property

		Private myAuthDataSearch As New Parameter.CAuthDataSearch

		''' <summary>認証方式:デバイス＋追跡時のユーザー情報ローカルサーバー検索</summary>
		Public Property AuthDataSearch() As Parameter.CAuthDataSearch
			Get
				Return myAuthDataSearch
			End Get
			Set(ByVal value As Parameter.CAuthDataSearch)
				myAuthDataSearch = value
			End Set
		End Property

		''' <summary>
		''' Unlike ServerDetailEditFlag and ServerDownEditFlag, this flag's property has no
		''' XmlIgnore, so it is written and read with the rest of the settings.
		''' </summary>
		Private myServerEditFlag As EEditFlag = EEditFlag.Registered

		''' <summary>設定情報の編集状態を設定します</summary>
		''' <remarks>サーバー情報検索関連(アカウント必須表示・オフラインユーザーリスト)に使用</remarks>
		Public Property ServerEditFlag() As EEditFlag
			Get
				Return myServerEditFlag
			End Get
			Set(ByVal value As EEditFlag)
				myServerEditFlag = value
			End Set
		End Property

		''' <summary>コンストラクタ</summary>
		Public Sub New()
		End Sub


		''' <summary>デバイス認証設定情報をコピーする</summary>
		''' <returns>デバイス認証設定情報のコピー</returns>
		Public Function Copy() As CAuthSetting
			' EditFlag and the server edit flags carry over.
			Dim myCopy As New CAuthSetting
			' Builds a new instance and replaces each of its sub-objects with the result of the
			' source object's own Copy, so how deep the copy goes depends on those Copy methods;
			' BoxOperation is a string, which is immutable and can be shared.
			With myCopy
				.EditFlag = EditFlag
				.CommonMode = CommonMode.Copy
				.AuthMode = AuthMode.Copy
				.TrackMode = TrackMode.Copy


				.PublicUserSetting = PublicUserSetting.Copy
				'認証方式:デバイス＋追跡時の設定項目をコピー
				.UserAndTrack = UserAndTrack.Copy
				'その他：認証関連設定をコピー
				.AuthAndPrintSetting = AuthAndPrintSetting.Copy

				.BoxOperation = BoxOperation
				'認証方式:デバイス＋追跡時:デバイス認証用設定をコピー
				.PrintEasyAuthentication = PrintEasyAuthentication.Copy
				'認証方式:デバイス＋追跡時のユーザー情報ローカルサーバー検索をコピー
				.AuthDataSearch = AuthDataSearch.Copy

				'2015/4/15再追加　複合機側更新前・後の値を保持するために必要
				.ServerEditFlag = ServerEditFlag
				' ServerDetailEditFlag and ServerDownEditFlag are XmlIgnore, so copying them here
				' is how they survive; after an XML round trip the field initializers leave them
				' at Registered.
				.ServerDetailEditFlag = ServerDetailEditFlag
				.ServerDownEditFlag = ServerDownEditFlag
			End With
			Return myCopy
		End Function

		''' <summary>デバイス認証設定情報が同じかどうか</summary>
		''' <param name="objInfo">比較するデバイス設定情報</param>
		''' <returns>True=同じ</returns>
		Public Function Equals(ByVal objInfo As CAuthSetting) As Boolean
			' objInfo must not be Nothing. The checks run in order and the first member that
			' differs returns False. No edit flag takes part, so two settings that differ only in
			' edit state compare equal.
			With objInfo
				If CommonMode.Equals(.CommonMode) = False Then Return False
				If AuthMode.Equals(.AuthMode) = False Then Return False
				If TrackMode.Equals(.TrackMode) = False Then Return False

				'上記の場合(設定できない組み合わせ)であっても前回複合機側から取得
				'したユーザー認証情報が残ることが有ります(削除条件が不完全な為)
				'ユーザー認証情報が複合機側で残る設定の場合、この状態で
				'複合機側へ書込みを行うとデータが残る場合が有ります
				'この為、書込み時とデータ比較時で残す残さないの設定が異なってしまう為
				'データ比較時にもデータが残る設定の場合の比較を実施してしまうと
				'常に異なる設定と判断されてしまい、追跡用アカウントなどが消せないという
				'不具合が発生します(2013/11/13追記)
				'(追跡用パスワードのみでは複合機側からの取得時にアカウント情報は取得できない為
				' この不具合は発生しません。)

				If Me.AuthMode.IsPublicUser AndAlso _
					(.AuthMode.AuthType = CAuthMode.AuthType_Device OrElse _
					 .AuthMode.AuthType = CAuthMode.AuthType_DeviceAndServer OrElse _
					 .AuthMode.AuthType = CAuthMode.AuthType_DeviceAndExtServer) Then
					' The test mixes both sides: IsPublicUser is read from this instance, while
					' the authentication type is read from objInfo. For example, if this side is a
					' public user and objInfo uses DeviceAndServer, the public user settings are
					' compared; if objInfo uses Server, they are skipped and cannot make the
					' result False.
					If PublicUserSetting.Equals(.PublicUserSetting) = False Then Return False
				End If

				If UserAndTrack.Equals(.UserAndTrack) = False Then Return False
				If AuthAndPrintSetting.Equals(.AuthAndPrintSetting) = False Then Return False
				If BoxOperation.Equals(.BoxOperation) = False Then Return False
				If PrintEasyAuthentication.Equals(.PrintEasyAuthentication) = False Then Return False
				If AuthDataSearch.Equals(.AuthDataSearch) = False Then Return False
			End With
			' Reached only when every compared member matched.
			Return True
		End Function

		''' <summary>
		''' Backing fields for the server-detail and server-list edit flags; both start as
		''' Registered and are left out of XML by the XmlIgnore on their properties.
		''' </summary>
		Private myServerDetailEditFlag As EEditFlag = EEditFlag.Registered
		Private myServerDownEditFlag As EEditFlag = EEditFlag.Registered

		''' <summary>認証方式と追跡方式を同一画面で表示する場合のキー</summary>
		<XmlIgnore()> _
		Public Property TrackWithAuthentication() As String
			'#### 認証＋追跡　で1項目の場合の処理を行う必要がある時に使用する
			Get
				' Returns Boolean.TrueString or Boolean.FalseString rather than a Boolean, so the
				' combined setting can be handled as one text item. For example, AuthType Device
				' with TrackType UserSelect gives "True", and any TrackType with AuthType "None"
				' gives "False".
				If AuthMode.AuthType.Equals("None") Then
					Return Boolean.FalseString
				ElseIf (TrackMode.TrackType.Equals("OnWithUserAuthentication") OrElse TrackMode.TrackType.Equals("UserSelect")) Then
					Return Boolean.TrueString
				Else
					Return Boolean.FalseString
				End If
			End Get

			Set(ByVal value As String)
				'追跡＋認証モード以外の時には操作しない
				If AuthMode.AuthType.Equals("None") Then Return
				' The setter acts only when authentication is on and tracking is neither "None"
				' nor "Password", so it only switches between the two account-based tracking
				' types.
				If TrackMode.TrackType.Equals("None") Then Return
				If TrackMode.TrackType.Equals("Password") Then Return

				'ON(true , OnWithUserAuthentication)又はOFF(false,AccountPassword)
				Dim myBoolValue As Boolean
				' Convert.ToBoolean accepts "True" or "False" in any case, with surrounding white
				' space allowed, and returns False for Nothing; any other text throws
				' FormatException before TrackType is touched.
				myBoolValue = Convert.ToBoolean(value)

				' Writing "True" stores OnWithUserAuthentication even when the current type was
				' UserSelect, and writing "False" stores AccountPassword, so UserSelect does not
				' survive a write through this property.
				If myBoolValue = True Then
					TrackMode.TrackType = CTrackMode.TrackType_OnWithUserAuthentication
				Else
					TrackMode.TrackType = CTrackMode.TrackType_AccountPassword
				End If

			End Set

		End Property

		''' <summary>認証方式と追跡方式を同一画面で表示する場合に使用 Boolean値での操作</summary>
		<XmlIgnore()> _
		Public ReadOnly Property IsTrackWithAuthentication() As Boolean
			Get
				' Relies on Visual Basic's implicit conversion of the "True" or "False" string
				' from TrackWithAuthentication to Boolean.
				Return TrackWithAuthentication
			End Get
		End Property

		''' <summary>サーバー詳細設定情報編集状態</summary>
		<XmlIgnore()> _
		Public Property ServerDetailEditFlag() As EEditFlag
			Get
				Return myServerDetailEditFlag
			End Get
			Set(ByVal value As EEditFlag)
				myServerDetailEditFlag = value
			End Set
		End Property

		''' <summary>サーバーリスト編集状態</summary>
		<XmlIgnore()> _
		Public Property ServerDownEditFlag() As EEditFlag
			Get
				Return myServerDownEditFlag
			End Get
			Set(ByVal value As EEditFlag)
				myServerDownEditFlag = value
			End Set
		End Property

		''' <summary>認証方式と追跡方式の組み合わせ 認証方式のEnum制御</summary>
		<XmlIgnore()> _
		Public ReadOnly Property AuthenticateMode() As EAuthMode
			Get

				'FunctionInfoに中継サーバーを利用使用と設定されている場合は中継サーバー
				If AuthMode.MiddleServerUse.Equals(CAuthMode.MiddleServerUse_On) Then
					' MiddleServerUse On takes priority over every AuthType and TrackType
					' combination, so the relay-server flag hides whatever authentication type is
					' stored.
					Return EAuthMode.MiddleServer
				End If

				' Maps the stored AuthType and TrackType pair onto the detailed enum, and any pair
				' not listed ends in ErrorMode. For example, Server with AccountPassword gives
				' ServerTrack, Server with OnWithUserAuthentication gives ServerTrackWith, and
				' AuthType None with OnWithUserAuthentication gives ErrorMode.
				Select Case AuthMode.AuthType
					Case CAuthMode.AuthType_None
						Select Case TrackMode.TrackType
							Case CTrackMode.TrackType_None
								Return EAuthMode.None
							' With no authentication, AccountPassword and UserSelect both count as
							' account tracking.
							Case CTrackMode.TrackType_AccountPassword, CTrackMode.TrackType_UserSelect
								Return EAuthMode.TrackAccount
							Case CTrackMode.TrackType_Password
								Return EAuthMode.TrackPasswordOnly
							Case Else
								Return EAuthMode.ErrorMode
						End Select

					Case CAuthMode.AuthType_Device
						Select Case TrackMode.TrackType
							Case CTrackMode.TrackType_None
								Return EAuthMode.Device
							' Select Case takes the first Case that matches, so Device with
							' UserSelect yields DeviceTrack.
							Case CTrackMode.TrackType_AccountPassword, CTrackMode.TrackType_UserSelect
								Return EAuthMode.DeviceTrack
							Case CTrackMode.TrackType_OnWithUserAuthentication
								Return EAuthMode.DeviceTrackWith
							Case CTrackMode.TrackType_UserSelect
								Return EAuthMode.DeviceTrackWith
							Case Else
								Return EAuthMode.ErrorMode
						End Select

					Case CAuthMode.AuthType_Server
						Select Case TrackMode.TrackType
							Case CTrackMode.TrackType_None
								Return EAuthMode.Server
							Case CTrackMode.TrackType_AccountPassword, CTrackMode.TrackType_UserSelect
								Return EAuthMode.ServerTrack
							Case CTrackMode.TrackType_OnWithUserAuthentication
								Return EAuthMode.ServerTrackWith
							Case Else
								Return EAuthMode.ErrorMode
						End Select

					' DeviceAndServer and DeviceAndExtServer share one branch, so this enum cannot
					' tell them apart; SimpleAuthenticateMode_MideVan does.
					Case CAuthMode.AuthType_DeviceAndServer, CAuthMode.AuthType_DeviceAndExtServer
						Select Case TrackMode.TrackType
							Case CTrackMode.TrackType_None
								Return EAuthMode.DeviceServer
							Case CTrackMode.TrackType_AccountPassword, CTrackMode.TrackType_UserSelect
								Return EAuthMode.DeviceServerTrack
							Case CTrackMode.TrackType_OnWithUserAuthentication
								Return EAuthMode.DeviceServerTrackWith
							Case Else
								Return EAuthMode.ErrorMode
						End Select

					' Reached only when MiddleServerUse is not On but AuthType itself names the
					' relay server; both paths give MiddleServer.
					Case CAuthMode.AuthType_MiddleServer
						Return EAuthMode.MiddleServer

					Case Else
						Return EAuthMode.ErrorMode
				End Select

			End Get
		End Property

		''' <summary>認証方式と追跡方式の組み合わせ 追跡方式のEnum制御</summary>
		<XmlIgnore()> _
		Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
			Get

				' Derives the tracking choice from SimpleAuthenticateMode instead of reading
				' TrackType, so every tracking type that folds into UserAuthAndTrack reports
				' Account. For example, Device with OnWithUserAuthentication becomes
				' UserAuthAndTrack and then Account.
				Select Case SimpleAuthenticateMode()
					Case EAuthModeSimple.None, EAuthModeSimple.ErrorMode
						Return ETrackModeSimple.None
					Case EAuthModeSimple.TrackAccount
						Return ETrackModeSimple.Account
					Case EAuthModeSimple.TrackPasswordOnly
						Return ETrackModeSimple.Password
					Case EAuthModeSimple.UserAuth '認証あり
						Return ETrackModeSimple.None
					Case EAuthModeSimple.UserAuthAndTrack
						Return ETrackModeSimple.Account
				End Select

			End Get

		End Property

		''' <summary>認証方式と追跡方式の組み合わせ 認証方式のEnum制御(共通化後)</summary>
		''' <remarks>認証方式の設定用で追跡方式は含まない</remarks>
		<XmlIgnore()> _
		Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
			Get
				'FunctionInfoに中継サーバーを利用使用と設定されている場合は中継サーバー
				If AuthMode.MiddleServerUse.Equals(CAuthMode.MiddleServerUse_On) Then
					Return EAuthModeSimple.MiddleServer
				End If

				' Collapses every authenticated type into UserAuth when TrackType is None, and
				' into UserAuthAndTrack for AccountPassword, OnWithUserAuthentication or
				' UserSelect; Password combined with any authenticated type gives ErrorMode.
				Select Case AuthMode.AuthType
					Case CAuthMode.AuthType_None
						' Unlike AuthenticateMode, UserSelect without authentication is not
						' accepted here and gives ErrorMode, while AuthenticateMode reports
						' TrackAccount for the same pair.
						Select Case TrackMode.TrackType
							Case CTrackMode.TrackType_None
								Return EAuthModeSimple.None
							Case CTrackMode.TrackType_AccountPassword
								Return EAuthModeSimple.TrackAccount
							Case CTrackMode.TrackType_Password
								Return EAuthModeSimple.TrackPasswordOnly
							Case Else
								Return EAuthModeSimple.ErrorMode
						End Select

					Case CAuthMode.AuthType_Device
						Select Case TrackMode.TrackType
							Case CTrackMode.TrackType_None
								Return EAuthModeSimple.UserAuth
							Case CTrackMode.TrackType_AccountPassword
								Return EAuthModeSimple.UserAuthAndTrack
							Case CTrackMode.TrackType_OnWithUserAuthentication
								Return EAuthModeSimple.UserAuthAndTrack
							Case CTrackMode.TrackType_UserSelect
								Return EAuthModeSimple.UserAuthAndTrack
							Case Else
								Return EAuthModeSimple.ErrorMode
						End Select

					Case CAuthMode.AuthType_Server
						Select Case TrackMode.TrackType
							Case CTrackMode.TrackType_None
								Return EAuthModeSimple.UserAuth
							Case CTrackMode.TrackType_AccountPassword
								Return EAuthModeSimple.UserAuthAndTrack
							Case CTrackMode.TrackType_OnWithUserAuthentication
								Return EAuthModeSimple.UserAuthAndTrack
							Case CTrackMode.TrackType_UserSelect
								Return EAuthModeSimple.UserAuthAndTrack
							Case Else
								Return EAuthModeSimple.ErrorMode
						End Select

					Case CAuthMode.AuthType_DeviceAndServer
						'共通化後はデバイスとサーバーは表示しない(中継サーバー用設定扱い)
						'共通化後は上記の設定が通常設定のサーバーと同様のものとして扱われる
						Select Case TrackMode.TrackType
							Case CTrackMode.TrackType_None
								Return EAuthModeSimple.UserAuth
							Case CTrackMode.TrackType_AccountPassword
								Return EAuthModeSimple.UserAuthAndTrack
							Case CTrackMode.TrackType_OnWithUserAuthentication
								Return EAuthModeSimple.UserAuthAndTrack
							Case CTrackMode.TrackType_UserSelect
								Return EAuthModeSimple.UserAuthAndTrack
							Case Else
								Return EAuthModeSimple.ErrorMode
						End Select

					Case CAuthMode.AuthType_MiddleServer
						'共通化後は中継サーバーの設定は認証方式ではなく機能制限項目扱い
						'PS/Admin制御としては共通化後も中継サーバーの設定が必要(b3531より)
						'この為通常サーバー設定と中継サーバー利用設定は同時設定が必須の為
						'中継サーバー利用設定が無い場合はエラーとします(初期情報取得時は確認済み)
						Return EAuthModeSimple.MiddleServer

					Case CAuthMode.AuthType_DeviceAndExtServer
						'共通化後は対象外となるため
						'中継サーバー設定扱いとして制御(現在中継サーバー利用の場合必ずデバイスとサーバー(常駐))
						Select Case TrackMode.TrackType
							Case CTrackMode.TrackType_None
								Return EAuthModeSimple.UserAuth
							Case CTrackMode.TrackType_AccountPassword
								Return EAuthModeSimple.UserAuthAndTrack
							Case CTrackMode.TrackType_OnWithUserAuthentication
								Return EAuthModeSimple.UserAuthAndTrack
							Case CTrackMode.TrackType_UserSelect
								Return EAuthModeSimple.UserAuthAndTrack
							Case Else
								Return EAuthModeSimple.ErrorMode
						End Select

					Case Else
						Return EAuthModeSimple.ErrorMode
				End Select

			End Get

		End Property

		''' <summary>認証方式と追跡方式の組み合わせ 認証方式のEnum制御(ZusBK考慮用)</summary>
		''' <remarks>認証方式の設定用で追跡方式は含まない</remarks>
		<XmlIgnore()> _
		Public ReadOnly Property SimpleAuthenticateMode_MideVan() As EAuthModeSimple_MideVan
			Get
				'FunctionInfoに中継サーバーを利用使用と設定されている場合は中継サーバー
				If AuthMode.MiddleServerUse.Equals(CAuthMode.MiddleServerUse_On) Then
					Return EAuthModeSimple_MideVan.MiddleServer
				End If

				' Uses the same inputs as SimpleAuthenticateMode, but Server, DeviceAndServer and
				' DeviceAndExtServer each keep their own pair of values. For example, Server with
				' AccountPassword gives TrackAndServer here but UserAuthAndTrack in
				' SimpleAuthenticateMode.
				Select Case AuthMode.AuthType
					Case CAuthMode.AuthType_None
						Select Case TrackMode.TrackType
							Case CTrackMode.TrackType_None
								Return EAuthModeSimple_MideVan.None
							Case CTrackMode.TrackType_AccountPassword
								Return EAuthModeSimple_MideVan.TrackAccount
							Case CTrackMode.TrackType_Password
								Return EAuthModeSimple_MideVan.TrackPasswordOnly
							Case Else
								Return EAuthModeSimple_MideVan.ErrorMode
						End Select

					Case CAuthMode.AuthType_Device
						Select Case TrackMode.TrackType
							Case CTrackMode.TrackType_None
								Return EAuthModeSimple_MideVan.UserAuth
							Case CTrackMode.TrackType_AccountPassword
								Return EAuthModeSimple_MideVan.UserAuthAndTrack
							Case CTrackMode.TrackType_OnWithUserAuthentication
								Return EAuthModeSimple_MideVan.UserAuthAndTrack
							Case CTrackMode.TrackType_UserSelect
								Return EAuthModeSimple_MideVan.UserAuthAndTrack
							Case Else
								Return EAuthModeSimple_MideVan.ErrorMode
						End Select

					Case CAuthMode.AuthType_Server
						Select Case TrackMode.TrackType
							Case CTrackMode.TrackType_None
								Return EAuthModeSimple_MideVan.Server
							Case CTrackMode.TrackType_AccountPassword
								Return EAuthModeSimple_MideVan.TrackAndServer
							Case CTrackMode.TrackType_OnWithUserAuthentication
								Return EAuthModeSimple_MideVan.TrackAndServer
							Case CTrackMode.TrackType_UserSelect
								Return EAuthModeSimple_MideVan.TrackAndServer
							Case Else
								Return EAuthModeSimple_MideVan.ErrorMode
						End Select

					Case CAuthMode.AuthType_DeviceAndServer
						Select Case TrackMode.TrackType
							Case CTrackMode.TrackType_None
								Return EAuthModeSimple_MideVan.UserAuthAndServer
							Case CTrackMode.TrackType_AccountPassword
								Return EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
							Case CTrackMode.TrackType_OnWithUserAuthentication
								Return EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
							Case CTrackMode.TrackType_UserSelect
								Return EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
							Case Else
								Return EAuthModeSimple_MideVan.ErrorMode
						End Select

					Case CAuthMode.AuthType_MiddleServer
						Return EAuthModeSimple_MideVan.MiddleServer

					Case CAuthMode.AuthType_DeviceAndExtServer
						Select Case TrackMode.TrackType
							Case CTrackMode.TrackType_None
								Return EAuthModeSimple_MideVan.UserAuthAndExtServer
							Case CTrackMode.TrackType_AccountPassword
								Return EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
							Case CTrackMode.TrackType_OnWithUserAuthentication
								Return EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
							Case CTrackMode.TrackType_UserSelect
								Return EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
							Case Else
								Return EAuthModeSimple_MideVan.ErrorMode
						End Select
					Case Else
						Return EAuthModeSimple_MideVan.ErrorMode
				End Select

			End Get

		End Property


		''' <summary>認証方式と追跡方式が同じ設定かどうか</summary>
		''' <remarks>一部は比較構成外の可能性あり</remarks>
		Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean

			' The first rule requires an exact match of AuthType, TrackType and MiddleServerUse;
			' target must not be Nothing. For example, Device+None against Server+None fails here,
			' and because it has no tracking it also fails the second rule, so the result is
			' False.
			If AuthMode.AuthType.Equals(target.AuthMode.AuthType) AndAlso _
				TrackMode.TrackType.Equals(target.TrackMode.TrackType) AndAlso _
				AuthMode.MiddleServerUse.Equals(target.AuthMode.MiddleServerUse) Then Return True

			'認証方式:認証なし、デバイス認証、サーバー認証、中継サーバー認証　は必ず一致するか
			'追跡方式　アカウント・パスワード、認証時入力は認証方式無しなら不一致(サーバー認証＋追跡の場合にサーバー・デバイス違いが検出不可)
			If AuthMode.AuthType.Equals(CAuthMode.AuthType_None) = False _
				And AuthMode.AuthType.Equals(CAuthMode.AuthType_MiddleServer) = False _
				And AuthMode.MiddleServerUse.Equals(CAuthMode.MiddleServerUse_On) = False Then
				If TrackMode.TrackType.Equals(CTrackMode.TrackType_AccountPassword) OrElse _
				   TrackMode.TrackType.Equals(CTrackMode.TrackType_OnWithUserAuthentication) Then
					' Second rule: two track-with-authentication modes match even when the
					' authentication types differ. For example, Device+AccountPassword against
					' Server+OnWithUserAuthentication returns True. It does not apply when either
					' side has no authentication, uses the relay server type, or has
					' MiddleServerUse On.
					If target.AuthMode.AuthType.Equals(CAuthMode.AuthType_None) = False _
						And target.AuthMode.AuthType.Equals(CAuthMode.AuthType_MiddleServer) = False _
						And target.AuthMode.MiddleServerUse.Equals(CAuthMode.MiddleServerUse_On) = False Then
						If target.TrackMode.TrackType.Equals(CTrackMode.TrackType_AccountPassword) OrElse _
						   target.TrackMode.TrackType.Equals(CTrackMode.TrackType_OnWithUserAuthentication) Then
							Return True
						End If
					End If
				End If
			End If

			' Any difference in MiddleServerUse always ends here, because the first rule needs the
			' two values to be equal and the second needs both sides Off.
			Return False
		End Function


		''' <summary>サーバー設定が同じ設定か</summary>
		Public Function IsSameServerSetting(ByVal target As CAuthSetting) As Boolean

			'機能制限　2015/02/24
			If target.AuthMode.ServerSetting.FunctionLimit.Equals(AuthMode.ServerSetting.FunctionLimit) = False Then Return False

			' Together with the function-limit check above, this compares six server-related
			' values, each by calling Equals on the target's value with this instance's value, so
			' the target's values must be non-Nothing; AuthType and TrackType are left to
			' IsSameAuthMode.
			If target.AuthMode.ServerSetting.ServerReconnectSetting.Equals(AuthMode.ServerSetting.ServerReconnectSetting) = False Then Return False
			If target.AuthMode.ServerSetting.ActiveDirectoryTicket.Equals(AuthMode.ServerSetting.ActiveDirectoryTicket) = False Then Return False
			If target.AuthMode.OverWriteUserInfo.Equals(AuthMode.OverWriteUserInfo) = False Then Return False

			If target.AuthMode.AuthenticationCash.Equals(AuthMode.AuthenticationCash) = False Then Return False
			If target.AuthMode.EnableHomeAddress.Equals(AuthMode.EnableHomeAddress) = False Then Return False

			' True means all six values matched, whatever the authentication types are.
			Return True
		End Function

		''' <summary>認証方式と追跡方式が現在の選択中の設定に同じか</summary>
		Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
			'以下の組み合わせが選択可能の為
			'追跡方式や認証方式種別が同じでも一致しないケース可能性が有る。

			'①サーバー認証＋追跡：サーバー認証(追跡必須)//デバイス認証＋追跡：デバイス認証(追跡必須)
			'②サーバー認証＋追跡：デバイス認証(追跡必須)//デバイス認証＋追跡：サーバー認証(追跡必須)
			'③中継サーバー認証モードで同追跡方式のモード「デバイス＋追跡：アカウントとパスワード」と「デバイスとサーバー（常駐）」

			'比較時には上記のケースを含みカテゴライズし判断する。

			If Me.SimpleAuthenticateMode <> target.SimpleAuthenticateMode Then Return False

			' Reached when both sides collapse to the same SimpleAuthenticateMode.
			' Device+AccountPassword and Server+OnWithUserAuthentication both give
			' UserAuthAndTrack and match, and two settings that both map to ErrorMode also match.
			Return True
		End Function

		''' <summary>設定値に異常があるとき　または複合機側登録失敗時　"True"</summary>
		Public Function IsError() As Boolean
			' OnError and OnErrorDuplicate both count as errors, and every other EEditFlag value,
			' Registered included, returns False; the functions below repeat this test for each of
			' the other three flags by reading their backing fields directly.
			Select Case Me.myEditFlag
				Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>
		''' Only Modified counts as edited, so a flag in an error state reports False here and True
		''' from IsError.
		''' </summary>
		Public Function IsEdited() As Boolean
			Select Case Me.myEditFlag
				Case EEditFlag.Modified
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>
		''' The same error test applied to the server edit flag, the one server flag that is
		''' included in XML.
		''' </summary>
		Public Function IsServerError() As Boolean
			Select Case Me.myServerEditFlag
				Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>
		''' Only Modified makes the server flag count as edited.
		''' </summary>
		Public Function IsServerEdited() As Boolean
			Select Case Me.myServerEditFlag
				Case EEditFlag.Modified
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>
		''' The same error test applied to the server-detail flag, which Copy keeps but XML does
		''' not.
		''' </summary>
		Public Function IsServerDetailError() As Boolean
			Select Case Me.myServerDetailEditFlag
				Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>
		''' Only Modified makes the server-detail flag count as edited.
		''' </summary>
		Public Function IsServerDetailEdited() As Boolean
			Select Case Me.myServerDetailEditFlag
				Case EEditFlag.Modified
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>
		''' The same error test applied to the server-list flag, which Copy keeps but XML does not.
		''' </summary>
		Public Function IsServerDownError() As Boolean
			Select Case Me.myServerDownEditFlag
				Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>
		''' Only Modified makes the server-list flag count as edited; error states and Registered
		''' return False.
		''' </summary>
		Public Function IsServerDownEdited() As Boolean
			Select Case Me.myServerDownEditFlag
				Case EEditFlag.Modified
					Return True
				Case Else
					Return False
			End Select
		End Function

	End Class
End Namespace
