' Sends configuration requests to a device through m_Req.Request. It registers S/MIME certificates
' for program keys one request at a time, deletes user auth data and user auth settings one user
' at a time, and uploads user auth data and S/MIME lists as CSV package attachments. Each method
' first checks device support and returns True when the feature is unsupported or there is nothing
' to send. Every request carries m_AuthKey and m_LockKey, and every reply is stored in m_Response.
' Package uploads also increment m_FileID and record their file-name table in m_HashTableFileID
' under that ID.
Imports System.Collections
Imports System.IO
Imports DRADEVIO.OpenAPISDK.BaseLayer

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Util
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger

Namespace SdkLibV422.ComSequence
	Partial Public MustInherit Class CSdkSequence

#Region "Protected member"

#End Region

#Region "Public event,delegate..."

#End Region

#Region "Special Exec"
		''' -----------------------------------------------------------------------------
		''' <summary>
		'''     関連情報 : 特殊運用 : 電子署名用証明書登録
		''' </summary>
		''' <remarks>
		''' </remarks>
		''' -----------------------------------------------------------------------------
		Public Function WriteProgramKeySmime(ByRef executedCount As Integer, Optional dProgressValue As Double = 0.0) As Boolean
			' Unsupported devices count as success; because this return comes before the Try, the
			' Finally never runs and executedCount keeps whatever value the caller passed in.
			If Not isSupportProgramKey() Then
				Return True
			End If
			If Not isSupportSetSmimeForProramKey() Then
				Return True
			End If

			' Timeout 0 and retry interval 1000 go straight to m_Req.Request; their meaning is
			' defined by that call.
			Const DEFAULT_TIME_OUT As Integer = 0
			Const DEFAULT_RETRY_INTERVAL As Integer = 1000

			Dim ResMessage As String
			Dim attachFile As String = Nothing
			Dim certContent As String
			Dim reqStr As String
			Dim resStr As String
			Dim bAttachFile As Boolean = False
			Dim dataLength As Integer = 0
			Dim executed As Integer = 0 ' 実行回数
			Dim nResult As Boolean
			Dim smimeInfo As DataObjectV422.Device.Address.CProgramKey
			Dim item As Integer = 0
			Try
				' Only entries flagged Appended or Modified and carrying non-empty certificate
				' data are sent, one request each; every other entry is skipped without changing
				' the count.
				For item = 0 To m_targetDevice.DeviceData.Address.ProgramKeyCollection.Count - 1
					smimeInfo = m_targetDevice.DeviceData.Address.ProgramKeyCollection.Item(item)
					If smimeInfo.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
					   smimeInfo.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified Then

						'電子署名用証明書の設定＆適用
						certContent = smimeInfo.SendConfiguration.AddressInfo.CertificationData
						If certContent IsNot Nothing AndAlso certContent.Length > 0 Then
							' The temp path joins m_DataFolder, the key number and a random number
							' from m_rnd with no separator, e.g. key 5 and random 123 give
							' "progrcerttemp_5123.bin".
							attachFile = String.Format((m_DataFolder & "\progrcerttemp_{0}{1}.bin"), smimeInfo.KeyNo, m_rnd.Next)
							' MakeAttachDataFile writes the certificate content to the temp file
							' and returns its size through dataLength, which is sent as CertSize.
							CMessageUtility.MakeAttachDataFile(attachFile, certContent, dataLength)

							' Placeholders {0} to {3} take AuthKey, LockKey, the key number and
							' the attachment size, in that order.
							reqStr = CStr(String.Format((("" _
											& "<AppReqSetSMime>" _
											& "<OperatorInfo>" _
											& "<AuthKey>{0}</AuthKey>" _
											& "</OperatorInfo>" _
											& "<LockKey>{1}</LockKey>" _
											& "<AddressType>ProgramKey</AddressType>" _
											& "<AddressNo>{2}</AddressNo>" _
											& "<CertSize>{3}</CertSize>" _
											& "</AppReqSetSMime>")), m_AuthKey, m_LockKey, smimeInfo.KeyNo, dataLength))

							bAttachFile = True
							Me.myLogger.XmlLog("WriteProgramKeySmime_In", reqStr)
							resStr = m_Req.Request("AppReqSetSMime", DEFAULT_TIME_OUT, DEFAULT_RETRY_INTERVAL, reqStr, attachFile, bAttachFile)
							Me.myLogger.XmlLog("WriteProgramKeySmime_Out", resStr)
							' m_Response holds only the latest reply, so after the loop it is the
							' reply to the last request sent.
							m_Response = resStr

							Me.myLogger.log(attachFile, "WriteProgramKeySmime_AttachmentFile", "")

							' The temp file is removed right after its request so certificate
							' files don't pile up across iterations; delete errors are swallowed
							' so the loop continues.
							Try
								If (File.Exists(attachFile)) Then
									File.Delete(attachFile)
								End If
							Catch ex As Exception
							End Try

							' On ACK the count grows; the first non-ACK reply ends the method with
							' False, later entries stay unsent, and executedCount reports how many
							' were accepted before it.
							If CMessageUtility.IsAck(resStr, m_MessageNamespace) Then
								executed += 1
								log("WriteProgramKeySmime", True, smimeInfo.KeyNo)
							Else
								'NG
								Try
									' Fault parsing is wrapped so an unreadable reply still ends
									' in the False return below rather than in the exception path.
									m_Fault = CMessageUtility.GetFault(resStr, m_MessageNamespace)
									GetOpenApiError()
								Catch ex As Exception
								End Try

								ResMessage = ""
								If m_Fault IsNot Nothing Then
									ResMessage = m_Fault.detail.Result.ErrorDetails
								End If
								log("WriteProgramKeySmime", False, smimeInfo.KeyNo)
								Return False
							End If
						End If
					End If
				Next item
				' Also returned when the collection is empty or no entry qualifies, with
				' executedCount set to 0.
				Return True
			Catch ex As Exception
				log("WriteProgramKeySmime", False, "Exception")
				Return False
			Finally
				' Set in Finally so the caller gets the accepted count on every exit from the Try,
				' including the early False and exceptions.
				executedCount = executed
				' A temp file left by an exception is removed here, and a failure to delete it
				' is ignored.
				Try
					If attachFile IsNot Nothing AndAlso File.Exists(attachFile) Then
						File.Delete(attachFile)
					End If
				Catch ex As Exception
				End Try
			End Try
		End Function

		''' <summary>
		''' Deletes each user's authentication data on the device, one request per user, choosing
		''' DeviceAuthMethod from that user's stored data on the device.
		''' </summary>
		Public Function DeleteUserAuthData(_UserInfoCollection As DataObjectV422.Device.UserAuth.CUserInfoCollection) As Boolean
			If Not isSupportUser() Then
				Return True
			End If
			If Not isSupportAuthDevice() Then
				Return True
			End If

			Const DEFAULT_TIME_OUT As Integer = 0
			Const DEFAULT_RETRY_INTERVAL As Integer = 1000
			Dim UserPropertiesCount As Integer = 100

			Dim currentCount As Integer = 0
			Dim ResMessage As String
			Dim reqStr As String
			Dim resStr As String
			Dim executedCount As Integer = 0
			Dim paramAuthDataType As DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
			Dim SetAuthDataType As DataObjectV422.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum
			Dim autinfoNo As Integer
			Dim authMethod As String

			Dim Message As String = CResourceUtility.GetResourceMessage("DeleteUserAuthDataMsg")
			' Progress suffix built from the total, e.g. 3 users give "/3", so the second user's
			' status reads Message & "2/3".
			Dim CurrentPos As String = "/" & CType(_UserInfoCollection.Count, String)
			' This value is never used, since each user's value is recomputed in the loop before
			' the Select.
			paramAuthDataType = GetAuthDataType()
			SetAuthDataType = DataObjectV422.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.None

			autinfoNo = 0
			Dim user As DataObjectV422.Device.UserAuth.CUserInfo
			Dim userdev As DataObjectV422.Device.UserAuth.CUserInfo
			Try

				For index As Integer = 0 To _UserInfoCollection.Count - 1 Step 1
					user = _UserInfoCollection.Item(index)

					authMethod = ""

					' A user whose AuthNo isn't an integer, or matches no user in the device's
					' UserCollection, is skipped with no request and no failure.
					If Integer.TryParse(user.AuthUserSetting.AuthNo, autinfoNo) Then
						userdev = m_targetDevice.DeviceDataB01.Authentication.UserCollection.ItemByAuthNo(autinfoNo)
						If userdev Is Nothing Then
							Continue For
						End If
						' Each user is converted from the device's type (GetAuthDataType), not from the user before.
						paramAuthDataType = ConvertAuthDataType(GetAuthDataType(), userdev.UserAuthData.AuthDataType)
						' Biometric maps to "BiometricAuth" and None to "CardAuth"; any other
						' converted type leaves authMethod empty, so no delete is sent for that
						' user.
						Select Case paramAuthDataType
							Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
								authMethod = "BiometricAuth"
							Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
								authMethod = "CardAuth"
							Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
								authMethod = "CardAuth"
							Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
								authMethod = "CardAuth"
							Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
								authMethod = "CardAuth"
							Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
								authMethod = "CardAuth"
							Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
								authMethod = "CardAuth"
							Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
								authMethod = "CardAuth"
							Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
								authMethod = "CardAuth"
							Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
								authMethod = "CardAuth"
						End Select
						If Not authMethod.Equals("") Then

							RaiseEvent NowExcutingStatus(Message & (index + 1) & CurrentPos)
							' AuthNo is sent as the user's original string, not the parsed integer
							' used for the lookup.
							reqStr = CStr(String.Format("" _
												  & "<AppReqDeleteUserAuthData>" _
												  & "<OperatorInfo>" _
												  & "<AuthKey>{0}</AuthKey>" _
												  & "</OperatorInfo>" _
												  & "<LockKey>{1}</LockKey>" _
												  & "<AuthNo>{2}</AuthNo>" _
												  & "<DeviceAuthMethod>{3}</DeviceAuthMethod>" _
												  & "</AppReqDeleteUserAuthData>", m_AuthKey, m_LockKey, user.AuthUserSetting.AuthNo, authMethod))
							Me.myLogger.XmlLog("DeleteUserAuthData_In", reqStr)
							resStr = m_Req.Request("AppReqDeleteUserAuthData", DEFAULT_TIME_OUT, DEFAULT_RETRY_INTERVAL, reqStr)
							Me.myLogger.XmlLog("DeleteUserAuthData_Out", resStr)
							m_Response = resStr

							' The first rejected delete stops the loop with False, so users after
							' it are not processed.
							If CMessageUtility.IsAck(resStr, m_MessageNamespace) Then
								executedCount += 1
								log("DeleteUserAuthData", True, user.AuthUserSetting.UserName)
							Else
								'NG
								Try
									m_Fault = CMessageUtility.GetFault(resStr, m_MessageNamespace)
									GetOpenApiError()
								Catch ex As Exception
								End Try

								ResMessage = ""
								If m_Fault IsNot Nothing Then
									ResMessage = m_Fault.detail.Result.ErrorDetails
								End If
								log("DeleteUserAuthData", False, user.AuthUserSetting.UserName)
								Return False
							End If
						End If
					End If
				Next

				' True when every request sent was accepted, including when no user needed one.
				Return True
			Catch ex As Exception

				log("DeleteUserAuthData", False, "Exception")
				Return False
			Finally

			End Try
		End Function

		''' <summary>
		''' Reads the biometric device type from the device's permanent admin settings;
		''' WriteUserAuthDataByPackage passes it to the package builder.
		''' </summary>
		Protected Function GetBioType() As String
			Return m_targetDevice.DeviceDataB01.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
		End Function

		''' <summary>ユーザの認証情報のパッケージによる書き込み処理</summary>
		''' <param name="_UserInfoCollection">ユーザ認証情報コレクション</param>
		''' <returns>書き込み成否</returns>
		Public Function WriteUserAuthDataByPackage(_UserInfoCollection As DataObjectV422.Device.UserAuth.CUserInfoCollection) As Boolean
			If Not isSupportUser() Then
				Return True
			End If
			If Not isSupportAuthDevice() Then
				Return True
			End If

			' Null or empty input returns before a file ID is consumed or a temp name is made.
			If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
				Return True
			End If

			Const DEFAULT_TIME_OUT As Integer = 0
			Const DEFAULT_RETRY_INTERVAL As Integer = 1000

			Dim currentCount As Integer = 0
			Dim bAttachFile As Boolean
			Dim paramAuthDataType As DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
			Dim setupAuthDataType As DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
			Dim FileNameTable As Hashtable
			Dim HashTableRequest As Hashtable

#Region "reqStr、resStrの設定"

			Dim reqStr As String
			Dim resStr As String
#End Region

			Dim attachFileName As String
			Dim MaxCsvRecordCount As Integer
			Dim request As New CAppReqSetPackageData
			Dim currentIndex As Integer
			Dim executeCount As Integer = 0
			' GetAuthDataType chooses the package kind, while GetAuthDataType2 is only passed on
			' to the CSV builder as the setup type.
			paramAuthDataType = GetAuthDataType()
			setupAuthDataType = GetAuthDataType2()

			bAttachFile = True
			' The Finally block deletes this temp package path on every exit from the Try.
			attachFileName = getAttachFileName("tmppkgz0")

			FileNameTable = New Hashtable
			HashTableRequest = New Hashtable

			Try
				request.OperatorInfo.AuthKey = m_AuthKey
				request.LockKey = m_LockKey

				' Biometric requests BiometricAuthData, None returns True with nothing sent, and
				' any other type falls back to CardAuthData.
				Select Case paramAuthDataType
					Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
						request.RequestItem = CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
					Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
						Return True
					Case Else
						request.RequestItem = CAppReqSetPackageData.RequestItemEnum.CardAuthData
				End Select

				' ReportInfo is switched on with m_MyAddress and m_CurrentCallbackPort, which are
				' sent in the request as the report destination for this package.
				request.ReportInfo.Enable = CReportInfo.EnableEnum.On
				request.ReportInfo.Address = m_MyAddress
				request.ReportInfo.PortNo = m_CurrentCallbackPort
				request.Operation = CAppReqSetPackageData.OperationEnum.Add
				request.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
				request.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
				' The ID is incremented before use so each package request gets a new one, e.g. 7
				' becomes 8 and both the request and m_HashTableFileID use 8.
				m_FileID += 1
				request.FileID = m_FileID

				reqStr = CXmlSerializeUtility.GetSerializedXml(request, GetType(CAppReqSetPackageData), m_MessageNamespace)

				' The request XML is serialized first, then the CSV package is written to
				' attachFileName, and FileNameTable is filled by the builder for registration
				' below.
				CMessageUtility.MakeAuthDataPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, attachFileName, _UserInfoCollection, paramAuthDataType, setupAuthDataType, GetBioType(), FileNameTable)
				Me.myLogger.XmlLog("WriteUserAuthDataByPackage_In", reqStr)
				resStr = m_Req.Request("AppReqSetPackageData", DEFAULT_TIME_OUT, DEFAULT_RETRY_INTERVAL, reqStr, attachFileName, bAttachFile)
				Me.myLogger.XmlLog("WriteUserAuthDataByPackage_Out", resStr)
				m_Response = resStr

				Me.myLogger.log(attachFileName, "WriteUserAuthDataByPackage_AttachmentFile", "")
				' The table is registered before the ACK check, so an entry under this file ID
				' exists even when the device rejects the request; indexed assignment replaces any
				' earlier entry with the same ID.
				HashTableRequest.Add("SetUserAuthDataMsg", FileNameTable)
				Me.m_HashTableFileID(m_FileID) = HashTableRequest

				If CMessageUtility.IsAck(resStr, m_MessageNamespace) Then
					log("SetPackageData", True, GetMessageResource("UserAuthData"))
				Else
					' Unlike the per-user loops, fault parsing isn't wrapped here, so a parse
					' error falls to the Catch, which also returns False.
					m_Fault = CMessageUtility.GetFault(resStr, m_MessageNamespace)
					GetOpenApiError()
					log("SetPackageData", False, GetMessageResource("UserAuthData"))
					Return False
				End If

				Return True
			Catch ex As Exception
				log("SetPackageData", False, GetMessageResource("UserAuthData"))
				Return False
			Finally
				' Runs on every exit from the Try, including the early return for None, when the
				' file may not exist yet.
				If (File.Exists(attachFileName)) Then
					File.Delete(attachFileName)
				End If
			End Try
		End Function

		''' <summary>短縮アドレス（Smime）をパッケージデータ設定する。</summary>
		''' <param name="SMimeList"></param>
		''' <returns></returns>
		Public Function WriteAbbrSmimeByPackage(SMimeList As DataObjectV422.Device.Address.Parameter.CSMimeSettingList) As Boolean
			' Returns True when abbreviated addresses are unsupported or the list is null or
			' empty, with nothing sent and no file ID consumed.
			If Not isSupportAbbr() Then
				Return True
			End If
			If SMimeList Is Nothing OrElse SMimeList.Count = 0 Then
				Return True
			End If

			Const DEFAULT_TIME_OUT As Integer = 0
			Const DEFAULT_RETRY_INTERVAL As Integer = 1000
			Dim currentCount As Integer = 0

			Dim bAttachFile As Boolean
			Dim FileNameTable As Hashtable
			Dim HashTableRequest As Hashtable

			Dim reqStr As String
			Dim resStr As String

			Dim attachFileName As String
			Dim MaxCsvRecordCount As Integer
			Dim request As New CAppReqSetPackageData
			Dim currentIndex As Integer
			Dim executeCount As Integer = 0

			bAttachFile = True
			attachFileName = getAttachFileName("tmppkgsa0")
			FileNameTable = New Hashtable
			HashTableRequest = New Hashtable

			Try
				request.OperatorInfo.AuthKey = m_AuthKey
				request.LockKey = m_LockKey
				' Same flow as WriteUserAuthDataByPackage, but the request item is fixed to
				' AbbrSmime and the temp prefix is "tmppkgsa0".
				request.RequestItem = CAppReqSetPackageData.RequestItemEnum.AbbrSmime
				request.ReportInfo.Enable = CReportInfo.EnableEnum.On
				request.ReportInfo.Address = m_MyAddress
				request.ReportInfo.PortNo = m_CurrentCallbackPort

				request.Operation = CAppReqSetPackageData.OperationEnum.Add
				request.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
				request.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

				m_FileID += 1
				request.FileID = m_FileID
				reqStr = CXmlSerializeUtility.GetSerializedXml(request, GetType(CAppReqSetPackageData), m_MessageNamespace)

				' The builder receives both the S/MIME list and the device's AbbrCollection.
				CMessageUtility.MakeAbbrSmimePackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, attachFileName, SMimeList, m_targetDevice.DeviceData.Address.AbbrCollection, FileNameTable)
				Me.myLogger.XmlLog("WriteAbbrSmimeByPackage_In", reqStr)
				resStr = m_Req.Request("AppReqSetPackageData", DEFAULT_TIME_OUT, DEFAULT_RETRY_INTERVAL, reqStr, attachFileName, bAttachFile)
				Me.myLogger.XmlLog("WriteAbbrSmimeByPackage_Out", resStr)
				m_Response = resStr

				' "SetSMimeMsg" is also the key used by WriteProgramKeySmimeByPackage; the two
				' registrations differ only by file ID.
				HashTableRequest.Add("SetSMimeMsg", FileNameTable)
				Me.m_HashTableFileID(m_FileID) = HashTableRequest
				Me.myLogger.log(attachFileName, "WriteAbbrSmimeByPackage_AttachmentFile", "")
				If CMessageUtility.IsAck(resStr, m_MessageNamespace) Then
					log("SetPackageData", True, GetMessageResource("AbbrSmime"))
				Else
					m_Fault = CMessageUtility.GetFault(resStr, m_MessageNamespace)
					GetOpenApiError()
					log("SetPackageData", False, GetMessageResource("AbbrSmime"))
					Return False
				End If

				Return True
			Catch ex As Exception
				' Exceptions return False without logging, unlike WriteUserAuthDataByPackage.
				Return False
			Finally
				If (File.Exists(attachFileName)) Then
					File.Delete(attachFileName)
				End If
			End Try
		End Function

		''' <summary>電子署名用証明書（Smime）をパッケージデータ設定する。</summary>
		''' <param name="SMimeList"></param>
		''' <returns></returns>
		Public Function WriteProgramKeySmimeByPackage(SMimeList As DataObjectV422.Device.Address.Parameter.CSMimeSettingList) As Boolean
			' Only program-key support is checked here; isSupportSetSmimeForProramKey, which
			' WriteProgramKeySmime requires, is not.
			If Not isSupportProgramKey() Then
				Return True
			End If
			If SMimeList Is Nothing OrElse SMimeList.Count = 0 Then
				Return True
			End If

			Const DEFAULT_TIME_OUT As Integer = 0
			Const DEFAULT_RETRY_INTERVAL As Integer = 1000
			Dim currentCount As Integer = 0

			Dim bAttachFile As Boolean
			Dim FileNameTable As Hashtable
			Dim HashTableRequest As Hashtable

			Dim reqStr As String
			Dim resStr As String

			Dim attachFileName As String
			Dim MaxCsvRecordCount As Integer
			Dim request As New CAppReqSetPackageData
			Dim currentIndex As Integer
			Dim executeCount As Integer = 0

			bAttachFile = True
			attachFileName = getAttachFileName("tmppkgsp0")
			FileNameTable = New Hashtable
			HashTableRequest = New Hashtable

			Try
				request.OperatorInfo.AuthKey = m_AuthKey
				request.LockKey = m_LockKey
				request.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramSmime
				request.ReportInfo.Enable = CReportInfo.EnableEnum.On
				request.ReportInfo.Address = m_MyAddress
				request.ReportInfo.PortNo = m_CurrentCallbackPort

				request.Operation = CAppReqSetPackageData.OperationEnum.Add
				request.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
				request.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

				m_FileID += 1
				request.FileID = m_FileID
				reqStr = CXmlSerializeUtility.GetSerializedXml(request, GetType(CAppReqSetPackageData), m_MessageNamespace)

				' The builder receives the S/MIME list together with the device's
				' ProgramKeyCollection.
				CMessageUtility.MakeProgramKeySmimePackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, attachFileName, SMimeList, m_targetDevice.DeviceData.Address.ProgramKeyCollection, FileNameTable)
				Me.myLogger.XmlLog("WriteProgramKeySmimeByPackage_In", reqStr)
				resStr = m_Req.Request("AppReqSetPackageData", DEFAULT_TIME_OUT, DEFAULT_RETRY_INTERVAL, reqStr, attachFileName, bAttachFile)
				Me.myLogger.XmlLog("WriteProgramKeySmimeByPackage_Out", resStr)
				m_Response = resStr

				HashTableRequest.Add("SetSMimeMsg", FileNameTable)
				Me.m_HashTableFileID(m_FileID) = HashTableRequest
				Me.myLogger.log(attachFileName, "WriteProgramKeySmimeByPackage_AttachmentFile", "")
				If CMessageUtility.IsAck(resStr, m_MessageNamespace) Then
					log("SetPackageData", True, GetMessageResource("ProgramKeySmime"))
				Else
					m_Fault = CMessageUtility.GetFault(resStr, m_MessageNamespace)
					GetOpenApiError()
					log("SetPackageData", False, GetMessageResource("ProgramKeySmime"))
					Return False
				End If

				Return True
			Catch ex As Exception
				Return False
			Finally
				If (File.Exists(attachFileName)) Then
					File.Delete(attachFileName)
				End If
			End Try
		End Function

		''' <summary>
		''' Deletes user auth settings by AuthNo, one request per user with AllItem false, without
		''' first looking the user up on the device as DeleteUserAuthData does.
		''' </summary>
		Public Function DeleteUserAuthSetting(_UserInfoCollection As DataObjectV422.Device.UserAuth.CUserInfoCollection) As Boolean
			If Not isSupportUser() Then
				Return True
			End If
			If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
				Return True
			End If
			Const DEFAULT_TIME_OUT As Integer = 0
			Const DEFAULT_RETRY_INTERVAL As Integer = 1000

			Dim reqStr As String
			Dim resStr As String

			Dim bAttachFile As Boolean = False

			Dim executeCount As Integer = 0

			Dim ResMessage As String

			Dim Message As String = CResourceUtility.GetResourceMessage("DeleteUserAuthSettingMsg")
			Dim CurrentPos As String = "/" & CType(_UserInfoCollection.Count, String)

			Dim index As Integer
			Dim user As DataObjectV422.Device.UserAuth.CUserInfo
			Try

				For index = 0 To _UserInfoCollection.Count - 1 Step 1
					user = _UserInfoCollection.Item(index)

					' Progress is raised before each request, e.g. 3 users give Message & "1/3"
					' for the first.
					RaiseEvent NowExcutingStatus(Message & (index + 1) & CurrentPos)
					reqStr = CStr(String.Format("" _
												& "<AppReqDeleteUserAuthSetting>" _
												& "<OperatorInfo>" _
												& "<AuthKey>{0}</AuthKey>" _
												& "</OperatorInfo>" _
												& "<LockKey>{1}</LockKey>" _
												& "<AllItem>false</AllItem>" _
												& "<AuthNo>{2}</AuthNo>" _
												& "</AppReqDeleteUserAuthSetting>", m_AuthKey, m_LockKey, user.AuthUserSetting.AuthNo))
					Me.myLogger.XmlLog("DeleteUserAuthSetting_In", reqStr)
					resStr = m_Req.Request("AppReqDeleteUserAuthSetting", DEFAULT_TIME_OUT, DEFAULT_RETRY_INTERVAL, reqStr)
					Me.myLogger.XmlLog("DeleteUserAuthSetting_Out", resStr)
					m_Response = resStr

					' The first rejected delete ends the method with False; executeCount stays
					' local and isn't returned.
					If CMessageUtility.IsAck(resStr, m_MessageNamespace) Then
						executeCount += 1
						log("DeleteUser", True, user.AuthUserSetting.UserName)
					Else
						'NG
						m_Fault = CMessageUtility.GetFault(resStr, m_MessageNamespace)
						GetOpenApiError()
						log("DeleteUser", False, user.AuthUserSetting.UserName)
						Return False
					End If
				Next

				Return True
			Catch ex As Exception
				' Exceptions return False with no log entry.
				Return False
			Finally
			End Try
		End Function
#End Region

	End Class
End Namespace
