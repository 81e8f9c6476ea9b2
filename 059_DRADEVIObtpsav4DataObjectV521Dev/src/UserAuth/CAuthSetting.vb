' Holds a set of authentication settings as one XML-serializable object: child objects for common,
' authentication, tracking, public-user, print and search settings, a box-operation string and
' four edit-state flags. Copy and Equals walk the same children, and the IsSame helpers let
' callers decide whether two settings match in authentication mode or in server options. The mode
' properties read the AuthMode.AuthType, AuthMode.MiddleServerUse and TrackMode.TrackType strings
' and fold them into enum values, while TrackWithAuthentication writes back into
' TrackMode.TrackType. Properties marked XmlIgnore are derived or kept out of the serialized form.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter

Namespace UserAuth
	''' <summary>
	''' Serialized under the type name AuthSetting rather than the class name.
	''' </summary>
	<System.Xml.Serialization.XmlType("AuthSetting")> _
	Public Class CAuthSetting

#Region " Const "
		''' <summary>
		''' The two named values for BoxOperation; the setter accepts any string, and a new instance
		''' starts at Public.
		''' </summary>
		Public Const BoxOperation_Public As String = "Public"
		Public Const BoxOperation_Delete As String = "Delete"
#End Region

#Region " メンバー変数 "
		''' <summary>
		''' Overall edit state, read by IsError and IsEdited; every new instance starts as
		''' Registered.
		''' </summary>
		Private myEditFlag As EEditFlag = EEditFlag.Registered
		''' <summary>
		''' Each child settings object is created here, so a fresh instance has no Nothing children
		''' unless a setter later assigns one; Copy, Equals and the mode properties dereference them
		''' without checking for Nothing.
		''' </summary>
		Private myCommonMode As New CCommonMode
		Private myAuthMode As New CAuthMode
		Private myTrackMode As New CTrackMode
		Private myPublicUserSetting As New CAuthUserSetting
		Private myUserAndTrack As New CUserAndTrack
		Private myAuthAndPrintSetting As New CAuthAndPrintSetting
		Private myBoxOperation As String = BoxOperation_Public
		Private myPrintEasyAuthentication As New CPrintEasyAuthentication
		Private myAuthDataSearch As New CAuthDataSearch
		''' <summary>
		''' Separate edit states for the server, server-detail and server-down parts, each read by
		''' its own IsServer…Error and IsServer…Edited pair.
		''' </summary>
		Private myServerEditFlag As EEditFlag = EEditFlag.Registered
		Private myServerDetailEditFlag As EEditFlag = EEditFlag.Registered
		Private myServerDownEditFlag As EEditFlag = EEditFlag.Registered
#End Region

#Region " プロパティ "
		Public Property EditFlag() As EEditFlag
			Get
				Return myEditFlag
			End Get
			Set(ByVal value As EEditFlag)
				myEditFlag = value
			End Set
		End Property

		Public Property CommonMode() As CCommonMode
			Get
				Return myCommonMode
			End Get
			Set(ByVal value As CCommonMode)
				myCommonMode = value
			End Set
		End Property

		Public Property AuthMode() As CAuthMode
			Get
				Return myAuthMode
			End Get
			Set(ByVal value As CAuthMode)
				myAuthMode = value
			End Set
		End Property

		Public Property TrackMode() As CTrackMode
			Get
				Return myTrackMode
			End Get
			Set(ByVal value As CTrackMode)
				myTrackMode = value
			End Set
		End Property

		Public Property PublicUserSetting() As CAuthUserSetting
			Get
				Return myPublicUserSetting
			End Get
			Set(ByVal value As CAuthUserSetting)
				myPublicUserSetting = value
			End Set
		End Property

		Public Property UserAndTrack() As CUserAndTrack
			Get
				Return myUserAndTrack
			End Get
			Set(ByVal value As CUserAndTrack)
				myUserAndTrack = value
			End Set
		End Property

		Public Property AuthAndPrintSetting() As CAuthAndPrintSetting
			Get
				Return myAuthAndPrintSetting
			End Get
			Set(ByVal value As CAuthAndPrintSetting)
				myAuthAndPrintSetting = value
			End Set
		End Property

		Public Property BoxOperation() As String
			Get
				Return myBoxOperation
			End Get
			Set(ByVal value As String)
				myBoxOperation = value
			End Set
		End Property

		Public Property PrintEasyAuthentication() As CPrintEasyAuthentication
			Get
				Return myPrintEasyAuthentication
			End Get
			Set(ByVal value As CPrintEasyAuthentication)
				myPrintEasyAuthentication = value
			End Set
		End Property

		Public Property AuthDataSearch() As CAuthDataSearch
			Get
				Return myAuthDataSearch
			End Get
			Set(ByVal value As CAuthDataSearch)
				myAuthDataSearch = value
			End Set
		End Property

		''' <summary>
		''' Unlike ServerDetailEditFlag and ServerDownEditFlag, this property has no XmlIgnore and
		''' so is written to XML.
		''' </summary>
		Public Property ServerEditFlag() As EEditFlag
			Get
				Return myServerEditFlag
			End Get
			Set(ByVal value As EEditFlag)
				myServerEditFlag = value
			End Set
		End Property

#End Region

#Region " 定義 "
		''' <summary>
		''' Result of AuthenticateMode: one value per pairing of authentication type and tracking
		''' type; DeviceAndExtServer reuses the DeviceServer values.
		''' </summary>
		Public Enum EAuthMode
			None
			Device
			Server
			DeviceTrack
			DeviceTrackWith
			ServerTrack
			ServerTrackWith
			TrackAccount
			TrackPasswordOnly
			MiddleServer
			DeviceServer
			DeviceServerTrack
			DeviceServerTrackWith
			ErrorMode
		End Enum

		''' <summary>
		''' Result of SimpleAuthenticateMode, which merges every user-authentication type into
		''' UserAuth or UserAuthAndTrack.
		''' </summary>
		Public Enum EAuthModeSimple
			None
			UserAuth
			UserAuthAndTrack
			TrackAccount
			TrackPasswordOnly
			MiddleServer
			ErrorMode
		End Enum

		''' <summary>
		''' Result of SimpleAuthenticateMode_MideVan, which keeps server and external-server
		''' authentication apart from device authentication.
		''' </summary>
		Public Enum EAuthModeSimple_MideVan
			None
			UserAuth
			UserAuthAndTrack
			TrackAccount
			TrackPasswordOnly
			MiddleServer
			Server
			TrackAndServer
			UserAuthAndServer
			UserAuthAndTrackAndServer
			UserAuthAndExtServer
			UserAuthAndTrackAndExtServer
			ErrorMode
		End Enum

		''' <summary>
		''' Result of SimpleTrackMode, derived from the simple authentication mode.
		''' </summary>
		Public Enum ETrackModeSimple
			None
			Account
			Password
		End Enum
#End Region

#Region " Copy "
		''' <summary>
		''' Each child settings object is taken through its own Copy, while the string and enum
		''' flags are assigned directly.
		''' </summary>
		Public Function Copy() As CAuthSetting
			' EditFlag and all three server flags are carried over, so the copy keeps the
			' original's error or edited state as well as its content.
			Dim P_Obj As New CAuthSetting
			With P_Obj
				.EditFlag = EditFlag
				.CommonMode = CommonMode.Copy
				.AuthMode = AuthMode.Copy
				.TrackMode = TrackMode.Copy
				.PublicUserSetting = PublicUserSetting.Copy
				.UserAndTrack = UserAndTrack.Copy
				.AuthAndPrintSetting = AuthAndPrintSetting.Copy
				.BoxOperation = BoxOperation
				.PrintEasyAuthentication = PrintEasyAuthentication.Copy
				.AuthDataSearch = AuthDataSearch.Copy
				.ServerEditFlag = ServerEditFlag
				.ServerDetailEditFlag = ServerDetailEditFlag
				.ServerDownEditFlag = ServerDownEditFlag
			End With

			Return P_Obj
		End Function
#End Region

#Region " 同値比較 "
		''' <summary>
		''' Compares content only: none of the four edit flags is checked, so a Modified and a
		''' Registered instance with the same settings are equal. This overloads Object.Equals with
		''' a typed parameter, so it runs only when the argument is statically a CAuthSetting. It
		''' returns False at the first child that differs.
		''' </summary>
		Public Function Equals(ByVal objInfo As CAuthSetting) As Boolean
			With objInfo
				' CommonMode
				If CommonMode.Equals(.CommonMode) = False Then
					Return False
				End If

				' CAuthMode
				If AuthMode.Equals(.AuthMode) = False Then
					Return False
				End If

				' CTrackMode
				If TrackMode.Equals(.TrackMode) = False Then
					Return False
				End If

				' PublicUserSetting is compared only when this side reports a public user and the
				' other side's AuthType is Device, DeviceAndServer or DeviceAndExtServer; in every
				' other case the GoTo skips to UserAndTrack, and differing public-user settings do
				' not make the objects unequal.
				If AuthMode.IsPublicUser Then
					' The empty branches accept those three types and fall through to the
					' comparison; any other type jumps past it.
					If .AuthMode.AuthType = "Device" OrElse .AuthMode.AuthType = "DeviceAndServer" Then
					ElseIf .AuthMode.AuthType = "DeviceAndExtServer" Then
					Else
						GoTo EndCheckPublicUser
					End If

					'CPublicUserSetting
					If PublicUserSetting.Equals(.PublicUserSetting) = False Then
						Return False
					End If
				End If

EndCheckPublicUser:
				'CUserAndTrack
				If UserAndTrack.Equals(.UserAndTrack) = False Then
					Return False
				End If

				'CAuthAndPrintSetting
				If AuthAndPrintSetting.Equals(.AuthAndPrintSetting) = False Then
					Return False
				End If

				'CBoxOperation
				If BoxOperation.Equals(.BoxOperation) = False Then
					Return False
				End If

				'CPrintEasyAuthentication
				If PrintEasyAuthentication.Equals(.PrintEasyAuthentication) = False Then
					Return False
				End If

				'CAuthDataSearch
				If AuthDataSearch.Equals(.AuthDataSearch) = False Then
					Return False
				End If

			End With

			Return True
		End Function
#End Region

#Region " プロパティ定義 "

		''' <summary>
		''' Exposes the flag as the strings Boolean.TrueString or Boolean.FalseString; it is derived
		''' from AuthMode and TrackMode, hence XmlIgnore.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property TrackWithAuthentication() As String
			Get
				'認証無し時は常にFalse
				If AuthMode.AuthType.Equals("None") Then
					Return Boolean.FalseString
				ElseIf TrackMode.TrackType.Equals("OnWithUserAuthentication") OrElse TrackMode.TrackType.Equals("UserSelect") Then
					Return Boolean.TrueString
				Else
					Return Boolean.FalseString
				End If
			End Get
			Set(ByVal value As String)
				' Writes are ignored when authentication is None or when tracking is None or
				' Password, so those track types can't be changed through this property. Example:
				' AuthType Device, TrackType UserSelect, value "False" sets TrackType to
				' AccountPassword, and reading back then gives False.
				If AuthMode.AuthType.Equals("None") Then
					Exit Property
				End If

				If TrackMode.TrackType.Equals("None") Then
					Exit Property
				ElseIf TrackMode.TrackType.Equals("Password") Then
					Exit Property
				End If

				' Convert.ToBoolean accepts True or False in any letter case and treats Nothing as
				' False; any other text throws FormatException.
				If Convert.ToBoolean(value) Then
					TrackMode.TrackType = "OnWithUserAuthentication"
				Else
					TrackMode.TrackType = "AccountPassword"
				End If
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnore()> _
		Public ReadOnly Property IsTrackWithAuthentication() As Boolean
			Get
				' CBool parses the string produced by the getter back into a Boolean.
				Return CBool(TrackWithAuthentication)
			End Get
		End Property

		''' <summary>
		''' Not serialized, so after an XML round trip this and ServerDownEditFlag come back as the
		''' constructor default Registered, whereas Copy keeps their values.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property ServerDetailEditFlag() As EEditFlag
			Get
				Return myServerDetailEditFlag
			End Get
			Set(ByVal value As EEditFlag)
				myServerDetailEditFlag = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnore()> _
		Public Property ServerDownEditFlag() As EEditFlag
			Get
				Return myServerDownEditFlag
			End Get
			Set(ByVal value As EEditFlag)
				myServerDownEditFlag = value
			End Set
		End Property

		''' <summary>
		''' XMLに保存しない認証方法
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public ReadOnly Property AuthenticateMode() As EAuthMode
			Get
				' MiddleServerUse On wins over every AuthType and TrackType; after that AuthType
				' picks the group and TrackType the variant, and any string not listed gives
				' ErrorMode.
				If (AuthMode.MiddleServerUse.Equals("On")) Then
					Return EAuthMode.MiddleServer
				Else
					Select Case AuthMode.AuthType
						Case "None"
							Select Case TrackMode.TrackType
								Case "None"
									Return EAuthMode.None

								' With no authentication, UserSelect is grouped with
								' AccountPassword as account tracking.
								Case "AccountPassword", "UserSelect"
									Return EAuthMode.TrackAccount

								Case "Password"
									Return EAuthMode.TrackPasswordOnly

								Case Else
									Return EAuthMode.ErrorMode

							End Select

						Case "Device"
							Select Case TrackMode.TrackType
								Case "None"
									Return EAuthMode.Device

								' UserSelect is matched by this case, so Device with UserSelect
								' gives DeviceTrack.
								Case "AccountPassword", "UserSelect"
									Return EAuthMode.DeviceTrack

								Case "OnWithUserAuthentication"
									Return EAuthMode.DeviceTrackWith

								Case "UserSelect"
									Return EAuthMode.DeviceTrackWith

								Case Else
									Return EAuthMode.ErrorMode

							End Select

						Case "Server"
							Select Case TrackMode.TrackType
								Case "None"
									Return EAuthMode.Server

								Case "AccountPassword", "UserSelect"
									Return EAuthMode.ServerTrack

								Case "OnWithUserAuthentication"
									Return EAuthMode.ServerTrackWith

								Case Else
									Return EAuthMode.ErrorMode

							End Select

						Case "DeviceAndServer"
							Select Case TrackMode.TrackType
								Case "None"
									Return EAuthMode.DeviceServer

								Case "AccountPassword", "UserSelect"
									Return EAuthMode.DeviceServerTrack

								Case "OnWithUserAuthentication"
									Return EAuthMode.DeviceServerTrackWith

								Case Else
									Return EAuthMode.ErrorMode

							End Select

						' An AuthType of MiddleServer gives MiddleServer whatever the track type,
						' the same as MiddleServerUse On.
						Case "MiddleServer"
							Return EAuthMode.MiddleServer

						' External-server authentication yields the same values as
						' DeviceAndServer, so this enum cannot tell the two apart;
						' SimpleAuthenticateMode_MideVan keeps them separate.
						Case "DeviceAndExtServer"
							Select Case TrackMode.TrackType
								Case "None"
									Return EAuthMode.DeviceServer

								Case "AccountPassword", "UserSelect"
									Return EAuthMode.DeviceServerTrack

								Case "OnWithUserAuthentication"
									Return EAuthMode.DeviceServerTrackWith

								Case Else
									Return EAuthMode.ErrorMode

							End Select

						Case Else
							Return EAuthMode.ErrorMode

					End Select

				End If

			End Get
		End Property

		<System.Xml.Serialization.XmlIgnore()> _
		Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
			Get
				' Derived from SimpleAuthenticateMode: user authentication reports Account
				' tracking or none. MiddleServer matches no case, so the getter ends without
				' Return and yields the enum's default, None.
				Select Case SimpleAuthenticateMode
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

		<System.Xml.Serialization.XmlIgnore()> _
		Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
			Get
				' Same decision order as AuthenticateMode, but Device, Server, DeviceAndServer and
				' DeviceAndExtServer all collapse to UserAuth without tracking and to
				' UserAuthAndTrack with AccountPassword, OnWithUserAuthentication or UserSelect.
				If (AuthMode.MiddleServerUse.Equals("On")) Then
					Return EAuthModeSimple.MiddleServer
				Else
					Select Case AuthMode.AuthType
						Case "None"
							Select Case TrackMode.TrackType
								Case "None"
									Return EAuthModeSimple.None

								' UserSelect is not listed in this group and falls to ErrorMode;
								' for example AuthType None with TrackType UserSelect gives
								' TrackAccount from AuthenticateMode but ErrorMode here.
								Case "AccountPassword"
									Return EAuthModeSimple.TrackAccount

								Case "Password"
									Return EAuthModeSimple.TrackPasswordOnly

								Case Else
									Return EAuthModeSimple.ErrorMode

							End Select

						' Password tracking is accepted only without authentication; under any
						' user-authentication type it gives ErrorMode.
						Case "Device"
							Select Case TrackMode.TrackType
								Case "None"
									Return EAuthModeSimple.UserAuth

								Case "AccountPassword"
									Return EAuthModeSimple.UserAuthAndTrack

								Case "OnWithUserAuthentication"
									Return EAuthModeSimple.UserAuthAndTrack

								Case "UserSelect"
									Return EAuthModeSimple.UserAuthAndTrack

								Case Else
									Return EAuthModeSimple.ErrorMode

							End Select

						Case "Server"
							Select Case TrackMode.TrackType
								Case "None"
									Return EAuthModeSimple.UserAuth

								Case "AccountPassword"
									Return EAuthModeSimple.UserAuthAndTrack

								Case "OnWithUserAuthentication"
									Return EAuthModeSimple.UserAuthAndTrack

								Case "UserSelect"
									Return EAuthModeSimple.UserAuthAndTrack

								Case Else
									Return EAuthModeSimple.ErrorMode

							End Select

						Case "DeviceAndServer"
							Select Case TrackMode.TrackType
								Case "None"
									Return EAuthModeSimple.UserAuth

								Case "AccountPassword"
									Return EAuthModeSimple.UserAuthAndTrack

								Case "OnWithUserAuthentication"
									Return EAuthModeSimple.UserAuthAndTrack

								Case "UserSelect"
									Return EAuthModeSimple.UserAuthAndTrack

								Case Else
									Return EAuthModeSimple.ErrorMode

							End Select

						Case "MiddleServer"
							Return EAuthModeSimple.MiddleServer

						Case "DeviceAndExtServer"
							Select Case TrackMode.TrackType
								Case "None"
									Return EAuthModeSimple.UserAuth

								Case "AccountPassword"
									Return EAuthModeSimple.UserAuthAndTrack

								Case "OnWithUserAuthentication"
									Return EAuthModeSimple.UserAuthAndTrack

								Case "UserSelect"
									Return EAuthModeSimple.UserAuthAndTrack

								Case Else
									Return EAuthModeSimple.ErrorMode

							End Select

						Case Else
							Return EAuthModeSimple.ErrorMode

					End Select

				End If

			End Get
		End Property

		<System.Xml.Serialization.XmlIgnore()> _
		Public ReadOnly Property SimpleAuthenticateMode_MideVan() As EAuthModeSimple_MideVan
			Get
				' Same decision order again, but the server-based types keep their own values:
				' Server gives Server or TrackAndServer, DeviceAndServer gives UserAuthAndServer
				' or UserAuthAndTrackAndServer, and DeviceAndExtServer gives the ExtServer pair,
				' while Device still gives UserAuth or UserAuthAndTrack.
				If (AuthMode.MiddleServerUse.Equals("On")) Then
					Return EAuthModeSimple_MideVan.MiddleServer
				Else
					Select Case AuthMode.AuthType
						Case "None"
							Select Case TrackMode.TrackType
								Case "None"
									Return EAuthModeSimple_MideVan.None

								Case "AccountPassword"
									Return EAuthModeSimple_MideVan.TrackAccount

								Case "Password"
									Return EAuthModeSimple_MideVan.TrackPasswordOnly

								Case Else
									Return EAuthModeSimple_MideVan.ErrorMode

							End Select

						Case "Device"
							Select Case TrackMode.TrackType
								Case "None"
									Return EAuthModeSimple_MideVan.UserAuth

								Case "AccountPassword"
									Return EAuthModeSimple_MideVan.UserAuthAndTrack

								Case "OnWithUserAuthentication"
									Return EAuthModeSimple_MideVan.UserAuthAndTrack

								Case "UserSelect"
									Return EAuthModeSimple_MideVan.UserAuthAndTrack

								Case Else
									Return EAuthModeSimple_MideVan.ErrorMode

							End Select

						Case "Server"
							Select Case TrackMode.TrackType
								Case "None"
									Return EAuthModeSimple_MideVan.Server

								Case "AccountPassword"
									Return EAuthModeSimple_MideVan.TrackAndServer

								Case "OnWithUserAuthentication"
									Return EAuthModeSimple_MideVan.TrackAndServer

								Case "UserSelect"
									Return EAuthModeSimple_MideVan.TrackAndServer

								Case Else
									Return EAuthModeSimple_MideVan.ErrorMode

							End Select

						Case "DeviceAndServer"
							Select Case TrackMode.TrackType
								Case "None"
									Return EAuthModeSimple_MideVan.UserAuthAndServer

								Case "AccountPassword"
									Return EAuthModeSimple_MideVan.UserAuthAndTrackAndServer

								Case "OnWithUserAuthentication"
									Return EAuthModeSimple_MideVan.UserAuthAndTrackAndServer

								Case "UserSelect"
									Return EAuthModeSimple_MideVan.UserAuthAndTrackAndServer

								Case Else
									Return EAuthModeSimple_MideVan.ErrorMode

							End Select

						Case "MiddleServer"
							Return EAuthModeSimple_MideVan.MiddleServer

						Case "DeviceAndExtServer"
							Select Case TrackMode.TrackType
								Case "None"
									Return EAuthModeSimple_MideVan.UserAuthAndExtServer

								Case "AccountPassword"
									Return EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer

								Case "OnWithUserAuthentication"
									Return EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer

								Case "UserSelect"
									Return EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer

								Case Else
									Return EAuthModeSimple_MideVan.ErrorMode

							End Select

						Case Else
							Return EAuthModeSimple_MideVan.ErrorMode

					End Select

				End If

			End Get
		End Property

		''' <summary>
		''' True when all three mode strings match exactly. Otherwise two settings also count as the
		''' same when both use account tracking with AccountPassword or OnWithUserAuthentication
		''' under authentication. Example: this Device/AccountPassword against target
		''' Server/OnWithUserAuthentication returns True; Device/None against Device/AccountPassword
		''' returns False.
		''' </summary>
		Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean

			If Me.AuthMode.AuthType.Equals(target.AuthMode.AuthType) AndAlso Me.TrackMode.TrackType.Equals(target.TrackMode.TrackType) AndAlso Me.AuthMode.MiddleServerUse.Equals(target.AuthMode.MiddleServerUse) Then
				Return True
			Else
				' This side must not be None, MiddleServer or MiddleServerUse On, while the target
				' is only checked against AuthType None, so the relaxed match is not symmetric
				' when the target uses a middle server.
				If Me.AuthMode.AuthType.Equals("None") = False And Me.AuthMode.AuthType.Equals("MiddleServer") = False And Me.AuthMode.MiddleServerUse.Equals("On") = False Then
					If Me.TrackMode.TrackType.Equals("AccountPassword") OrElse Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
						If target.AuthMode.AuthType.Equals("None") = False Then
							If target.TrackMode.TrackType.Equals("AccountPassword") OrElse target.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
								Return True
							End If
						End If
					End If
				End If
			End If

			Return False

		End Function

		''' <summary>
		''' Compares only these six AuthMode options, each through its own Equals, returning False
		''' at the first difference; AuthType and tracking are left to IsSameAuthMode.
		''' </summary>
		Public Function IsSameServerSetting(ByVal target As CAuthSetting) As Boolean

			'機能制限
			If target.AuthMode.ServerSetting.FunctionLimit.Equals(Me.AuthMode.ServerSetting.FunctionLimit) = False Then
				Return False
			End If

			'サーバ再接続
			If target.AuthMode.ServerSetting.ServerReconnectSetting.Equals(Me.AuthMode.ServerSetting.ServerReconnectSetting) = False Then
				Return False
			End If

			'Active Directoryのチケット
			If target.AuthMode.ServerSetting.ActiveDirectoryTicket.Equals(Me.AuthMode.ServerSetting.ActiveDirectoryTicket) = False Then
				Return False
			End If

			'ユーザー情報の上書き
			If target.AuthMode.OverWriteUserInfo.Equals(Me.AuthMode.OverWriteUserInfo) = False Then
				Return False
			End If

			'認証キャッシュ
			If target.AuthMode.AuthenticationCash.Equals(Me.AuthMode.AuthenticationCash) = False Then
				Return False
			End If

			'ホームアドレス取得
			If target.AuthMode.EnableHomeAddress.Equals(Me.AuthMode.EnableHomeAddress) = False Then
				Return False
			End If

			Return True

		End Function

		Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean

			' Coarser than IsSameAuthMode: any two settings with the same SimpleAuthenticateMode
			' match, e.g. Device/None and DeviceAndExtServer/None both give UserAuth, and two
			' ErrorMode settings also match each other.
			If Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
				Return True
			Else
				Return False
			End If

		End Function

		''' <summary>
		''' エラー状態にあるなら真を返します
		''' </summary>
		Public Function IsError() As Boolean

			' OnError and OnErrorDuplicate both count as an error; every other state gives False.
			Select Case Me.myEditFlag
				Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
					Return True

				Case Else
					Return False

			End Select

		End Function

		''' <summary>
		''' 編集されているなら真を返します
		''' </summary>
		Public Function IsEdited() As Boolean

			' Only Modified counts as edited; Registered and the error states give False.
			Select Case Me.myEditFlag
				Case EEditFlag.Modified
					Return True

				Case Else
					Return False

			End Select

		End Function

		''' <summary>
		''' Server エラー状態にあるなら真を返します
		''' </summary>
		Public Function IsServerError() As Boolean

			' Same test as IsError, applied to the server flag.
			Select Case Me.myServerEditFlag
				Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
					Return True

				Case Else
					Return False

			End Select

		End Function

		''' <summary>
		''' Server　編集されているなら真を返します
		''' </summary>
		Public Function IsServerEdited() As Boolean

			' Same test as IsEdited, applied to the server flag.
			Select Case Me.myServerEditFlag
				Case EEditFlag.Modified
					Return True

				Case Else
					Return False

			End Select

		End Function

		''' <summary>
		''' ServerDetail エラー状態にあるなら真を返します
		''' </summary>
		Public Function IsServerDetailError() As Boolean

			' Same test as IsError, applied to the server-detail flag.
			Select Case Me.myServerDetailEditFlag
				Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
					Return True

				Case Else
					Return False

			End Select

		End Function

		''' <summary>
		''' ServerDetail　編集されているなら真を返します
		''' </summary>
		Public Function IsServerDetailEdited() As Boolean

			' Same test as IsEdited, applied to the server-detail flag.
			Select Case Me.myServerDetailEditFlag
				Case EEditFlag.Modified
					Return True

				Case Else
					Return False

			End Select

		End Function

		''' <summary>
		''' ServerDown エラー状態にあるなら真を返します
		''' </summary>
		Public Function IsServerDownError() As Boolean

			' Same test as IsError, applied to the server-down flag.
			Select Case Me.myServerDownEditFlag
				Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
					Return True

				Case Else
					Return False

			End Select

		End Function

		''' <summary>
		''' ServerDown　編集されているなら真を返します
		''' </summary>
		Public Function IsServerDownEdited() As Boolean

			' Same test as IsEdited, applied to the server-down flag.
			Select Case Me.myServerDownEditFlag
				Case EEditFlag.Modified
					Return True

				Case Else
					Return False

			End Select

		End Function

#End Region

	End Class

End Namespace
