' Reads and writes user, track and authentication-device data on the target device through XML
' request strings. Each request carries m_AuthKey, goes out through m_Req.Request, and is logged
' both ways with myLogger.XmlLog. Its reply is kept in m_Response. An acknowledged reply is parsed
' by Utility.CMessageUtility into collections under m_targetDevice.DeviceDataB02, which all
' methods here share. A fault reply is stored in m_Fault before GetOpenApiError is called.
' Predicates over the device's permanent and authentication settings gate every operation, and a
' public operation returns True without any request when its feature is unsupported.
Option Explicit On
Option Strict On
Imports System
Imports System.Xml.Serialization
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.BASE.Encrypt

Namespace SdkLibV74.ComSequence
Partial Public MustInherit Class CSdkSequence


#Region "  User Auth Methods  "

	''' <summary>
	''' True only when the device auth method is exactly "BiometricAuth" or "CardAuth"
	''' (case-sensitive) and the auth type is not "DeviceAndExtServer"; that auth type overrides the
	''' method setting.
	''' </summary>
	Protected Function isSupportAuthDevice() As Boolean
		' Read before the auth-type check, so a missing settings object throws here even when the
		' auth type alone would decide the result.
		Dim authDeviceMode As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

		If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
			Return False
		End If
		' The Nothing test comes first so that the later Equals calls are never made on a null
		' reference.
		If authDeviceMode Is Nothing OrElse "".Equals(authDeviceMode) Then
			Return False
		End If
		If authDeviceMode.Equals("BiometricAuth") Then
			Return True
		End If
		If authDeviceMode.Equals("CardAuth") Then
			Return True
		End If
		Return False
	End Function
	''' <summary>
	''' Returns the primary auth data type straight from the device's permanent auth-device
	''' settings, with no check of the auth method.
	''' </summary>
	Protected Function GetAuthDataType() As CAuthDeviceSetting.AuthDataTypeEnum

		Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType
	End Function

	''' <summary>
	''' Same source as GetAuthDataType but reads the second card type field, AuthDataCardType2.
	''' </summary>
	Protected Function GetAuthDataType2() As CAuthDeviceSetting.AuthDataTypeEnum

		Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataCardType2
	End Function

	''' <summary>
	''' Narrower than isSupportAuthDevice: only the "BiometricAuth" method counts, and the
	''' "DeviceAndExtServer" auth type is not checked here.
	''' </summary>
	Protected Function isSupportAuthDeviceBiometric() As Boolean
		Dim authDeviceMode As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

		If authDeviceMode Is Nothing OrElse "".Equals(authDeviceMode) Then
			Return False
		End If
		If authDeviceMode.Equals("BiometricAuth") Then
			Return True
		End If

		Return False
	End Function
	''' <summary>
	''' Card counterpart of isSupportAuthDeviceBiometric; only the exact "CardAuth" method returns
	''' True.
	''' </summary>
	Protected Function isSupportAuthDeviceCard() As Boolean
		Dim authDeviceMode As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

		If authDeviceMode Is Nothing OrElse "".Equals(authDeviceMode) Then
			Return False
		End If
		If authDeviceMode.Equals("CardAuth") Then
			Return True
		End If

		Return False
	End Function
	''' <summary>
	''' Yields the configured card type only in "CardAuth" mode; a missing method, biometric mode or
	''' any other value gives an empty string, which callers read as "no card type".
	''' </summary>
	Protected Function getCardType() As String
		Dim authDeviceMode As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

		If authDeviceMode Is Nothing OrElse "".Equals(authDeviceMode) Then
			Return ""
		End If
		If authDeviceMode.Equals("BiometricAuth") Then
			Return ""
		End If
		If authDeviceMode.Equals("CardAuth") Then
			Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
		End If

		Return ""
	End Function

	''' <summary>
	''' Mirrors getCardType but returns CardType2, the second card type used by
	''' GetPackageUserAuthDataForCardType2.
	''' </summary>
	Protected Function getCardType2() As String
		Dim authDeviceMode As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

		If authDeviceMode Is Nothing OrElse "".Equals(authDeviceMode) Then
			Return ""
		End If
		If authDeviceMode.Equals("BiometricAuth") Then
			Return ""
		End If
		If authDeviceMode.Equals("CardAuth") Then
			Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType2
		End If

		Return ""
	End Function

	''' <summary>
	''' Tracks count as supported unless the track type is "None" or simple auth runs in UserAuth
	''' mode; a Nothing TrackType would throw at Equals.
	''' </summary>
	Protected Function isSupportTrack() As Boolean
		If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType.Equals("None") Then
			Return False
		End If

		If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuth Then
			'SecureAuthで動作している場合はトラックは対応しない
			Return False
		End If

		Return True
	End Function

	''' <summary>
	''' Only an exact, case-sensitive "Password" track type gives True.
	''' </summary>
	Protected Function isTrackTypePasswordOnly() As Boolean

		If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType.Equals("Password") Then
			Return True
		Else
			Return False
		End If

	End Function

	''' <summary>
	''' Pages through the device's regular ("User") users and lets SetUserList fill UserCollection
	''' from each acknowledged page.
	''' </summary>
	Public Function GetUserAuthSetting() As Boolean
		If Not isSupportUser() Then
			Return True
		End If

		Dim _Request As String
		Dim _Response As String
		Dim _ExecMode As Integer
		_ExecMode = 0 'set timeout at request method
		Dim _TimeOut As Integer
		_TimeOut = 1000
		Dim _numOfUsers As Integer
		Dim _LimitPerRequest As Integer
		' Page size; a reply with fewer users than this is taken as the last page.
		_LimitPerRequest = 100
		Dim _LastOffset As Integer
		_LastOffset = 0
		Dim _Finished As Boolean
		_Finished = False


		Try
			' At most 10 requests, so one call reads at most 1000 users; if every page is full the
			' loop just ends and the method returns True.
			For _loop As Integer = 1 To 10

				' Start is 1-based: with _LastOffset at 0, loop 1 asks for Start 1 and loop 2 for
				' Start 101, each with Length 100.
				_Request = "<AppReqGetUserAuthSetting><OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo><UserListCondition>" _
								& "<UserType>User</UserType><ObtainCondition><Type>OffsetList</Type>" _
								& "<OffsetRange><Start>" & CStr(((_loop - 1) * _LimitPerRequest) + 1 + _LastOffset) & "</Start><Length>" & CStr(_LimitPerRequest) & "</Length></OffsetRange></ObtainCondition>" _
								& "<BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></UserListCondition></AppReqGetUserAuthSetting>"

				myLogger.XmlLog("GetUserAuthSetting_In", _Request)
				_Response = m_Req.Request("AppReqGetUserAuthSetting", _ExecMode, _TimeOut, _Request)
				myLogger.XmlLog("GetUserAuthSetting_Out", _Response)

				' Kept in the shared field so the last raw reply stays available after the call,
				' whether it succeeded or not.
				m_Response = _Response

				'-----------------------------------------------------------------------------
				' LOG VALUES (START)
				'-----------------------------------------------------------------------------

				If Utility.CMessageUtility.IsAck(_Response, m_MessageNamespace) Then

					' The count returned for this page decides whether another page is requested.
					_numOfUsers = Utility.CMessageUtility.SetUserList(_Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection)

					log("GetUserAuthSetting", True)

					If _Finished Then
						Continue For
					End If
					' Example: a reply holding 37 users (< 100) ends paging after this request.
					If _numOfUsers < _LimitPerRequest Then
						Exit For
					End If

				Else

					' The fault is stored before GetOpenApiError is called, so that method can see
					' this reply's fault.
					m_Fault = Utility.CMessageUtility.GetFault(_Response, m_MessageNamespace)
					GetOpenApiError()

					log("GetUserAuthSetting", False)

					' A fault is tolerated in "DeviceAndExtServer" mode, where the method still
					' returns True; in every other mode it is a failure.
					If "DeviceAndExtServer".Equals(m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType) Then
						Return True
					Else
						Return False
					End If

				End If
			Next

			Return True

		Catch ex As Exception
			' LOG ERROR 
			log("GetUserAuthSetting", False)

			' Any exception, including one from building or parsing a page, is logged as a failure
			' and reported as False.
			Return False
		End Try

	End Function

	''' <summary>
	''' Reads per-user counters page by page and matches them to users already loaded in
	''' UserCollection, so GetUserAuthSetting must run first to fill that collection.
	''' </summary>
	Public Function GetUserCounter() As Boolean
		If Not isSupportUser() Then
			Return True
		End If

		Dim _Request As String
		Dim _Response As String
		Dim _ExecMode As Integer
		_ExecMode = 0 'set timeout at request method
		Dim _TimeOut As Integer
		_TimeOut = 1000
		Dim _numOfUsers As Integer
		Dim _LimitPerRequest As Integer
		_LimitPerRequest = 100
		Dim tempUsers As Hashtable = New Hashtable
		Dim _Finished As Boolean
		_Finished = False


		Try
			' Builds an AuthNo-to-index lookup over UserCollection; a duplicate AuthNo keeps the
			' last index, and a Nothing AuthNo makes Hashtable throw, which ends in the Catch with
			' False.
			For _loopcnt As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
				tempUsers(m_targetDevice.DeviceDataB02.Authentication.UserCollection(_loopcnt).AuthUserSetting.AuthNo) = _loopcnt
			Next

			Dim _LastOffset As Integer
			_LastOffset = 0

			' Same paging as GetUserAuthSetting: up to 10 pages of 100, starting at 1, 101, 201
			' and so on.
			For _loop As Integer = 1 To 10

				_Request = "<AppReqGetAuthCounter><OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo><UserCounterListCondition>" _
								& "<UserType>User</UserType><ObtainCondition><Type>OffsetList</Type>" _
								& "<OffsetRange><Start>" & CStr(((_loop - 1) * _LimitPerRequest) + 1 + _LastOffset) & "</Start><Length>" & CStr(_LimitPerRequest) & "</Length>" _
								& "</OffsetRange></ObtainCondition></UserCounterListCondition></AppReqGetAuthCounter>"

				myLogger.XmlLog("GetUserCounter_In", _Request)
				_Response = m_Req.Request("AppReqGetAuthCounter", _ExecMode, _TimeOut, _Request)
				myLogger.XmlLog("GetUserCounter_Out", _Response)

				m_Response = _Response

				'-----------------------------------------------------------------------------
				' LOG VALUES (START)
				'-----------------------------------------------------------------------------

				If Utility.CMessageUtility.IsAck(_Response, m_MessageNamespace) Then

					' Counters are written into UserCollection entries found through tempUsers;
					' the returned count drives the last-page test below.
					_numOfUsers = Utility.CMessageUtility.SetUserCounter(_Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection, tempUsers)
					log("GetUserCounter", True)

					If _Finished Then
						Continue For
					End If
					If _numOfUsers < _LimitPerRequest Then
						Exit For
					End If

				Else

					m_Fault = Utility.CMessageUtility.GetFault(_Response, m_MessageNamespace)
					GetOpenApiError()

					' Unlike GetUserAuthSetting, any fault here is a failure regardless of auth
					' mode, and LastError is set.
					LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
					log("GetUserCounter", False)

					Return False
				End If
			Next

			Return True

		Catch ex As Exception
			' LOG ERROR 
			log("GetUserCounter", False)

			Return False
		End Try
	End Function

	''' <summary>
	''' Sends one set-counter request per user in the given collection, in order; an empty
	''' collection sends nothing and returns True.
	''' </summary>
	Public Function SetUserCounter(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
		If Not isSupportUser() Then
			Return True
		End If

		Dim _Request As String
		Dim _Response As String
		Dim _ExecMode As Integer
		_ExecMode = 0 'set timeout at request method
		Dim _TimeOut As Integer
		_TimeOut = 1000
		Dim tempBody As String

		Try
			For _loopcnt As Integer = 0 To _UserInfoCollection.Count - 1
				Dim _userSetCounter As CUserInfo
				_userSetCounter = _UserInfoCollection(_loopcnt)

				' Each request body is built by CMessageUtility from a single CUserInfo, so users
				' are written one at a time and not as a batch.
				tempBody = Utility.CMessageUtility.GetUserCounter(_UserInfoCollection(_loopcnt))

				' Besides the auth key, the write carries m_LockKey, which must already hold the
				' lock obtained by the caller's sequence.
				_Request = "<AppReqSetAuthCounter><OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo><BackUp>true</BackUp>" _
										& "<BackUpPassword>BACKUP_PASSWORD</BackUpPassword><LockKey>" & m_LockKey & "</LockKey>" _
										& tempBody _
										& "</AppReqSetAuthCounter>"

				myLogger.XmlLog("SetUserCounter_In", _Request)
				_Response = m_Req.Request("AppReqSetAuthCounter", _ExecMode, _TimeOut, _Request)
				myLogger.XmlLog("SetUserCounter_Out", _Response)

				m_Response = _Response

				'-----------------------------------------------------------------------------
				' LOG VALUES (START)
				'-----------------------------------------------------------------------------

				If Utility.CMessageUtility.IsAck(_Response, m_MessageNamespace) Then

					' Per-user success is logged with the user name so a partial run can be
					' traced.
					log("SetUserCounter", True, _userSetCounter.AuthUserSetting.UserName)

				Else

					m_Fault = Utility.CMessageUtility.GetFault(_Response, m_MessageNamespace)
					GetOpenApiError()

					log("SetUserCounter", False, _userSetCounter.AuthUserSetting.UserName)
					' Stops at the first rejected user; users written earlier stay written, and
					' later ones are not attempted.
					Return False

				End If
				_userSetCounter = Nothing
			Next

			Return True

		Catch ex As Exception
			' LOG ERROR 
			log("SetUserCounter", False, "Exception")
			' The exception path logs "Exception" in place of a user name, since the failing entry
			' is not known here.
			Return False
		End Try

	End Function

	''' <summary>
	''' Track counterpart of SetUserCounter: one request per CTrackInfo, stopping at the first
	''' fault.
	''' </summary>
	Public Function SetTrackCounter(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
		' Gated by isSupportTrack, so in UserAuth simple mode or with track type "None" nothing is
		' sent and True is returned.
		If Not isSupportTrack() Then
			Return True
		End If

		Dim _Request As String
		Dim _Response As String
		Dim _ExecMode As Integer
		_ExecMode = 0 'set timeout at request method
		Dim _TimeOut As Integer
		_TimeOut = 1000
		Dim tempBody As String

		Try
			For _loopcnt As Integer = 0 To _TrackInfoCollection.Count - 1
				Dim _trackSetCounter As CTrackInfo
				_trackSetCounter = _TrackInfoCollection(_loopcnt)

				tempBody = Utility.CMessageUtility.GetTrackCounter(_TrackInfoCollection(_loopcnt))

				_Request = "<AppReqSetTrackCounter><OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo><BackUp>true</BackUp>" _
										& "<BackUpPassword>BACKUP_PASSWORD</BackUpPassword><LockKey>" & m_LockKey & "</LockKey>" _
										& tempBody _
										& "</AppReqSetTrackCounter>"

				myLogger.XmlLog("SetTrackCounter_In", _Request)
				_Response = m_Req.Request("AppReqSetTrackCounter", _ExecMode, _TimeOut, _Request)
				myLogger.XmlLog("SetTrackCounter_Out", _Response)

				m_Response = _Response

				'-----------------------------------------------------------------------------
				' LOG VALUES (START)
				'-----------------------------------------------------------------------------

				If Utility.CMessageUtility.IsAck(_Response, m_MessageNamespace) Then

					' Success is logged with the track name from TrackSetting.
					log("SetTrackCounter", True, _trackSetCounter.TrackSetting.TrackName)

				Else

					m_Fault = Utility.CMessageUtility.GetFault(_Response, m_MessageNamespace)
					GetOpenApiError()

					log("SetTrackCounter", False, _trackSetCounter.TrackSetting.TrackName)
					Return False

				End If
				_trackSetCounter = Nothing
			Next

			Return True

		Catch ex As Exception
			' LOG ERROR 
			log("SetTrackCounter", False, "Exception")
			Return False
		End Try

	End Function

	''' <summary>
	''' Reads counters for private tracks page by page into TrackCollection, matching entries
	''' through their TrackID.
	''' </summary>
	Public Function GetTrackCounter() As Boolean
		If Not isSupportTrack() Then
			Return True
		End If

		Dim _Request As String
		Dim _Response As String
		Dim _ExecMode As Integer
		_ExecMode = 0 'set timeout at request method
		Dim _TimeOut As Integer
		_TimeOut = 1000
		Dim _numOfTracks As Integer
		Dim _LimitPerRequest As Integer
		_LimitPerRequest = 100
		Dim tempTracks As Hashtable = New Hashtable
		Try

			' TrackID-to-index lookup; as with users, a repeated TrackID keeps the last index.
			For _loopcnt As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Count - 1
				tempTracks(m_targetDevice.DeviceDataB02.Authentication.TrackCollection(_loopcnt).TrackSetting.TrackID) = _loopcnt
			Next

			For _loop As Integer = 1 To 10

				' Start has no extra offset term: loop 1 asks for 1 to 100, loop 2 for 101 to 200,
				' for at most 10 pages.
				_Request = "<AppReqGetTrackCounterInfo><OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo><TrackCounterListCondition>" _
								& "<TrackType>Private</TrackType><ObtainCondition><Type>OffsetList</Type>" _
								& "<OffsetRange><Start>" & CStr(((_loop - 1) * _LimitPerRequest) + 1) & "</Start><Length>" & CStr(_LimitPerRequest) & "</Length>" _
								& "</OffsetRange></ObtainCondition></TrackCounterListCondition></AppReqGetTrackCounterInfo>"

				myLogger.XmlLog("GetTrackCounter_In", _Request)
				_Response = m_Req.Request("AppReqGetTrackCounterInfo", _ExecMode, _TimeOut, _Request)
				myLogger.XmlLog("GetTrackCounter_Out", _Response)

				m_Response = _Response

				'-----------------------------------------------------------------------------
				' LOG VALUES (START)
				'-----------------------------------------------------------------------------

				If Utility.CMessageUtility.IsAck(_Response, m_MessageNamespace) Then

					' Fewer than 100 tracks in a page ends the loop.
					_numOfTracks = Utility.CMessageUtility.SetTrackCounter(_Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.TrackCollection, tempTracks)
					log("GetTrackCounter", True)

					If _numOfTracks < _LimitPerRequest Then
						Exit For
					End If

				Else

					m_Fault = Utility.CMessageUtility.GetFault(_Response, m_MessageNamespace)
					GetOpenApiError()

					' The error code set for a track-counter fault is the same one GetUserCounter
					' uses.
					LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
					log("GetTrackCounter", False)

					Return False
				End If
			Next

			Return True

		Catch ex As Exception
			' LOG ERROR 
			log("GetTrackCounter", False)

			Return False
		End Try
	End Function

	''' <summary>
	''' Reads the single public user's settings into AuthSetting with one request; paging is not
	''' needed because only one entry is asked for.
	''' </summary>
	Public Function GetPublicUserAuthSetting() As Boolean
		If Not isSupportPublicUser() Then
			Return True
		End If

		Dim _Request As String
		Dim _Response As String
		Dim _ExecMode As Integer
		_ExecMode = 0 'set timeout at request method
		Dim _TimeOut As Integer
		_TimeOut = 1000


		Try

			' UserType is "Public" with Start 1 and Length 1, so at most one entry comes back.
			_Request = "<AppReqGetUserAuthSetting><OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo><UserListCondition>" _
						& "<UserType>Public</UserType><ObtainCondition><Type>OffsetList</Type>" _
						& "<OffsetRange><Start>" & CStr(1) & "</Start><Length>" & CStr(1) & "</Length></OffsetRange></ObtainCondition>" _
						& "<BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></UserListCondition></AppReqGetUserAuthSetting>"

			myLogger.XmlLog("GetPublicUserAuthSetting_In", _Request)
			_Response = m_Req.Request("AppReqGetUserAuthSetting", _ExecMode, _TimeOut, _Request)
			myLogger.XmlLog("GetPublicUserAuthSetting_Out", _Response)

			m_Response = _Response

			'-----------------------------------------------------------------------------
			' LOG VALUES (START)
			'-----------------------------------------------------------------------------

			If Utility.CMessageUtility.IsAck(_Response, m_MessageNamespace) Then


				' Writes into AuthSetting and not into UserCollection.
				Utility.CMessageUtility.SetPublicUser(_Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthSetting)

				log("GetPublicUserAuthSetting", True)

			Else

				m_Fault = Utility.CMessageUtility.GetFault(_Response, m_MessageNamespace)
				GetOpenApiError()

				log("GetPublicUserAuthSetting", False)
				Return False

			End If

			Return True

		Catch ex As Exception
			' LOG ERROR 
			log("GetPublicUserAuthSetting", False)

			Return False
		End Try
	End Function

	''' <summary>
	''' Downloads packaged per-user auth data for the configured auth device, biometric or card,
	''' page by page into UserCollection.
	''' </summary>
	Public Function GetPackageUserAuthData() As Boolean
		If Not isSupportUser() Then
			Return True
		End If

		' Devices with no auth device configured, or in "DeviceAndExtServer" mode, are skipped
		' with True.
		If Not isSupportAuthDevice() Then
			Return True
		End If

		Dim cardType As String = ""
		Dim cardTypeOptional As String = ""

		Dim _Request As String
		Dim _Response As String
		Dim _ExecMode As Integer
		_ExecMode = 0 'set timeout at request method
		Dim _TimeOut As Integer
		_TimeOut = 1000
		Dim _numOfUsers As Integer
		Dim _LimitPerRequest As Integer
		_LimitPerRequest = 100
		Dim _type As String
		Dim bioType As String = ""
		Dim bioTypeOptional As String = ""

		Dim _Finished As Boolean
		_Finished = False
		Dim tmpCardType As Integer = 0

		Try
			' Biometric is tested first, so the card branch runs only when the method is not
			' "BiometricAuth".
			If isSupportAuthDeviceBiometric() Then
				_type = "BiometricAuth"
				' GetBioAuthType receives tmpCardType, which is 0 here; the device type it returns
				' is sent as an optional element and passed to the parser.
				bioType = GetBioAuthType(tmpCardType)
				bioTypeOptional = "<BiometricAuthDeviceType>" & bioType & "</BiometricAuthDeviceType>"
			Else
				If isSupportAuthDeviceCard() Then
					_type = "CardAuth"
					cardType = getCardType()
					cardTypeOptional = "<CardType>" & cardType & "</CardType>"
					' A card device without a configured card type is not an error: the method
					' returns True without sending any request.
					If (cardType = String.Empty) Then
						Return True
					End If
				Else
					Return False
				End If
			End If

			' At most one of cardTypeOptional and bioTypeOptional is non-empty, so each request
			' names only the element for the chosen method.
			For _loop As Integer = 1 To 10

				If Not _type.Equals("") Then

					Try

						' Pages start at 1, 101, 201 and so on, 100 entries each.
						_Request = "<AppReqGetPackageUserAuthData><OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" _
										& "<ObtainCondition><Type>OffsetList</Type>" _
										& "<OffsetRange><Start>" & CStr(((_loop - 1) * _LimitPerRequest) + 1) & "</Start><Length>" & CStr(_LimitPerRequest) & "</Length></OffsetRange></ObtainCondition>" _
										& "<DeviceAuthMethod>" & _type & "</DeviceAuthMethod>" & cardTypeOptional & bioTypeOptional & "</AppReqGetPackageUserAuthData>"


						myLogger.XmlLog("GetPackageUserAuthData_In", _Request)
						_Response = m_Req.Request("AppReqGetPackageUserAuthData", _ExecMode, _TimeOut, _Request)
						myLogger.XmlLog("GetPackageUserAuthData_Out", _Response)

						m_Response = _Response

						'-----------------------------------------------------------------------------
						' LOG VALUES (START)
						'-----------------------------------------------------------------------------

						If Utility.CMessageUtility.IsAck(_Response, m_MessageNamespace) Then

							' The page number is logged on success as well as on failure, so a
							' failing page can be located.
							log("GetUserAuthData", True, _loop)

							' The method type, card type and biometric type are passed along so
							' the parser knows which auth data each entry carries.
							_numOfUsers = Utility.CMessageUtility.SetUserPackageAuthDataList(_type, cardType, _Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection, bioType)

							If _Finished Then
								Continue For
							End If
							If _numOfUsers < _LimitPerRequest Then
								Exit For
							End If

						Else

							m_Fault = Utility.CMessageUtility.GetFault(_Response, m_MessageNamespace)
							GetOpenApiError()

							log("GetUserAuthData", False, _loop)
							Return False
						End If
					Catch ex As Exception
						' A failure inside one page is logged with its page number and ends the
						' whole read with False.
						log("GetUserAuthData", False, _loop)
						Return False
					End Try

				End If
			Next

			' Reached when a page comes back short or all 10 pages have been read; the outer Catch
			' only returns False, without logging.
			Return True

		Catch ex As Exception
			' LOG ERROR 
			Return False
		End Try
	End Function

	''' <summary>
	''' Same paging as GetPackageUserAuthData but for the second card type and for card mode only.
	''' </summary>
	Public Function GetPackageUserAuthDataForCardType2() As Boolean
		If Not isSupportUser() Then
			Return True
		End If

		If Not isSupportAuthDevice() Then
			Return True
		End If

		' This initial value is overwritten by getCardType2 before use.
		Dim cardType2 As String = "Felica"

		Dim _Request As String
		Dim _Response As String
		Dim _ExecMode As Integer
		_ExecMode = 0 'set timeout at request method
		Dim _TimeOut As Integer
		_TimeOut = 1000
		Dim _numOfUsers As Integer
		Dim _LimitPerRequest As Integer
		_LimitPerRequest = 100
		Dim _type As String
		Dim _Finished As Boolean
		_Finished = False

		Try
			' In any mode other than card auth there is nothing to read, so the method returns
			' True.
			If isSupportAuthDeviceCard() Then
				_type = "CardAuth"
				cardType2 = getCardType2()
			Else
				Return True
			End If

			For _loop As Integer = 1 To 10

				' With an empty CardType2 every iteration is skipped and True is returned with no
				' request sent; a Nothing CardType2 throws at Length and ends as False in the
				' outer Catch.
				If _type.Equals("CardAuth") AndAlso cardType2.Length > 0 Then

					Try

						_Request = "<AppReqGetPackageUserAuthData><OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" _
										& "<ObtainCondition><Type>OffsetList</Type>" _
										& "<OffsetRange><Start>" & CStr(((_loop - 1) * _LimitPerRequest) + 1) & "</Start><Length>" & CStr(_LimitPerRequest) & "</Length></OffsetRange></ObtainCondition>" _
										& "<DeviceAuthMethod>" & _type & "</DeviceAuthMethod><CardType>" & cardType2 & "</CardType></AppReqGetPackageUserAuthData>"


						myLogger.XmlLog("GetPackageUserAuthDataForCardType2_In", _Request)
						_Response = m_Req.Request("AppReqGetPackageUserAuthData", _ExecMode, _TimeOut, _Request)
						myLogger.XmlLog("GetPackageUserAuthDataForCardType2_Out", _Response)

						m_Response = _Response

						'-----------------------------------------------------------------------------
						' LOG VALUES (START)
						'-----------------------------------------------------------------------------

						If Utility.CMessageUtility.IsAck(_Response, m_MessageNamespace) Then

							log("GetUserAuthData", True, _loop)

							' An empty biometric type is passed because this path only handles
							' card data.
							_numOfUsers = Utility.CMessageUtility.SetUserPackageAuthDataList(_type, cardType2, _Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection, "")

							If _Finished Then
								Continue For
							End If
							If _numOfUsers < _LimitPerRequest Then
								Exit For
							End If

						Else

							m_Fault = Utility.CMessageUtility.GetFault(_Response, m_MessageNamespace)
							GetOpenApiError()

							log("GetUserAuthData", False, _loop)
							Return False
						End If
					Catch ex As Exception
						log("GetUserAuthData", False, _loop)
						Return False
					End Try

				End If
			Next

			Return True

		Catch ex As Exception
			' LOG ERROR 
			Return False
		End Try
	End Function

	''' <summary>
	''' Fetches packaged card auth data for a card type chosen by the caller, so several card types
	''' can be loaded by calling it once per type.
	''' </summary>
	Public Function GetPackageUserAuthDataForMultipleCards(ByVal strCardType As String) As Boolean
		If Not isSupportUser() Then
			Return True
		End If

		If Not isSupportAuthDevice() Then
			Return True
		End If

		Dim _Request As String
		Dim _Response As String
		Dim _ExecMode As Integer
		_ExecMode = 0 'set timeout at request method
		Dim _TimeOut As Integer
		_TimeOut = 1000
		Dim _numOfUsers As Integer
		Dim _LimitPerRequest As Integer
		_LimitPerRequest = 100
		Dim _type As String
		Dim _Finished As Boolean
		' Format patterns for the log ids; for example, card type "X" gives
		' "GetPackageUserAuthDataForCardType_XIn".
		Dim LogInId As String = "GetPackageUserAuthDataForCardType_{0}In"
		Dim LogOutId As String = "GetPackageUserAuthDataForCardType_{0}Out"

		_Finished = False

		Try
			If isSupportAuthDeviceCard() Then
				_type = "CardAuth"
			Else
				Return True
			End If

			For _loop As Integer = 1 To 10

				' An empty strCardType sends nothing and returns True; a Nothing one throws here
				' and returns False from the outer Catch.
				If _type.Equals("CardAuth") AndAlso strCardType.Length > 0 Then

					Try

						_Request = "<AppReqGetPackageUserAuthData><OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" _
										& "<ObtainCondition><Type>OffsetList</Type>" _
										& "<OffsetRange><Start>" & CStr(((_loop - 1) * _LimitPerRequest) + 1) & "</Start><Length>" & CStr(_LimitPerRequest) & "</Length></OffsetRange></ObtainCondition>" _
										& "<DeviceAuthMethod>" & _type & "</DeviceAuthMethod><CardType>" & strCardType & "</CardType></AppReqGetPackageUserAuthData>"

						myLogger.XmlLog(String.Format(LogInId, strCardType), _Request)
						_Response = m_Req.Request("AppReqGetPackageUserAuthData", _ExecMode, _TimeOut, _Request)
						myLogger.XmlLog(String.Format(LogOutId, strCardType), _Response)

						m_Response = _Response

						'-----------------------------------------------------------------------------
						' LOG VALUES (START)
						'-----------------------------------------------------------------------------

						If Utility.CMessageUtility.IsAck(_Response, m_MessageNamespace) Then

							log("GetUserAuthData", True, _loop)

							' Entries are parsed with the caller's card type, so data for each
							' type lands in the same UserCollection.
							_numOfUsers = Utility.CMessageUtility.SetUserPackageAuthDataList(_type, strCardType, _Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection, "")

							If _Finished Then
								Continue For
							End If
							If _numOfUsers < _LimitPerRequest Then
								Exit For
							End If

						Else

							m_Fault = Utility.CMessageUtility.GetFault(_Response, m_MessageNamespace)
							GetOpenApiError()

							log("GetUserAuthData", False, _loop)
							Return False
						End If
					Catch ex As Exception
						log("GetUserAuthData", False, _loop)
						Return False
					End Try

				End If
			Next

			Return True

		Catch ex As Exception
			' LOG ERROR 
			Return False
		End Try
	End Function

	''' <summary>
	''' Picks how to read user auth data: devices in PKI mode skip it with True, and the package API
	''' is used only when the device lists "AppReqGetPackageUserAuthData" as supported.
	''' </summary>
	Public Function GetUserAuthDataSelect() As Boolean

		If IsPKIModeDev() Then
			Return True
		End If

		' m_SupportApiList must already hold the device's supported API names, or the fallback
		' path is always taken.
		If m_SupportApiList.Contains("AppReqGetPackageUserAuthData") Then
			Return GetPackageUserAuthData()
		Else
			Return GetUserAuthData()
		End If

	End Function

	''' <summary>
	''' Same choice as GetUserAuthDataSelect, applied to the second card type.
	''' </summary>
	Public Function GetUserAuthDataSelectForCardType2() As Boolean

		If IsPKIModeDev() Then
			Return True
		End If

		If m_SupportApiList.Contains("AppReqGetPackageUserAuthData") Then
			Return GetPackageUserAuthDataForCardType2()
		Else
			Return GetUserAuthDataForCardType2()
		End If

	End Function

#End Region

End Class
End Namespace
