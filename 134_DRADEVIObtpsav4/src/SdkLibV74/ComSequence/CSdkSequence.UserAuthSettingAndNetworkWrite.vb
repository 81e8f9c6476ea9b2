' Reads per-user authentication data from the device, writes user authentication settings, and
' writes changed network settings, all as XML requests sent through m_Req. Every request method
' follows the same steps: it builds the message with m_AuthKey (and m_LockKey for writes), logs
' the request and the reply, and keeps the raw reply in m_Response. It then checks IsAck; on a
' refusal it fills m_Fault through GetFault and GetOpenApiError, and returns False. Loops over
' users stop at the first failing user, so later users are not processed. WriteNetworkSetting runs
' the per-kind writers in a fixed order, calling only those whose settings are flagged as
' modified, and stops at the first failure.
Imports System.IO
Imports DRADEVIO.OpenAPISDK.BaseLayer

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV74.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "変数定義"


#End Region

	''' <summary>
	''' Returns True without sending anything when user or authentication-device support is off, so
	''' callers cannot tell a skip from a successful fetch.
	''' </summary>
	Public Function GetUserAuthData() As Boolean

		If isSupportUser() = False Then
			Return True
		End If
		If isSupportAuthDevice() = False Then
			Return True
		End If

		getCardType()

		Dim strRes As String
		Dim strMsg As String
		Dim lngPri As Integer = 0
		Dim intRTm As Integer = 1000 '1000ms=1sec
		Dim DevAuthUserInfo As CUserInfo
		Dim DeviceAuthMethod As String
		Dim strAttachmentFileName As String = ""
		Dim bSave As Boolean = False
		Try
			' Walks every user in DeviceDataB02's authentication collection; an empty collection
			' sends no requests and returns True.
			For intCnt As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
				DevAuthUserInfo = m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(intCnt)
				DeviceAuthMethod = ""
				' Biometric data wins over card data: a user with both marked "Exist" is fetched
				' as BiometricAuth. A user with neither keeps an empty method and is skipped.
				' Calling Equals on the literal means a Nothing setting value compares False
				' instead of throwing.
				If "Exist".Equals(DevAuthUserInfo.AuthUserSetting.BiometricAuthData) Then
					DeviceAuthMethod = "BiometricAuth"
				ElseIf "Exist".Equals(DevAuthUserInfo.AuthUserSetting.CardAuthData) Then
					DeviceAuthMethod = "CardAuth"
				End If
				If Not DeviceAuthMethod.Equals("") Then
					' 認証キーが取得できたら装置ユーザーの認証情報を取得する
					Try
						' Builds a per-user temporary file path from the data folder, the user's
						' AuthNo and a random number. For example, AuthNo 5 with random 123 gives
						' authtemp_5_123.bin under m_DataFolder. Any leftover file with that name
						' is removed first.
						strAttachmentFileName = String.Format(m_DataFolder & "\authtemp_{0}_{1}.bin", DevAuthUserInfo.AuthUserSetting.AuthNo, m_rnd.Next())
						If (File.Exists(strAttachmentFileName)) Then
							File.Delete(strAttachmentFileName)
						End If

						strMsg = String.Format(
							"<AppReqGetUserAuthData>" +
								"<OperatorInfo>" +
									"<AuthKey>{0}</AuthKey>" +
								"</OperatorInfo>" +
								"<AuthNo>{1}</AuthNo>" +
								"<DeviceAuthMethod>{2}</DeviceAuthMethod>" +
							"</AppReqGetUserAuthData>",
							m_AuthKey, DevAuthUserInfo.AuthUserSetting.AuthNo, DeviceAuthMethod)

						myLogger.XmlLog("GetUserAuthData_In", strMsg)

						' Priority 0 and a 1000 ms value are passed, along with the temporary file
						' path and bSave False. The same path is later handed to SetAuthData
						' together with the reply.
						strRes = m_Req.Request("AppReqGetUserAuthData", lngPri, intRTm, strMsg, strAttachmentFileName, bSave)

						myLogger.XmlLog("GetUserAuthData_Out", strRes)
						m_Response = strRes

						myLogger.log(strAttachmentFileName, "GetUserAuthData_AttachmentFile", "")

						If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
							log("GetUserAuthData", True, New Object() {DevAuthUserInfo.AuthUserSetting.AuthNo})
							' SetAuthData is given the reply, the temporary file path and this
							' user's CUserInfo object.
							CMessageUtility.SetAuthData(strRes, m_MessageNamespace, strAttachmentFileName, DevAuthUserInfo)
						Else
							' On a refusal the fault is recorded and the method returns at once,
							' so the remaining users in the collection are not fetched.
							m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
							GetOpenApiError()
							log("GetUserAuthData", False)
							Return False
						End If

					Catch ex As Exception
						' An exception for one user also ends the whole method with False. The
						' Finally block below still runs first.
						log("GetUserAuthData", False)
						Return False
					Finally
						' Runs on every way out of the inner Try, including both Return False
						' paths, so the temporary file for this user is deleted whether the
						' request succeeded, was refused or threw.
						If (File.Exists(strAttachmentFileName)) Then
							File.Delete(strAttachmentFileName)
						End If
					End Try
				End If

			Next

			Return True
		Catch ex As Exception
			' Catches errors outside the per-user Try, such as failures while reading the user
			' collection.
			log("GetUserAuthData", False)
			Return False
		End Try
	End Function

	''' <summary>
	''' Same fetch as GetUserAuthData, narrowed to card-authenticated users, and only when
	''' getCardType2 yields a non-empty string.
	''' </summary>
	Public Function GetUserAuthDataForCardType2() As Boolean

		If isSupportUser() = False Then
			Return True
		End If
		If isSupportAuthDevice() = False Then
			Return True
		End If

		' The returned string only gates the loop and is not placed in the message. If it is
		' empty, no user is fetched and True is returned. If it were Nothing, the Length call
		' would throw and the outer Catch would return False.
		Dim ParamCardType2 As String = getCardType2()

		Dim strRes As String
		Dim strMsg As String
		Dim lngPri As Integer = 0
		Dim intRTm As Integer = 1000 '1000ms=1sec
		Dim DevAuthUserInfo As CUserInfo
		Dim DeviceAuthMethod As String
		Dim strAttachmentFileName As String = ""
		Dim bSave As Boolean = False
		Try
			For intCnt As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
				DevAuthUserInfo = m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(intCnt)
				DeviceAuthMethod = ""
				If "Exist".Equals(DevAuthUserInfo.AuthUserSetting.BiometricAuthData) Then
					DeviceAuthMethod = "BiometricAuth"
				ElseIf "Exist".Equals(DevAuthUserInfo.AuthUserSetting.CardAuthData) Then
					DeviceAuthMethod = "CardAuth"
				End If
				' Only users resolved to CardAuth qualify. A user with both biometric and card
				' data resolves to BiometricAuth above and is skipped here.
				If DeviceAuthMethod.Equals("CardAuth") AndAlso (ParamCardType2.Length > 0) Then
					' 認証キーが取得できたら装置ユーザーの認証情報を取得する
					Try
						strAttachmentFileName = String.Format(m_DataFolder & "\authtemp_{0}_{1}.bin", DevAuthUserInfo.AuthUserSetting.AuthNo, m_rnd.Next())
						If (File.Exists(strAttachmentFileName)) Then
							File.Delete(strAttachmentFileName)
						End If

						strMsg = String.Format(
							"<AppReqGetUserAuthData>" +
								"<OperatorInfo>" +
									"<AuthKey>{0}</AuthKey>" +
								"</OperatorInfo>" +
								"<AuthNo>{1}</AuthNo>" +
								"<DeviceAuthMethod>{2}</DeviceAuthMethod>" +
							"</AppReqGetUserAuthData>",
							m_AuthKey, DevAuthUserInfo.AuthUserSetting.AuthNo, DeviceAuthMethod)

						myLogger.XmlLog("GetUserAuthData_In", strMsg)

						strRes = m_Req.Request("AppReqGetUserAuthData", lngPri, intRTm, strMsg, strAttachmentFileName, bSave)

						myLogger.XmlLog("GetUserAuthData_Out", strRes)
						m_Response = strRes

						myLogger.log(strAttachmentFileName, "GetUserAuthData_AttachmentFile", "")

						If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
							log("GetUserAuthData", True, New Object() {DevAuthUserInfo.AuthUserSetting.AuthNo})
							CMessageUtility.SetAuthData(strRes, m_MessageNamespace, strAttachmentFileName, DevAuthUserInfo)
						Else
							m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
							GetOpenApiError()
							log("GetUserAuthData", False)
							Return False
						End If

					Catch ex As Exception
						log("GetUserAuthData", False)
						Return False
					Finally
						' As in GetUserAuthData, the temporary file is removed on success, refusal
						' or exception.
						If (File.Exists(strAttachmentFileName)) Then
							File.Delete(strAttachmentFileName)
						End If
					End Try
				End If
			Next

			Return True
		Catch ex As Exception
			log("GetUserAuthData", False)
			Return False
		End Try
	End Function

	''' <summary>
	''' Sends update requests only for users whose EditFlag is Registered; other users in the
	''' collection are passed over without a request.
	''' </summary>
	Public Function WriteUserAuthSettingForUpdate(ByVal _UserInfoCollection As CUserInfoCollection, ByVal _AuthMode As DataObjectV74.Device.UserAuth.Parameter.CAuthMode) As Boolean
		If Not isSupportUser() Then
			Return True
		End If
		' A Nothing or empty collection counts as success with nothing sent.
		If _UserInfoCollection Is Nothing Then
			Return True
		ElseIf _UserInfoCollection.Count = 0 Then
			Return True
		End If

		Dim strRes As String
		Dim strMsg As String
		Dim lngPri As Integer = 0
		Dim intRTm As Integer = 1000 '1000ms=1sec
		' bolNew is never assigned, so it keeps its default False. The message therefore always
		' carries Auto "false" and OverWrite "true".
		Dim bolNew As Boolean
		Dim bolDoc As Boolean = True
		Dim intSucCnt As Integer = 0
		Dim strDevAuthSetInfo As String

		Try
			For intCnt As Integer = 0 To _UserInfoCollection.Count - 1
				Dim userInfo As CUserInfo = _UserInfoCollection.Item(intCnt)
				If userInfo.EditFlag = CEnumDefine.EEditFlag.Registered Then
					' 認証キーが取得できたら装置ユーザーの認証情報を設定する
					strDevAuthSetInfo = CMessageUtility.GetAuthUserSettingMessage(userInfo.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack(), IsDeletePassword(_AuthMode))
					' Boolean.ToString gives "True"/"False", and ToLower turns that into the
					' lowercase "true"/"false" placed in the XML.
					strMsg = String.Format(
								"<AppReqSetUserAuthSetting>" +
									"<OperatorInfo>" +
										"<AuthKey>{0}</AuthKey>" +
									"</OperatorInfo>" +
									"<CreateCondition>" +
										"<Auto>{1}</Auto>" +
										"<OverWrite>{2}</OverWrite>" +
									"</CreateCondition>" +
									"<LockKey>{3}</LockKey>" +
									"{4}" +
								"</AppReqSetUserAuthSetting>",
									m_AuthKey, bolNew.ToString.ToLower, bolDoc.ToString.ToLower, m_LockKey, strDevAuthSetInfo)

					myLogger.XmlLog("WriteUserAuthSettingForUpdate_In", strMsg)

					strRes = m_Req.Request("AppReqSetUserAuthSetting", lngPri, intRTm, strMsg)

					myLogger.XmlLog("WriteUserAuthSettingForUpdate_Out", strRes)
					m_Response = strRes

					If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
						intSucCnt = intSucCnt + 1
						log("RegistUserAuthSetting", True, New Object() {userInfo.AuthUserSetting.UserName})
					Else
						' This nested Try keeps a failure while translating the fault from
						' escaping; the method still logs and returns False. If GetFault throws,
						' the assignment never happens and m_Fault keeps whatever value it had
						' before.
						Try
							m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
							GetOpenApiError()
						Catch
							'エラー処理中エラー処理
						End Try
						If m_Fault IsNot Nothing Then
							Dim errInfo As String = m_Fault.detail.Result.ErrorDetails
						End If
						log("RegistUserAuthSetting", False, New Object() {userInfo.AuthUserSetting.UserName})
						Return False
					End If
				End If

			Next
			Return True
		Catch
			Return False
		End Try
	End Function

	''' <summary>
	''' Registers or overwrites each user in order, raising a progress event per user. On success it
	''' writes the AuthNo from the reply back into the caller's collection.
	''' </summary>
	Public Function RegistUserAuthSetting(ByVal _UserInfoCollection As CUserInfoCollection, ByVal _AuthMode As DataObjectV74.Device.UserAuth.Parameter.CAuthMode) As Boolean
		If Not isSupportUser() Then
			Return True
		End If
		If _UserInfoCollection Is Nothing Then
			Return True
		ElseIf _UserInfoCollection.Count = 0 Then
			Return True
		End If

		Dim strRes As String
		Dim strMsg As String
		Dim lngPri As Integer = 0
		Dim intRTm As Integer = 1000 '1000ms=1sec
		Dim bolReg As Boolean
		Dim bolDoc As Boolean = True
		Dim intSucCnt As Integer = 0
		Dim strDevAuthSetInfo As String

		' The progress text is this resource message followed by "index/total". For the second of
		' three users the event text ends in "2/3".
		Dim strMsgdata As String = CResourceUtility.GetResourceMessage("RegistUserAuthSettingMsg")
		Dim strCount As String = "/" & _UserInfoCollection.Count

		Try
			For intCnt As Integer = 0 To _UserInfoCollection.Count - 1
				Dim userInfo As CUserInfo = _UserInfoCollection.Item(intCnt)
				' A user whose AuthNo fails isGoodId is sent as a new entry: Auto true, OverWrite
				' false, and AuthNo reset to "0" before the payload is built. Otherwise Auto is
				' false and OverWrite true. Both flags are set on every pass, so the initial
				' bolDoc value is never used.
				If isGoodId(userInfo.AuthUserSetting.AuthNo) = False Then
					bolReg = True
					bolDoc = False
					userInfo.AuthUserSetting.AuthNo = "0"
				Else
					bolReg = False
					bolDoc = True
				End If

				' The event is raised before the request, so listeners see the position of the
				' user being attempted, not the count completed.
				RaiseEvent NowExcutingStatus(strMsgdata & (intCnt + 1) & strCount)

				' 認証キーが取得できたら装置ユーザーの認証情報を設定する
				strDevAuthSetInfo = CMessageUtility.GetAuthUserSettingMessage(userInfo.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack(), IsDeletePassword(_AuthMode))
				strMsg = String.Format(
							"<AppReqSetUserAuthSetting>" +
								"<OperatorInfo>" +
									"<AuthKey>{0}</AuthKey>" +
								"</OperatorInfo>" +
								"<CreateCondition>" +
									"<Auto>{1}</Auto>" +
									"<OverWrite>{2}</OverWrite>" +
								"</CreateCondition>" +
								"<LockKey>{3}</LockKey>" +
								"{4}" +
							"</AppReqSetUserAuthSetting>",
								m_AuthKey, bolReg.ToString.ToLower, bolDoc.ToString.ToLower, m_LockKey, strDevAuthSetInfo)

				myLogger.XmlLog("RegistUserAuthSetting_In", strMsg)

				strRes = m_Req.Request("AppReqSetUserAuthSetting", lngPri, intRTm, strMsg)

				myLogger.XmlLog("RegistUserAuthSetting_Out", strRes)
				m_Response = strRes

				If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
					intSucCnt = intSucCnt + 1
					' Stores the AuthNo returned by the device on the caller's collection item, so
					' new users come back with the number the device assigned.
					_UserInfoCollection.Item(intCnt).AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(strRes, m_MessageNamespace)
					log("RegistUserAuthSetting", True, New Object() {userInfo.AuthUserSetting.UserName})
				Else
					Try
						m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
						GetOpenApiError()
					Catch
						'エラー処理中エラー処理
					End Try
					If m_Fault IsNot Nothing Then
						Dim errInfo As String = m_Fault.detail.Result.ErrorDetails
					End If
					log("RegistUserAuthSetting", False, New Object() {userInfo.AuthUserSetting.UserName})
					' A refused user ends the run; users after it are not sent, while users before
					' it stay registered.
					Return False
				End If
			Next
			Return True
		Catch
			Return False
		End Try
	End Function

	''' <summary>
	''' Writes each network category flagged as modified, one request per category, in the order
	''' below. The first failing write returns False, so later categories, even if modified, are
	''' left unwritten.
	''' </summary>
	Protected Function WriteNetworkSetting() As Boolean
		If isModifiedNetworkSetting(ENetworkKind.Snmp) Then
			If Not WriteNetworkSnmpSetting() Then
				Return False
			End If
		End If
		If isModifiedNetworkSetting(ENetworkKind.TcpipGeneral) Then
			If Not WriteNetworkTcpipGeneralSequence() Then
				Return False
			End If
		End If
		If isModifiedNetworkSetting(ENetworkKind.Lpr) Then
			If Not WriteNetworkLpr() Then
				Return False
			End If
		End If
		If isModifiedNetworkSetting(ENetworkKind.RawPort) Then
			If Not WriteNetworkRawPort() Then
				Return False
			End If
		End If
		If isModifiedNetworkSetting(ENetworkKind.Ipp) Then
			If Not WriteNetworkIpp() Then
				Return False
			End If
		End If

		If isModifiedNetworkSetting(ENetworkKind.Ftpd) Then
			If Not WriteNetworkFtpd() Then
				Return False
			End If
		End If

		If isModifiedNetworkSetting(ENetworkKind.FtpClient) Then
			If Not WriteNetworkFtpClient() Then
				Return False
			End If
		End If

		If isModifiedNetworkSetting(ENetworkKind.Http) Then
			If Not WriteNetworkHttp() Then
				Return False
			End If
		End If

		If isModifiedNetworkSetting(ENetworkKind.MailSend) Then
			If Not WriteNetworkMailSend() Then
				Return False
			End If
		End If

		If isModifiedNetworkSetting(ENetworkKind.MailReceive) Then
			' When the mail-receive compulsion box is enabled and has a name but no number, a
			' public box is created from those settings before the mail-receive write.
			If m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsEnable Then
				' Uses the non-short-circuit And, so both Length checks always run.
				If m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber.Length = 0 And m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName.Length > 0 Then
					Dim boxinfo As New CBoxInfo()
					Dim boxList As New CUserBoxList
					boxinfo.ComInf.BoxName = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName
					boxinfo.IsGenFormatAutoCnv = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsGenFormatAutoCnv
					boxinfo.IsSmbEncryption = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsSmbEncryption
					boxinfo.Password = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.Password
					boxList.Add(boxinfo)
					' CreatePublicBox receives the empty designation number. If creation fails,
					' LastError is set to CREATE_BOX_PUBLIC and the mail-receive settings are not
					' written.
					If Not CreatePublicBox(boxList, m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber) Then
						Me.LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
						Return False
					End If
				End If
			End If
			If Not WriteNetworkMailReceive() Then
				Return False
			End If
		End If

		If isModifiedNetworkSetting(ENetworkKind.Slp) Then
			If Not WriteNetworkSlp() Then
				Return False
			End If
		End If

		If isModifiedNetworkSetting(ENetworkKind.Ldap) Then
			If Not WriteNetworkLdap() Then
				Return False
			End If
		End If

		If isModifiedNetworkSetting(ENetworkKind.OpenApi) Then
			If Not WriteNetworkOpenApi() Then
				Return False
			End If
		End If

		If isModifiedNetworkSetting(ENetworkKind.Filtering) Then
			If Not WriteNetworkFiltering() Then
				Return False
			End If
		End If

		If isModifiedNetworkSetting(ENetworkKind.Ntp) Then
			If Not WriteNetworkNtp() Then
				Return False
			End If
		End If

		If isModifiedNetworkSetting(ENetworkKind.WindowsNetwork) Then
			If Not WriteNetworkWindowsNetwork() Then
				Return False
			End If
		End If

		If isModifiedNetworkSetting(ENetworkKind.TcpSocket) Then
			If Not WriteNetworkTcpSocket() Then
				Return False
			End If
		End If

		If isModifiedNetworkSetting(ENetworkKind.Bonjour) Then
			If Not WriteNetworkBonjour() Then
				Return False
			End If
		End If

		If isModifiedNetworkSetting(ENetworkKind.MailReceiveSmtp) Then
			If Not WriteNetworkMailReceiveSmtp() Then
				Return False
			End If
		End If

		If isModifiedNetworkSetting(ENetworkKind.Smime) Then
			If Not WriteNetworkSmime() Then
				Return False
			End If
		End If

		If isModifiedNetworkSetting(ENetworkKind.WebDav) Then
			If Not WriteNetworkWebDav() Then
				Return False
			End If
		End If

		If isModifiedNetworkSetting(ENetworkKind.WebService) Then
			If Not WriteNetworkWebService() Then
				Return False
			End If
		End If

		If isModifiedNetworkSetting(ENetworkKind.SingleSignOn) Then
			If Not WriteNetworkSingleSignOnService() Then
				Return False
			End If
		End If

		Return True
	End Function

	''' <summary>
	''' Sends the Bonjour part of the network settings as an AppReqSetDeviceInfoDetail request.
	''' Unlike the user-auth calls, this passes 0 as the second Request value.
	''' </summary>
	Public Function WriteNetworkBonjour() As Boolean
		Dim strRes As String
		Dim strMsg As String
		Dim lngPri As Integer = 0
		Dim intRTm As Integer = 0
		Try
			' The generated payload is inserted into the message as is, without an extra wrapping
			' element.
			Dim strDevSetInfo As String = CMessageUtility.GetDeviceNetworkSetting_Bonjour(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
			strMsg = String.Format(
				"<AppReqSetDeviceInfoDetail>" +
					"<RequestItem>Bonjour</RequestItem>" +
					"<OperatorInfo>" +
						"<AuthKey>{0}</AuthKey>" +
					"</OperatorInfo>" +
					"<LockKey>{1}</LockKey>" +
						"{2}" +
				"</AppReqSetDeviceInfoDetail>",
					m_AuthKey, m_LockKey, strDevSetInfo)
			myLogger.XmlLog("WriteNetworkBonjour_In", strMsg)
			strRes = m_Req.Request("AppReqSetDeviceInfoDetail", lngPri, intRTm, strMsg)
			myLogger.XmlLog("WriteNetworkBonjour_Out", strRes)
			m_Response = strRes
			If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
				log("WriteNetworkBonjour", True)
			Else
				Try
					m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
					GetOpenApiError()
				Catch
					'エラー処理中エラー処理
				End Try
				log("WriteNetworkBonjour", False)
				Return False
			End If
			Return True
		Catch
			Return False
		End Try
	End Function

	Public Function WriteNetworkFiltering() As Boolean
		Dim strRes As String
		Dim strMsg As String
		Dim lngPri As Integer = 0
		Dim intRTm As Integer = 0
		Try
			' Validation is only requested while packet filtering is enabled. A validation failure
			' returns False before the write is sent.
			If m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.IsPacketFilteringEnable Then
				If Not ValidatePacketFilteringData() Then
					Return False
				End If
			End If

			Dim strDevSetInfo As String = CMessageUtility.GetDeviceNetworkSetting_Filtering(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
			' Unlike the Bonjour and FtpClient writers, this one wraps the generated payload in a
			' Filtering element.
			strMsg = String.Format(
				"<AppReqSetDeviceInfoDetail>" +
					"<RequestItem>Filtering</RequestItem>" +
					"<OperatorInfo>" +
						"<AuthKey>{0}</AuthKey>" +
					"</OperatorInfo>" +
					"<LockKey>{1}</LockKey>" +
					"<Filtering>{2}</Filtering>" +
				"</AppReqSetDeviceInfoDetail>",
					m_AuthKey, m_LockKey, strDevSetInfo)
			myLogger.XmlLog("WriteNetworkFiltering_In", strMsg)
			strRes = m_Req.Request("AppReqSetDeviceInfoDetail", lngPri, intRTm, strMsg)
			myLogger.XmlLog("WriteNetworkFiltering_Out", strRes)
			m_Response = strRes
			If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
				log("WriteNetworkFiltering", True)
			Else
				Try
					m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
					GetOpenApiError()
				Catch
					'エラー処理中エラー処理
				End Try
				log("WriteNetworkFiltering", False)
				Return False
			End If
			Return True
		Catch
			Return False
		End Try
	End Function

	''' <summary>
	''' Asks the device to check the packet-filter entries before they are written. This request
	''' carries no LockKey.
	''' </summary>
	Public Function ValidatePacketFilteringData() As Boolean
		Dim strRes As String
		Dim strMsg As String
		Dim lngPri As Integer = 0
		Dim intRTm As Integer = 0
		Try
			Dim strDevSetInfo As String = CMessageUtility.GetPacketFilteringDataStatus(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering)
			strMsg = String.Format(
				"<AppReqCheckPacketFilter>" + _
					"<OperatorInfo>" + _
						"<AuthKey>{0}</AuthKey>" + _
					"</OperatorInfo>" + _
					"<PacketFiltering>{1}</PacketFiltering>" + _
				"</AppReqCheckPacketFilter>", _
					m_AuthKey, strDevSetInfo)
			myLogger.XmlLog("GetPacketFilteringDataStatus_In", strMsg)
			strRes = m_Req.Request("AppReqCheckPacketFilter", lngPri, intRTm, strMsg)
			myLogger.XmlLog("GetPacketFilteringDataStatus_Out", strRes)
			m_Response = strRes
			If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
				' This call parses the reply into the IPFiltering object, filling its total OK and
				' NG index lists that are read next.
				If CMessageUtility.GetPacketFilteringDataValidationResponse(strRes, m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering) Then
					' Exactly 100 OK entries logs success. Otherwise, if any NG indexes exist,
					' each is reported through rptlog and False is returned. For example, NG
					' indexes 4 and 17 produce two report lines and False. Fewer than 100 OK with
					' no NG entries falls through to True without logging.
					If m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.GetPacketFilteringTotalOKData.IndexList.Count = 100 Then
						log("CheckPacketFilterData", True)
					Else
						If m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.GetPacketFilteringTotalNGData.IndexList.Count > 0 Then
							For Each intIndex As Integer In m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.GetPacketFilteringTotalNGData.IndexList
								rptlog(String.Format(GetMessageResource("CheckPacketFilterError"), intIndex), False)
							Next
							Return False
						End If
					End If
				Else
					' A False from the parser means the reply could not be used, and the check
					' fails.
					log("CheckPacketFilterData", False)
					Return False
				End If
			Else
				Try
					m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
					GetOpenApiError()
				Catch
					'エラー処理中エラー処理
				End Try
				log("CheckPacketFilterData", False)
				Return False
			End If
			Return True
		Catch
			Return False
		End Try
	End Function

	''' <summary>
	''' Writes the FTP client settings the same way as WriteNetworkBonjour, with the payload
	''' inserted unwrapped under RequestItem FtpClient.
	''' </summary>
	Public Function WriteNetworkFtpClient() As Boolean
		Dim strRes As String
		Dim strMsg As String
		Dim lngPri As Integer = 0
		Dim intRTm As Integer = 0
		Try
			Dim strDevSetInfo As String = CMessageUtility.GetDeviceNetworkSetting_FtpClient(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
			strMsg = String.Format(
				"<AppReqSetDeviceInfoDetail>" +
					"<RequestItem>FtpClient</RequestItem>" +
					"<OperatorInfo>" +
						"<AuthKey>{0}</AuthKey>" +
					"</OperatorInfo>" +
					"<LockKey>{1}</LockKey>" +
						"{2}" +
				"</AppReqSetDeviceInfoDetail>",
					m_AuthKey, m_LockKey, strDevSetInfo)
			myLogger.XmlLog("WriteNetworkFtpClient_In", strMsg)
			strRes = m_Req.Request("AppReqSetDeviceInfoDetail", lngPri, intRTm, strMsg)
			myLogger.XmlLog("WriteNetworkFtpClient_Out", strRes)
			m_Response = strRes
			If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
				log("WriteNetworkFtpClient", True)
			Else
				Try
					m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
					GetOpenApiError()
				Catch
					'エラー処理中エラー処理
				End Try
				log("WriteNetworkFtpClient", False)
				Return False
			End If
			Return True
		Catch
			Return False
		End Try
	End Function

End Class
End Namespace
