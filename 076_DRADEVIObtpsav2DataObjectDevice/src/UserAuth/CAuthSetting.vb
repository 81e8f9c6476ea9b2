' Holds a device's user-authentication settings as four parameter objects plus an edit flag, and
' derives summary modes from two of them. AuthMode.AuthType and TrackMode.TrackType, compared with
' the constants below, drive every derived property. AuthenticateMode and SimpleAuthenticateMode
' map that pair to enums, SimpleTrackMode reduces the simple mode further, and
' TrackWithAuthentication reads or toggles the track type. These derived properties are marked
' XmlIgnore, so only the stored parts are serialized. Copy and Equals delegate to each part, and
' the IsSameAuthMode methods compare two settings by mode rather than by content.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace UserAuth
	<System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.UserAuth")> _
	Public Class CAuthSetting

#Region "定数"
		'認証種別
		Public Const AUTHTYPE_NONE As String = "None"
		''' <summary>
		''' These auth type values are matched against AuthMode.AuthType with String.Equals and
		''' Select Case. A value outside the three sends the mode properties to ErrorMode.
		''' </summary>
		Public Const AUTHTYPE_SERVER As String = "Server"
		Public Const AUTHTYPE_DEVICE As String = "Device"

		'トラック認証
		Public Const TRACKTYPE_NONE As String = "None"
		''' <summary>
		''' These track type values are matched against TrackMode.TrackType. In the mode mappings
		''' below, Password is accepted only with AuthType None, and OnWithUserAuthentication only
		''' with Device or Server.
		''' </summary>
		Public Const TRACKTYPE_ACCOUNT As String = "AccountPassword"
		Public Const TRACKTYPE_PASSWORD As String = "Password"
		Public Const TRACKTYPE_WITHAUTH As String = "OnWithUserAuthentication"

		'Limit超過時動作
		Public Const LIMITACTION_PASSING As String = "Passing"
		Public Const LIMITACTION_NOPASSING As String = "NoPassing"
		Public Const LIMITACTION_DELETE As String = "Delete"

		'Server種別
		Public Const SERVER_TYPE_AD As String = "ActiveDirectory"
		Public Const SERVER_TYPE_Ntlm As String = "Ntlm"
		Public Const SERVER_TYPE_NtlmV2 As String = "Ntlmv2"
		Public Const SERVER_TYPE_Nds As String = "Nds"

#End Region
#Region "Property"
		''' -----------------------------------------------------------
		''' <summary>
		''' edit flag
		''' </summary>
		''' <value> </value>
		''' <returns> </returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		Public Property EditFlag As CEnumDefine.EEditFlag
			Get
				Return Me.myEditFlag
			End Get
			Set(ByVal value As CEnumDefine.EEditFlag)
				Me.myEditFlag = value
			End Set
		End Property
		''' <summary>
		''' The flag starts as Registered; IsError and IsEdited read this field directly.
		''' </summary>
		Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
		''' -----------------------------------------------------------
		''' <summary>
		''' Common mode parameter
		''' </summary>
		''' <value> </value>
		''' <returns> </returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		Public Property CommonMode() As New UserAuth.Parameter.CCommonMode
		''' -----------------------------------------------------------
		''' <summary>
		''' Authentication mode parameter
		''' </summary>
		''' <value> </value>
		''' <returns> </returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		Public Property AuthMode() As New UserAuth.Parameter.CAuthMode
		''' -----------------------------------------------------------
		''' <summary>
		''' track mode parameter
		''' </summary>
		''' <value> </value>
		''' <returns> </returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		Public Property TrackMode() As New UserAuth.Parameter.CTrackMode
		''' -----------------------------------------------------------
		''' <summary>
		''' user setting in public
		''' </summary>
		''' <value> </value>
		''' <returns> </returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		Public Property PublicUserSetting() As New UserAuth.Parameter.CAuthUserSetting
#End Region


#Region "Public Method"


		''' -----------------------------------------------------------
		''' <summary>
		''' Copy
		''' </summary>
		''' <returns> </returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		Function Copy() As CAuthSetting

			' Each parameter object is copied through its own Copy, so the result shares no part
			' with this setting. The edit flag is copied as a value.
			Dim ret As New CAuthSetting

			With ret
				.EditFlag = Me.EditFlag
				.CommonMode = Me.CommonMode.Copy
				.AuthMode = Me.AuthMode.Copy
				.TrackMode = Me.TrackMode.Copy
				.PublicUserSetting = Me.PublicUserSetting.Copy
			End With

			Return ret

		End Function

		''' -----------------------------------------------------------
		''' <summary>
		''' Equals
		''' </summary>
		''' <param name="objInfo"> </param>
		''' <returns> </returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		Public Function Equals(ByVal objInfo As CAuthSetting) As Boolean
			' EditFlag is left out of the comparison, so a Modified copy still equals its
			' Registered original. The parts are checked in order, and the first mismatch returns
			' False.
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

				If Not Me.PublicUserSetting.Equals(.PublicUserSetting) Then
					Return False
				End If

			End With
			Return True

		End Function

		''' -----------------------------------------------------------
		''' <summary>
		''' Track with Authentication
		''' </summary>
		''' <value> </value>
		''' <returns> </returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		<System.Xml.Serialization.XmlIgnore()> Public Property TrackWithAuthentication() As String

			Get
				' Returns the strings "True" or "False", not a Boolean. With AuthType None the
				' answer is "False" whatever TrackType holds; otherwise it is "True" only for
				' OnWithUserAuthentication.
				If Me.AuthMode.AuthType.Equals(AUTHTYPE_NONE) Then
					Return Boolean.FalseString
				ElseIf Me.TrackMode.TrackType.Equals(TRACKTYPE_WITHAUTH) Then
					Return Boolean.TrueString
				End If
				Return Boolean.FalseString
			End Get
			Set(ByVal value As String)
				' The three guards run before Convert.ToBoolean. So when AuthType is None, or
				' TrackType is None or Password, the write is ignored and its text is never
				' parsed.
				If Me.AuthMode.AuthType.Equals(AUTHTYPE_NONE) Then
					Exit Property
				End If
				If Me.TrackMode.TrackType.Equals(TRACKTYPE_NONE) Then
					Exit Property
				End If
				If Me.TrackMode.TrackType.Equals(TRACKTYPE_PASSWORD) Then
					Exit Property
				End If

				' Toggles between OnWithUserAuthentication and AccountPassword. For example, with
				' AuthType Server and TrackType AccountPassword, writing "true" sets
				' OnWithUserAuthentication, and writing "False" sets AccountPassword back. Text
				' that Convert.ToBoolean cannot read raises FormatException.
				If Convert.ToBoolean(value) Then
					Me.TrackMode.TrackType = TRACKTYPE_WITHAUTH
				Else
					Me.TrackMode.TrackType = TRACKTYPE_ACCOUNT
				End If
			End Set

		End Property

		<System.Xml.Serialization.XmlIgnore()> Public ReadOnly Property IsTrackWithAuthentication() As Boolean
			Get
				' Converts the "True"/"False" string produced above, so the result is False
				' whenever AuthType is None.
				Return CType(Me.TrackWithAuthentication, Boolean)
			End Get
		End Property
		''' -----------------------------------------------------------
		''' <summary>
		''' authenticate mode
		''' </summary>
		''' <value> </value>
		''' <returns> </returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		<System.Xml.Serialization.XmlIgnore()> Public ReadOnly Property AuthenticateMode() As EAuthMode
			Get
				' Maps each AuthType/TrackType pair to one EAuthMode. For example, Device with
				' AccountPassword gives DeviceTrack, while None with OnWithUserAuthentication, or
				' Server with Password, falls to ErrorMode.
				Select Case Me.AuthMode.AuthType
					Case AUTHTYPE_NONE
						Select Case Me.TrackMode.TrackType
							Case TRACKTYPE_NONE
								Return EAuthMode.None

							Case TRACKTYPE_ACCOUNT
								Return EAuthMode.TrackAccount

							Case TRACKTYPE_PASSWORD
								Return EAuthMode.TrackPasswordOnly

							Case Else
								Return EAuthMode.ErrorMode
						End Select

					Case AUTHTYPE_DEVICE
						Select Case Me.TrackMode.TrackType
							Case TRACKTYPE_NONE
								Return EAuthMode.Device

							Case TRACKTYPE_ACCOUNT
								Return EAuthMode.DeviceTrack

							Case TRACKTYPE_WITHAUTH
								Return EAuthMode.DeviceTrackWith

							Case Else
								Return EAuthMode.ErrorMode
						End Select

					Case AUTHTYPE_SERVER
						Select Case Me.TrackMode.TrackType
							Case TRACKTYPE_NONE
								Return EAuthMode.Server

							Case TRACKTYPE_ACCOUNT
								Return EAuthMode.ServerTrack

							Case TRACKTYPE_WITHAUTH
								Return EAuthMode.ServerTrackWith

							Case Else
								Return EAuthMode.ErrorMode
						End Select
					Case Else
						Return EAuthMode.ErrorMode
				End Select

			End Get
		End Property
		''' -----------------------------------------------------------
		''' <summary>
		''' Auth mode
		''' </summary>
		''' <value> </value>
		''' <returns> </returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		<System.Xml.Serialization.XmlIgnore()> Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
			Get
				' Built on SimpleAuthenticateMode rather than on the raw strings. So ErrorMode and
				' UserAuth both report no tracking, and both sources of UserAuthAndTrack,
				' AccountPassword and OnWithUserAuthentication, report Account.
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
		''' -----------------------------------------------------------
		''' <summary>
		''' simple authenticate mode
		''' </summary>
		''' <value> </value>
		''' <returns> </returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		<System.Xml.Serialization.XmlIgnore()> Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
			Get
				' Coarser than AuthenticateMode: Device and Server collapse to UserAuth, and
				' AccountPassword and OnWithUserAuthentication collapse to UserAuthAndTrack. So
				' Server with OnWithUserAuthentication and Device with AccountPassword give the
				' same result.
				Select Case Me.AuthMode.AuthType
					Case AUTHTYPE_NONE
						Select Case Me.TrackMode.TrackType
							Case TRACKTYPE_NONE
								Return EAuthModeSimple.None

							Case TRACKTYPE_ACCOUNT
								Return EAuthModeSimple.TrackAccount

							Case TRACKTYPE_PASSWORD
								Return EAuthModeSimple.TrackPasswordOnly

							Case Else
								Return EAuthModeSimple.ErrorMode
						End Select

					Case AUTHTYPE_DEVICE
						Select Case Me.TrackMode.TrackType
							Case TRACKTYPE_NONE
								Return EAuthModeSimple.UserAuth

							Case TRACKTYPE_ACCOUNT
								Return EAuthModeSimple.UserAuthAndTrack

							Case TRACKTYPE_WITHAUTH
								Return EAuthModeSimple.UserAuthAndTrack
							Case Else
								Return EAuthModeSimple.ErrorMode
						End Select

					Case AUTHTYPE_SERVER
						Select Case Me.TrackMode.TrackType
							Case TRACKTYPE_NONE
								Return EAuthModeSimple.UserAuth

							Case TRACKTYPE_ACCOUNT
								Return EAuthModeSimple.UserAuthAndTrack

							Case TRACKTYPE_WITHAUTH
								Return EAuthModeSimple.UserAuthAndTrack
							Case Else
								Return EAuthModeSimple.ErrorMode
						End Select
					Case Else
						Return EAuthModeSimple.ErrorMode
				End Select

			End Get

		End Property

		''' -----------------------------------------------------------
		''' <summary>
		''' objectが同一か確認
		''' </summary>
		''' <param name="target">対象</param>
		''' <returns>True:同一 False:異なる</returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean
			'そのまま比較可能な場合
			If Me.AuthMode.AuthType.Equals(target.AuthMode.AuthType) AndAlso Me.TrackMode.TrackType.Equals(target.TrackMode.TrackType) Then
				' An exact match of both strings always counts as the same mode, even for pairs
				' that AuthenticateMode maps to ErrorMode. A Nothing target raises
				' NullReferenceException here.
				Return True
			End If

			'セキュリティにてデバイス設定(TRACK_WITHAUTH)されていればアカウントにも設定されます。
			'よって、比較相手であるSecureが、TRACK_WITHAUTHならACCOUNT設定出てきても問題なし

			'自身がNoneならば設定不可項目のため、比較する自身は考慮しない
			If Not Me.AuthMode.AuthType.Equals(AUTHTYPE_NONE) AndAlso (Me.TrackMode.TrackType.Equals(TRACKTYPE_ACCOUNT) OrElse Me.TrackMode.TrackType.Equals(TRACKTYPE_WITHAUTH)) Then
				'比較相手がNoneならば対象にしない
				If Not target.AuthMode.AuthType.Equals(AUTHTYPE_NONE) Then
					'両方ACCOUNTならば比較可能
					If (target.TrackMode.TrackType.Equals(TRACKTYPE_ACCOUNT) OrElse target.TrackMode.TrackType.Equals(TRACKTYPE_WITHAUTH)) Then
						' Otherwise, two settings whose AuthType is not None and whose TrackType
						' is AccountPassword or OnWithUserAuthentication match even when their
						' auth types differ. For example, Device with AccountPassword against
						' Server with OnWithUserAuthentication returns True.
						Return True
					End If
				End If
			End If
			' Any remaining difference counts as a different mode, including any unequal pair
			' where either side has AuthType None.
			Return False
		End Function


		Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
			' Compares only the SimpleAuthenticateMode results, so Device/None and Server/None
			' match as UserAuth, and two settings that both map to ErrorMode also match.
			If SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
				Return True
			End If
			Return False
		End Function

		''' <summary>
		''' check the flag Error
		''' </summary>
		''' <returns>check result boolean</returns>
		''' <remarks></remarks>
		Public Function IsError() As Boolean
			' Both error flags count as an error; every other flag, including the Registered
			' default, returns False.
			Select Case Me.myEditFlag
				Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>
		''' check the flat Modified
		''' </summary>
		''' <returns>check result boolean</returns>
		''' <remarks></remarks>
		Public Function IsEdited() As Boolean
			' Only Modified counts here; unlike CTrackInfo.IsEdited, Appended and Deleted return
			' False.
			Select Case Me.myEditFlag
				Case CEnumDefine.EEditFlag.Modified

					Return True
				Case Else
					Return False
			End Select
		End Function


#End Region

		''' <summary>
		''' Detailed mode returned by AuthenticateMode: one value for each accepted
		''' AuthType/TrackType pair, plus ErrorMode for any other pair.
		''' </summary>
		Public Enum EAuthMode
			None = 0
			Device = 1
			Server = 2
			DeviceTrack = 3
			DeviceTrackWith = 4
			ServerTrack = 5
			ServerTrackWith = 6
			TrackAccount = 7
			TrackPasswordOnly = 8
			ErrorMode = 9
		End Enum

		''' <summary>
		''' Coarse mode returned by SimpleAuthenticateMode; ErrorMode marks a pair outside the
		''' accepted combinations.
		''' </summary>
		Public Enum EAuthModeSimple
			None = 0
			UserAuth = 1
			UserAuthAndTrack = 2
			TrackAccount = 3
			TrackPasswordOnly = 4
			ErrorMode = 5
		End Enum

		''' <summary>
		''' Track-only view that SimpleTrackMode derives from EAuthModeSimple.
		''' </summary>
		Public Enum ETrackModeSimple
			None = 0
			Account = 1
			Password = 2
		End Enum
	End Class

End Namespace
