' Holds a device's user-authentication configuration as an object tree that serializes to XML
' under the type name AuthSetting, together with edit-status flags for the whole setting and for
' its server, server-detail, server-down, extension-server and job-execution parts. The string
' fields AuthMode.AuthType, AuthMode.MiddleServerUse and TrackMode.TrackType drive the derived
' read-only mode properties, which classify the configuration into the nested enums; the Is*
' predicates and IsSameAuthModeForDetailWrite build on those modes. Copy and Equals walk the same
' child objects, and the Is*Error/Is*Edited functions read the edit flags. Members marked
' XmlIgnore stay in memory only.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter

Namespace UserAuth
	<XmlType("AuthSetting")> _
	Public Class CAuthSetting
		''' <summary>
		''' Every child object is created here, so Copy, Equals and the mode properties can
		''' dereference them without null checks; every edit flag starts as Registered and
		''' BoxOperation starts as the Public constant.
		''' </summary>
		Public Sub New()
			Me.myEditFlag = EEditFlag.Registered
			Me.myCommonMode = New CCommonMode
			Me.myAuthMode = New CAuthMode
			Me.myTrackMode = New CTrackMode
			Me.myPublicUserSetting = New CAuthUserSetting
			Me.myUserAndTrack = New CUserAndTrack
			Me.myAuthAndPrintSetting = New CAuthAndPrintSetting
			Me.myBoxOperation = CAuthSetting.BoxOperation_Public
			Me.myPrintEasyAuthentication = New CPrintEasyAuthentication
			Me.myAuthDataSearch = New CAuthDataSearch
			Me.myStrengthenAuthSetting = New CStrengthenAuthSetting
			Me.myServerEditFlag = EEditFlag.Registered
			Me.myServerDetailEditFlag = EEditFlag.Registered
			Me.myServerDownEditFlag = EEditFlag.Registered
			'２次元バーコード認証源用
			Me.myExtensionServerEditFlag = EEditFlag.Registered
			Me.myJobExecutionEditFlag = EEditFlag.Registered
			Me.myServerGroupSetting = New CServerGroupSetting
		End Sub

		''' <summary>
		''' Detailed mode returned by AuthenticateMode: the authentication source combined with the
		''' tracking style, with ErrorMode for any string combination the mapping does not
		''' recognise.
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
		''' Coarse mode returned by SimpleAuthenticateMode, where device, server and combined
		''' sources all collapse to UserAuth or UserAuthAndTrack.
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
		''' Mode returned by SimpleAuthenticateMode_MideVan, which keeps the Server, DeviceAndServer
		''' and DeviceAndExtServer sources apart instead of collapsing them into UserAuth.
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
		''' Tracking style returned by SimpleTrackMode, derived from the coarse authentication mode.
		''' </summary>
		Public Enum ETrackModeSimple
			None
			Account
			Password
		End Enum

		''' <summary>
		''' Status of the setting as a whole; IsError and IsEdited read it, Copy carries it over and
		''' Equals ignores it.
		''' </summary>
		Private myEditFlag As EEditFlag
		Public Property EditFlag() As EEditFlag
			Get
				Return myEditFlag
			End Get
			Set(ByVal Value As EEditFlag)
				myEditFlag = Value
			End Set
		End Property

		Private myCommonMode As CCommonMode
		Public Property CommonMode() As CCommonMode
			Get
				Return myCommonMode
			End Get
			Set(ByVal Value As CCommonMode)
				myCommonMode = Value
			End Set
		End Property

		Private myAuthMode As CAuthMode
		Public Property AuthMode() As CAuthMode
			Get
				Return myAuthMode
			End Get
			Set(ByVal Value As CAuthMode)
				myAuthMode = Value
			End Set
		End Property

		Private myTrackMode As CTrackMode
		Public Property TrackMode() As CTrackMode
			Get
				Return myTrackMode
			End Get
			Set(ByVal Value As CTrackMode)
				myTrackMode = Value
			End Set
		End Property

		Private myPublicUserSetting As CAuthUserSetting
		Public Property PublicUserSetting() As CAuthUserSetting
			Get
				Return myPublicUserSetting
			End Get
			Set(ByVal Value As CAuthUserSetting)
				myPublicUserSetting = Value
			End Set
		End Property

		Private myUserAndTrack As CUserAndTrack
		Public Property UserAndTrack() As CUserAndTrack
			Get
				Return myUserAndTrack
			End Get
			Set(ByVal Value As CUserAndTrack)
				myUserAndTrack = Value
			End Set
		End Property


		Private myAuthAndPrintSetting As CAuthAndPrintSetting
		Public Property AuthAndPrintSetting() As CAuthAndPrintSetting
			Get
				Return myAuthAndPrintSetting
			End Get
			Set(ByVal Value As CAuthAndPrintSetting)
				myAuthAndPrintSetting = Value
			End Set
		End Property

		''' <summary>ボックス操作可能権限の指定</summary>
		Public Const BoxOperation_Public As String = "Public"
		''' <summary>
		''' Alternative value for BoxOperation; the constructor only ever assigns
		''' BoxOperation_Public.
		''' </summary>
		Public Const BoxOperation_Delete As String = "Delete"

		Private myBoxOperation As String
		''' <summary>ボックス操作設定</summary>
		Public Property BoxOperation() As String
			Get
				Return myBoxOperation
			End Get
			Set(ByVal Value As String)
				myBoxOperation = Value
			End Set
		End Property

		Private myPrintEasyAuthentication As CPrintEasyAuthentication
		Public Property PrintEasyAuthentication() As CPrintEasyAuthentication
			Get
				Return myPrintEasyAuthentication
			End Get
			Set(ByVal value As CPrintEasyAuthentication)
				myPrintEasyAuthentication = value
			End Set
		End Property

		Private myAuthDataSearch As CAuthDataSearch
		Public Property AuthDataSearch() As CAuthDataSearch
			Get
				Return myAuthDataSearch
			End Get
			Set(ByVal value As CAuthDataSearch)
				myAuthDataSearch = value
			End Set
		End Property

		Private myStrengthenAuthSetting As CStrengthenAuthSetting
		''' <summary>認証強化設定</summary>
		Public Property StrengthenAuthSetting() As CStrengthenAuthSetting
			Get
				Return myStrengthenAuthSetting
			End Get
			Set(ByVal value As CStrengthenAuthSetting)
				myStrengthenAuthSetting = value
			End Set
		End Property

		''' <summary>
		''' Unlike the detail, down, extension and job flags below, this flag has no XmlIgnore and
		''' so is written to XML; IsServerError and IsServerEdited read it.
		''' </summary>
		Private myServerEditFlag As EEditFlag
		''' <summary>サーバー名のステータス</summary>
		Public Property ServerEditFlag() As EEditFlag
			Get
				Return Me.myServerEditFlag
			End Get
			Set(ByVal value As EEditFlag)
				Me.myServerEditFlag = value
			End Set
		End Property

		Private myServerGroupSetting As CServerGroupSetting
		Public Property ServerGroupSetting() As CServerGroupSetting
			Get
				Return myServerGroupSetting
			End Get
			Set(ByVal value As CServerGroupSetting)
				myServerGroupSetting = value
			End Set
		End Property

		''' <summary>
		''' Child settings are copied through their own Copy methods. BoxOperation is a String and
		''' cannot be changed in place, so sharing it is harmless.
		''' </summary>
		Public Function Copy() As CAuthSetting
			' The child objects the constructor builds here are immediately replaced by copies of
			' this instance's children, so every child property must be non-null or the Copy call
			' on it throws.
			Dim objClone As New CAuthSetting
			' The edit flags are copied as well, so the clone keeps the same error/changed status
			' as the source.
			objClone.EditFlag = Me.EditFlag
			objClone.CommonMode = Me.CommonMode.Copy
			objClone.AuthMode = Me.AuthMode.Copy
			objClone.TrackMode = Me.TrackMode.Copy
			objClone.PublicUserSetting = Me.PublicUserSetting.Copy
			objClone.UserAndTrack = Me.UserAndTrack.Copy
			objClone.AuthAndPrintSetting = Me.AuthAndPrintSetting.Copy
			objClone.BoxOperation = Me.BoxOperation
			objClone.PrintEasyAuthentication = Me.PrintEasyAuthentication.Copy
			objClone.AuthDataSearch = Me.AuthDataSearch.Copy
			objClone.StrengthenAuthSetting = Me.StrengthenAuthSetting.Copy
			objClone.ServerEditFlag = Me.ServerEditFlag
			objClone.ServerDetailEditFlag = Me.ServerDetailEditFlag
			objClone.ServerDownEditFlag = Me.ServerDownEditFlag
			'２次元バーコード認証源用
			objClone.ExtensionServerEditFlag = Me.ExtensionServerEditFlag
			objClone.JobExecutionEditFlag = Me.JobExecutionEditFlag
			objClone.ServerGroupSetting = Me.ServerGroupSetting.Copy
			Return objClone
		End Function

		''' <summary>
		''' Overloads rather than overrides Object.Equals, so it applies only when the argument is
		''' typed as CAuthSetting. It compares content only, never the edit flags, and returns False
		''' at the first differing child. A Nothing argument throws.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CAuthSetting) As Boolean
			With objInfo
				If Not Me.CommonMode.Equals(.CommonMode) Then
					Return False
				End If
				If Not Me.AuthMode.Equals(.AuthMode) Then
					Return False
				End If
				If Not Me.TrackMode.Equals(.TrackMode) Then
					Return False
				End If
				' PublicUserSetting takes part only when this instance uses a public user and the
				' other's AuthType is Device, DeviceAndServer or DeviceAndExtServer; otherwise
				' differences in it are ignored.
				If Me.AuthMode.IsPublicUser Then
					If .AuthMode.AuthType = "Device" OrElse _
					 .AuthMode.AuthType = "DeviceAndServer" OrElse _
					 .AuthMode.AuthType = "DeviceAndExtServer" Then
						If Not Me.PublicUserSetting.Equals(.PublicUserSetting) Then
							Return False
						End If
					End If
				End If
				If Not Me.UserAndTrack.Equals(.UserAndTrack) Then
					Return False
				End If
				If Not Me.AuthAndPrintSetting.Equals(.AuthAndPrintSetting) Then
					Return False
				End If
				' String.Equals here is an ordinal, case-sensitive comparison, and a Nothing
				' BoxOperation on this instance throws.
				If Not Me.BoxOperation.Equals(.BoxOperation) Then
					Return False
				End If
				If Not Me.PrintEasyAuthentication.Equals(.PrintEasyAuthentication) Then
					Return False
				End If
				If Not Me.AuthDataSearch.Equals(.AuthDataSearch) Then
					Return False
				End If
				If Not Me.StrengthenAuthSetting.Equals(.StrengthenAuthSetting) Then
					Return False
				End If
				If Not Me.ServerGroupSetting.Equals(.ServerGroupSetting) Then
					Return False
				End If
			End With
			Return True
		End Function


		''' <summary>
		''' Exposes tracking-with-authentication as the text of Boolean.TrueString or
		''' Boolean.FalseString. Reading gives True only when authentication is on and TrackType is
		''' OnWithUserAuthentication or UserSelect; for example, Device with UserSelect reads True,
		''' and Device with AccountPassword reads False.
		''' </summary>
		<XmlIgnore()> _
		Public Property TrackWithAuthentication() As String
			Get
				If Me.AuthMode.AuthType.Equals("None") Then
					Return Boolean.FalseString
				End If
				If Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") _
				OrElse Me.TrackMode.TrackType.Equals("UserSelect") Then
					Return Boolean.TrueString
				End If
				Return Boolean.FalseString
			End Get
			Set(ByVal value As String)
				' Writes are ignored while authentication is off or tracking is None or Password,
				' because those track types have no with-authentication variant.
				If Me.AuthMode.AuthType.Equals("None") Then
					Return
				End If
				If Me.TrackMode.TrackType.Equals("None") _
				OrElse Me.TrackMode.TrackType.Equals("Password") Then
					Return
				End If
				' Convert.ToBoolean accepts True/False text without regard to case, turns Nothing
				' into False and throws FormatException on other text. False rewrites TrackType to
				' AccountPassword, so a UserSelect value is lost when False is written.
				If Convert.ToBoolean(value) Then
					Me.TrackMode.TrackType = "OnWithUserAuthentication"
				Else
					Me.TrackMode.TrackType = "AccountPassword"
				End If
			End Set
		End Property
		''' <summary>
		''' CBool parses the True/False text produced by TrackWithAuthentication.
		''' </summary>
		<XmlIgnore()> _
		Public ReadOnly Property IsTrackWithAuthentication() As Boolean
			Get
				Return CBool(Me.TrackWithAuthentication)
			End Get
		End Property

		''' <summary>
		''' This flag and the following extension-server and job flags are excluded from XML, so
		''' after deserialization they hold Registered from the constructor; Copy carries them over
		''' but Equals does not compare them.
		''' </summary>
		Private myServerDetailEditFlag As EEditFlag
		<XmlIgnore()> _
		Public Property ServerDetailEditFlag() As EEditFlag
			Get
				Return Me.myServerDetailEditFlag
			End Get
			Set(ByVal value As EEditFlag)
				Me.myServerDetailEditFlag = value
			End Set
		End Property
		Private myServerDownEditFlag As EEditFlag
		<XmlIgnore()> _
		Public Property ServerDownEditFlag() As EEditFlag
			Get
				Return Me.myServerDownEditFlag
			End Get
			Set(ByVal value As EEditFlag)
				Me.myServerDownEditFlag = value
			End Set
		End Property
		'２次元バーコード認証源用
		Private myExtensionServerEditFlag As EEditFlag
		<XmlIgnore()> _
		Public Property ExtensionServerEditFlag() As EEditFlag
			Get
				Return Me.myExtensionServerEditFlag
			End Get
			Set(ByVal value As EEditFlag)
				Me.myExtensionServerEditFlag = value
			End Set
		End Property
		Private myJobExecutionEditFlag As EEditFlag
		<XmlIgnore()> _
		Public Property JobExecutionEditFlag() As EEditFlag
			Get
				Return Me.myJobExecutionEditFlag
			End Get
			Set(ByVal value As EEditFlag)
				Me.myJobExecutionEditFlag = value
			End Set
		End Property
		'意味的なプロパティ
		<XmlIgnore()> _
		Public ReadOnly Property IsTrackMode() As Boolean
			Get
				' True for the eight EAuthMode values that include tracking. None, Device, Server,
				' DeviceServer, MiddleServer and ErrorMode give False; for example, Server with
				' OnWithUserAuthentication maps to ServerTrackWith and gives True.
				Select Case Me.AuthenticateMode
					Case EAuthMode.DeviceTrack
						Return True
					Case EAuthMode.DeviceTrackWith
						Return True
					Case EAuthMode.ServerTrack
						Return True
					Case EAuthMode.ServerTrackWith
						Return True
					Case EAuthMode.TrackAccount
						Return True
					Case EAuthMode.TrackPasswordOnly
						Return True
					Case EAuthMode.DeviceServerTrack
						Return True
					Case EAuthMode.DeviceServerTrackWith
						Return True
					Case Else
						Return False
				End Select
			End Get
		End Property

		<XmlIgnore()> _
		Public ReadOnly Property IsUserAndTrackMode() As Boolean
			Get
				' True only for UserAuthAndTrack, that is, any user-authentication source combined
				' with a tracking type other than None.
				Select Case Me.SimpleAuthenticateMode
					Case EAuthModeSimple.UserAuthAndTrack
						Return True
					Case Else
						Return False
				End Select
			End Get
		End Property

		<XmlIgnore()> _
		Public ReadOnly Property IsUserMode() As Boolean
			Get
				' True only for UserAuth: user authentication is on and TrackType is None.
				Select Case Me.SimpleAuthenticateMode
					Case EAuthModeSimple.UserAuth
						Return True
					Case Else
						Return False
				End Select
			End Get
		End Property

		''' <summary>
		''' MiddleServerUse "On" decides first and overrides AuthType. Otherwise AuthType chooses
		''' the source and TrackType the tracking style, matched as exact strings; for example,
		''' AuthType DeviceAndExtServer with TrackType UserSelect maps to DeviceServerTrack.
		''' </summary>
		<XmlIgnore()> _
		Public ReadOnly Property AuthenticateMode() As EAuthMode
			Get
				If Me.AuthMode.MiddleServerUse.Equals("On") Then
					Return EAuthMode.MiddleServer
				End If
				Select Case Me.AuthMode.AuthType
					Case "None"
						Select Case Me.TrackMode.TrackType
							Case "None"
								Return EAuthMode.None
							' UserSelect is treated like AccountPassword. OnWithUserAuthentication
							' is not listed under this branch, so with authentication off it falls
							' to ErrorMode.
							Case "AccountPassword", "UserSelect"
								Return EAuthMode.TrackAccount
							Case "Password"
								Return EAuthMode.TrackPasswordOnly
							Case Else
								Return EAuthMode.ErrorMode
						End Select
					Case "Device"
						Select Case Me.TrackMode.TrackType
							Case "None"
								Return EAuthMode.Device
							Case "AccountPassword", "UserSelect"
								Return EAuthMode.DeviceTrack
							' Password tracking is accepted only when authentication is off; with
							' a Device, Server or combined source it reaches Case Else and gives
							' ErrorMode.
							Case "OnWithUserAuthentication"
								Return EAuthMode.DeviceTrackWith
							Case Else
								Return EAuthMode.ErrorMode
						End Select
					Case "Server"
						Select Case Me.TrackMode.TrackType
							Case "None"
								Return EAuthMode.Server
							Case "AccountPassword", "UserSelect"
								Return EAuthMode.ServerTrack
							Case "OnWithUserAuthentication"
								Return EAuthMode.ServerTrackWith
							Case Else
								Return EAuthMode.ErrorMode
						End Select
					' Both combined sources map to the same DeviceServer values here; only
					' SimpleAuthenticateMode_MideVan keeps them apart.
					Case "DeviceAndServer", "DeviceAndExtServer"
						Select Case Me.TrackMode.TrackType
							Case "None"
								Return EAuthMode.DeviceServer
							Case "AccountPassword", "UserSelect"
								Return EAuthMode.DeviceServerTrack
							Case "OnWithUserAuthentication"
								Return EAuthMode.DeviceServerTrackWith
							Case Else
								Return EAuthMode.ErrorMode
						End Select
					Case "MiddleServer"
						Return EAuthMode.MiddleServer
					Case Else
						Return EAuthMode.ErrorMode
				End Select
			End Get
		End Property
		<XmlIgnore()> _
		Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
			Get
				' MiddleServer has no Case, so the getter ends without a Return and VB yields the
				' enum's default, ETrackModeSimple.None. UserAuthAndTrack maps to Account whatever
				' the concrete TrackType is.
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
		<XmlIgnore()> _
		Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
			Get
				' Same precedence as AuthenticateMode, with MiddleServerUse "On" first. Every
				' enabled source, whether device, server or either combined source, collapses to
				' UserAuth when TrackType is None and to UserAuthAndTrack for AccountPassword,
				' OnWithUserAuthentication or UserSelect.
				If Me.AuthMode.MiddleServerUse.Equals("On") Then
					Return EAuthModeSimple.MiddleServer
				End If
				Select Case Me.AuthMode.AuthType
					Case "None"
						' With authentication off only None, AccountPassword and Password are
						' recognised, so UserSelect gives ErrorMode here, whereas AuthenticateMode
						' maps it to TrackAccount.
						Select Case Me.TrackMode.TrackType
							Case "None"
								Return EAuthModeSimple.None
							Case "AccountPassword"
								Return EAuthModeSimple.TrackAccount
							Case "Password"
								Return EAuthModeSimple.TrackPasswordOnly
							Case Else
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
								Return EAuthModeSimple.ErrorMode
						End Select
					Case "Server"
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
								Return EAuthModeSimple.ErrorMode
						End Select
					Case "DeviceAndServer"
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
								Return EAuthModeSimple.ErrorMode
						End Select
					Case "MiddleServer"
						Return EAuthModeSimple.MiddleServer
					Case "DeviceAndExtServer"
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
								Return EAuthModeSimple.ErrorMode
						End Select
					Case Else
						Return EAuthModeSimple.ErrorMode
				End Select
			End Get
		End Property

		<XmlIgnore()> _
		Public ReadOnly Property SimpleAuthenticateMode_MideVan() As EAuthModeSimple_MideVan
			Get
				' Follows the same precedence and track-type rules as SimpleAuthenticateMode but
				' keeps the source. For example, Server with None gives Server rather than
				' UserAuth, and DeviceAndExtServer with AccountPassword gives
				' UserAuthAndTrackAndExtServer.
				If Me.AuthMode.MiddleServerUse.Equals("On") Then
					Return EAuthModeSimple_MideVan.MiddleServer
				End If
				Select Case Me.AuthMode.AuthType
					Case "None"
						Select Case Me.TrackMode.TrackType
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
								Return EAuthModeSimple_MideVan.ErrorMode
						End Select
					' With the Server source every tracking type collapses to TrackAndServer, and
					' there is no UserAuth variant for this source.
					Case "Server"
						Select Case Me.TrackMode.TrackType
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
						Select Case Me.TrackMode.TrackType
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
						Select Case Me.TrackMode.TrackType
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
			End Get
		End Property

		''' <summary>
		''' First, all three mode strings equal means the same mode. Failing that, two
		''' configurations still count as the same when each has user authentication with
		''' account-style tracking; for example, this Device+AccountPassword against target
		''' Server+OnWithUserAuthentication returns True.
		''' </summary>
		Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean
			If Me.AuthMode.AuthType.Equals(target.AuthMode.AuthType) _
			AndAlso Me.TrackMode.TrackType.Equals(target.TrackMode.TrackType) _
			AndAlso Me.AuthMode.MiddleServerUse.Equals(target.AuthMode.MiddleServerUse) Then
				Return True
			End If
			' Non-short-circuit And evaluates all three Equals calls, so each of these strings
			' must be non-null.
			If Not Me.AuthMode.AuthType.Equals("None") _
			And Not Me.AuthMode.AuthType.Equals("MiddleServer") _
			And Not Me.AuthMode.MiddleServerUse.Equals("On") Then
				If Me.TrackMode.TrackType.Equals("AccountPassword") _
				OrElse Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
					' Only the target's AuthType is checked here, not its MiddleServerUse.
					If Not target.AuthMode.AuthType.Equals("None") Then
						If target.TrackMode.TrackType.Equals("AccountPassword") _
						OrElse target.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
							Return True
						End If
					End If
				End If
			End If
			Return False
		End Function

		''' <summary>
		''' Compares only the server-related AuthMode fields listed below, in order, and returns
		''' False at the first difference. Equals is called on the target's values, so those must be
		''' non-null.
		''' </summary>
		Public Function IsSameServerSetting(ByVal target As CAuthSetting) As Boolean
			'機能制限
			If Not target.AuthMode.ServerSetting.FunctionLimit.Equals(Me.AuthMode.ServerSetting.FunctionLimit) Then
				Return False
			End If

			If Not target.AuthMode.ServerSetting.ServerReconnectSetting.Equals(Me.AuthMode.ServerSetting.ServerReconnectSetting) Then
				Return False
			End If
			If Not target.AuthMode.ServerSetting.ActiveDirectoryTicket.Equals(Me.AuthMode.ServerSetting.ActiveDirectoryTicket) Then
				Return False
			End If

			'ユーザーデータのオーバーライト
			If Not target.AuthMode.OverWriteUserInfo.Equals(Me.AuthMode.OverWriteUserInfo) Then
				Return False
			End If


			'認証情報の有効化
			If Not target.AuthMode.AuthenticationCash.Equals(Me.AuthMode.AuthenticationCash) Then
				Return False
			End If
			'ホームアドレスの有効化
			If Not target.AuthMode.EnableHomeAddress.Equals(Me.AuthMode.EnableHomeAddress) Then
				Return False
			End If

			Return True
		End Function

		''' <summary>
		''' The only field compared is NoBalanceJobExecution; everything else in AuthMode is
		''' ignored.
		''' </summary>
		Public Function IsSameJobExecutionSetting(ByVal target As CAuthSetting) As Boolean
			'残高無しのジョブを実行
			If Not target.AuthMode.NoBalanceJobExecution.Equals(Me.AuthMode.NoBalanceJobExecution) Then
				Return False
			End If
			Return True
		End Function

		''' <summary>
		''' Coarser than IsSameAuthMode because only the simple mode is compared. For example,
		''' Device+None and Server+None both give UserAuth and return True, and any two ErrorMode
		''' configurations also match.
		''' </summary>
		Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
			If Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
				Return True
			End If
			Return False
		End Function

		Public Function IsError() As Boolean
			' OnError and OnErrorDuplicate both count as an error; every other flag value, Changed
			' included, gives False.
			Select Case Me.myEditFlag
				Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select
		End Function

		Public Function IsEdited() As Boolean
			' Only Changed counts as edited; Registered and the error states give False.
			Select Case Me.myEditFlag
				Case EEditFlag.Changed
					Return True
				Case Else
					Return False
			End Select
		End Function

		Public Function IsServerError() As Boolean
			' Same error test as IsError, applied to the server flag.
			Select Case Me.myServerEditFlag
				Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select
		End Function

		Public Function IsServerEdited() As Boolean
			' Same edited test as IsEdited, applied to the server flag.
			Select Case Me.myServerEditFlag
				Case EEditFlag.Changed
					Return True
				Case Else
					Return False
			End Select
		End Function

		Public Function IsServerDetailError() As Boolean
			' Same error test, applied to the in-memory server-detail flag.
			Select Case Me.myServerDetailEditFlag
				Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select
		End Function

		Public Function IsServerDetailEdited() As Boolean
			' Same edited test, applied to the server-detail flag.
			Select Case Me.myServerDetailEditFlag
				Case EEditFlag.Changed
					Return True
				Case Else
					Return False
			End Select
		End Function

		Public Function IsServerDownError() As Boolean
			' Same error test, applied to the server-down flag.
			Select Case Me.myServerDownEditFlag
				Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select
		End Function

		Public Function IsServerDownEdited() As Boolean
			' Same edited test, applied to the server-down flag.
			Select Case Me.myServerDownEditFlag
				Case EEditFlag.Changed
					Return True
				Case Else
					Return False
			End Select
		End Function

		Public Function IsJobExecutionError() As Boolean
			' Same error test, applied to the job-execution flag.
			Select Case Me.myJobExecutionEditFlag
				Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select
		End Function

		Public Function IsJobExecutionEdited() As Boolean
			' Same edited test, applied to the job-execution flag.
			Select Case Me.myJobExecutionEditFlag
				Case EEditFlag.Changed
					Return True
				Case Else
					Return False
			End Select
		End Function
		'２次元バーコード認証源用
		Public Function IsExtensionServerError() As Boolean
			' Same error test, applied to the extension-server flag.
			Select Case Me.myExtensionServerEditFlag
				Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select
		End Function
		Public Function IsExtensionServerEdited() As Boolean
			' Same edited test, applied to the extension-server flag.
			Select Case Me.myExtensionServerEditFlag
				Case EEditFlag.Changed
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>
		''' Same checks in the same order as Equals, except that AuthMode is compared through its
		''' own CompareWithout_AssignedAuthUser; any check added to or removed from Equals has to be
		''' mirrored here to keep the two comparisons aligned.
		''' </summary>
		Public Function CompareWithout_AssignedAuthUser(ByVal objInfo As CAuthSetting) As Boolean
			With objInfo
				If Not Me.CommonMode.Equals(.CommonMode) Then
					Return False
				End If
				' The only step that differs from Equals: the AuthMode comparison is delegated to
				' AuthMode's own CompareWithout_AssignedAuthUser.
				If Not Me.AuthMode.CompareWithout_AssignedAuthUser(.AuthMode) Then
					Return False
				End If
				If Not Me.TrackMode.Equals(.TrackMode) Then
					Return False
				End If
				If Me.AuthMode.IsPublicUser Then
					If .AuthMode.AuthType = "Device" OrElse _
					 .AuthMode.AuthType = "DeviceAndServer" OrElse _
					 .AuthMode.AuthType = "DeviceAndExtServer" Then
						If Not Me.PublicUserSetting.Equals(.PublicUserSetting) Then
							Return False
						End If
					End If
				End If
				If Not Me.UserAndTrack.Equals(.UserAndTrack) Then
					Return False
				End If
				If Not Me.AuthAndPrintSetting.Equals(.AuthAndPrintSetting) Then
					Return False
				End If
				If Not Me.BoxOperation.Equals(.BoxOperation) Then
					Return False
				End If
				If Not Me.PrintEasyAuthentication.Equals(.PrintEasyAuthentication) Then
					Return False
				End If
				If Not Me.AuthDataSearch.Equals(.AuthDataSearch) Then
					Return False
				End If
				If Not Me.StrengthenAuthSetting.Equals(.StrengthenAuthSetting) Then
					Return False
				End If
				If Not Me.ServerGroupSetting.Equals(.ServerGroupSetting) Then
					Return False
				End If
			End With
			Return True
		End Function

	End Class
End Namespace
