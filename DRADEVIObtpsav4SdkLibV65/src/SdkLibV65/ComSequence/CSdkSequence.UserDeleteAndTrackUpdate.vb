' Sends user-authentication and tracking requests to the target device through m_Req and reduces
' each reply to a True/False result. Each method first checks a device capability and returns True
' without sending anything when the feature is unsupported or when a passed collection is empty.
' Request XML is either serialized from a request object or assembled by string formatting with
' m_AuthKey and m_LockKey. It is logged before and after sending, and the reply is kept in
' m_Response. On a non-ACK reply the fault goes to m_Fault and GetOpenApiError runs before False
' is returned. The two S/MIME package writers also send a temporary CSV attachment and record
' per-file state under a freshly incremented m_FileID.
#Region "Imports"
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Logger
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports System.IO
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports OAPVer = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.GetOapVer
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
#End Region

Namespace SdkLibV65.ComSequence

#Region "Class Definition"
	Partial Public MustInherit Class CSdkSequence

#Region "Const Declare"
#End Region

#Region "Variable Declare"
#End Region

#Region "Event Declare"

#End Region

#Region "Function Declare"

#Region "WriteAbbrSmimeByPackage"
		''' <summary>
		''' Package Setting of Abbr.Smime
		''' </summary>
		''' <param name="SMimeList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function WriteAbbrSmimeByPackage(ByVal SMimeList As List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting)) As Boolean
			' Both early exits return True: an unsupported feature or an empty list is treated as
			' nothing to do, not as an error.
			If Me.isSupportAbbr = False Then
				Return True
			End If

			If SMimeList Is Nothing OrElse SMimeList.Count = 0 Then
				Return True
			End If

			Dim result As Boolean
			Dim SmimeHashtable As Hashtable
			Dim FileID As Hashtable
			Dim _RequestCode As Integer = 0
			Dim _hdid As Integer = 0
			Dim _TimeOut As Integer = 1000
			Dim _WorkAllNum As Integer = 0
			Dim _Add As Boolean = True

			Dim AppReqSetPackageData As New CAppReqSetPackageData
			' The attachment path comes from getAttachFileName with this method's own prefix; the
			' Finally block removes the file on every exit path.
			Dim strAttachmentFileName As String = getAttachFileName("tmppkgsa0")
			SmimeHashtable = New Hashtable
			FileID = New Hashtable
			Try
				AppReqSetPackageData.OperatorInfo.AuthKey = Me.m_AuthKey
				AppReqSetPackageData.LockKey = Me.m_LockKey
				AppReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.AbbrSmime
				' Reporting is switched on with this client's address and current callback port,
				' so the device is given a place to report the package's progress.
				AppReqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
				AppReqSetPackageData.ReportInfo.Address = Me.m_MyAddress
				AppReqSetPackageData.ReportInfo.PortNo = Me.m_CurrentCallbackPort
				AppReqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
				AppReqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
				AppReqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
				' m_FileID is incremented before use, so each package call gets a new ID. For
				' example, if m_FileID was 4, the request carries FileID 5 and the S/MIME table
				' below is stored under 5.
				Me.m_FileID = Me.m_FileID + 1
				AppReqSetPackageData.FileID = Me.m_FileID

				' Only the request settings are serialized into the body; the S/MIME entries
				' travel in the attachment file written by the next call.
				Dim strXmlBody As String = CXmlSerializeUtility.GetSerializedXml(AppReqSetPackageData, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

				' Writes the CSV attachment from SMimeList, using the device's current
				' abbreviation collection, and fills SmimeHashtable. It must run before Request,
				' which sends this file.
				CMessageUtility.MakeAbbrSmimePackageData(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString, Me.m_ProductName, strAttachmentFileName, SMimeList, Me.m_targetDevice.DeviceData.Address.AbbrCollection, SmimeHashtable)

				Me.myLogger.XmlLog("WriteAbbrSmimeByPackage_In", strXmlBody)
				Dim strXmlRes As String = Me.m_Req.Request("AppReqSetPackageData", _RequestCode, _TimeOut, strXmlBody, strAttachmentFileName, _Add)
				Me.myLogger.XmlLog("WriteAbbrSmimeByPackage_Out", strXmlRes)
				Me.m_Response = strXmlRes

				' The S/MIME table is registered in m_HashTableFileID under the new file ID before
				' the reply is checked, so the entry exists even when the device rejects the
				' request.
				FileID.Add("SetSMimeMsg", SmimeHashtable)
				Me.m_HashTableFileID(Me.m_FileID) = FileID
				Me.myLogger.log(strAttachmentFileName, "WriteAbbrSmimeByPackage_AttachmentFile", "")


				If CMessageUtility.IsAck(strXmlRes, Me.m_MessageNamespace) Then
					' Case Success
					Me.log("SetPackageData", True, Me.GetMessageResource("AbbrSmime"))
				Else
					' m_Fault and GetOpenApiError are only updated on a parsed rejection; an
					' exception in the Try leaves them as they were.
					Me.m_Fault = CMessageUtility.GetFault(strXmlRes, Me.m_MessageNamespace)
					Me.GetOpenApiError()
					' Case failure
					Me.log("SetPackageData", False, Me.GetMessageResource("AbbrSmime"))
					result = False
					' Exit Function returns the function's own return value, which is never
					' assigned here and is therefore False; the Finally block still runs.
					Exit Function
				End If

				result = True
			Catch ex As Exception
				result = False
			Finally
				'Perform before finishing
				If File.Exists(strAttachmentFileName) Then
					File.Delete(strAttachmentFileName)
				End If
			End Try
			Return result
		End Function
#End Region

#Region "WriteProgramKeySmimeByPackage"
		''' <summary>
		''' Package Setting of Program.Smime
		''' </summary>
		''' <param name="SMimeList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function WriteProgramKeySmimeByPackage(ByVal SMimeList As List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting)) As Boolean
			' Same flow as WriteAbbrSmimeByPackage, but gated by isSupportProgramKey and sending
			' request item ProgramSmime with a different temporary file prefix.
			If Me.isSupportProgramKey = False Then
				Return True
			End If

			If SMimeList Is Nothing OrElse SMimeList.Count = 0 Then
				Return True
			End If

			Dim result As Boolean
			Dim SmimeHashtable As Hashtable
			Dim FileID As Hashtable
			Dim _RequestCode As Integer = 0
			Dim _hdid As Integer = 0
			Dim _TimeOut As Integer = 1000
			Dim _WorkAllNum As Integer = 0
			Dim _Add As Boolean = True

			Dim AppReqSetPackageData As New CAppReqSetPackageData
			Dim strAttachmentFileName As String = getAttachFileName("tmppkgsp0")
			SmimeHashtable = New Hashtable
			FileID = New Hashtable
			Try
				AppReqSetPackageData.OperatorInfo.AuthKey = Me.m_AuthKey
				AppReqSetPackageData.LockKey = Me.m_LockKey
				AppReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramSmime
				AppReqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
				AppReqSetPackageData.ReportInfo.Address = Me.m_MyAddress
				AppReqSetPackageData.ReportInfo.PortNo = Me.m_CurrentCallbackPort
				AppReqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
				AppReqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
				AppReqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
				Me.m_FileID = Me.m_FileID + 1
				AppReqSetPackageData.FileID = Me.m_FileID

				Dim strXmlBody As String = CXmlSerializeUtility.GetSerializedXml(AppReqSetPackageData, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

				' Builds the attachment against the device's program-key collection instead of the
				' abbreviation collection.
				CMessageUtility.MakeProgramKeySmimePackageData(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString, Me.m_ProductName, strAttachmentFileName, SMimeList, Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection, SmimeHashtable)

				Me.myLogger.XmlLog("WriteProgramKeySmimeByPackage_In", strXmlBody)
				Dim strXmlRes As String = Me.m_Req.Request("AppReqSetPackageData", _RequestCode, _TimeOut, strXmlBody, strAttachmentFileName, _Add)
				Me.myLogger.XmlLog("WriteProgramKeySmimeByPackage_Out", strXmlRes)
				Me.m_Response = strXmlRes

				FileID.Add("SetSMimeMsg", SmimeHashtable)
				' Registered under the new m_FileID whether or not the device acknowledges, as in
				' the abbreviation variant.
				Me.m_HashTableFileID(Me.m_FileID) = FileID
				Me.myLogger.log(strAttachmentFileName, "WriteProgramKeySmimeByPackage_AttachmentFile", "")

				If CMessageUtility.IsAck(strXmlRes, Me.m_MessageNamespace) Then
					' Case Success
					Me.log("SetPackageData", True, Me.GetMessageResource("ProgramKeySmime"))
				Else
					Me.m_Fault = CMessageUtility.GetFault(strXmlRes, Me.m_MessageNamespace)
					Me.GetOpenApiError()
					' Case failure
					Me.log("SetPackageData", False, Me.GetMessageResource("ProgramKeySmime"))
					result = False
					' Returns False through the function's unassigned return value; the attachment
					' is still deleted in Finally.
					Exit Function
				End If

				result = True
			Catch ex As Exception
				result = False
			Finally
				'Perform before finishing
				If File.Exists(strAttachmentFileName) Then
					File.Delete(strAttachmentFileName)
				End If
			End Try
			Return result
		End Function
#End Region

#Region "DeleteUserAuthSetting"
		''' <summary>
		''' Executes AppReqDeleteUserAuthSetting request
		''' </summary>
		''' <param name="_UserInfoCollection"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function DeleteUserAuthSetting(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
			' Unsupported user settings or an empty collection count as success without any
			' request.
			If Me.isSupportUser = False Then
				Return True
			End If

			If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
				Return True
			End If

			Dim blnBoxNo As Boolean = False
			Dim _Add As Boolean = True
			Dim hdid As Integer = 0
			Dim requestcode As Integer = 0
			Dim timeout As Integer = 1000
			Dim intAuthNo As Integer = 0
			Dim userInfo As CUserInfo

			Dim NowExcutingStatusMessage As String = CResourceUtility.GetResourceMessage("DeleteUserAuthSettingMsg")
			' Allnum is the "/total" suffix of the progress text; with 3 users the events end in
			' 1/3, 2/3, 3/3.
			Dim Allnum As String = "/" & _UserInfoCollection.Count

			Try
				Dim i As Integer
				Dim xmlBody As String
				Dim xmlRes As String
				Dim timestampRes As String = Nothing
				' One request per user in collection order. The loop stops at the first rejection,
				' so users before it stay deleted and later ones are never attempted.
				For i = 0 To _UserInfoCollection.Count - 1
					userInfo = _UserInfoCollection.Item(i)
					RaiseEvent NowExcutingStatus(NowExcutingStatusMessage & (i + 1) & Allnum)
					'Init xml body
					xmlBody = String.Format("<AppReqDeleteUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
											 & "<LockKey>{1}</LockKey><AllItem>false</AllItem>" _
											 & "<AuthNo>{2}</AuthNo><BoxOperation>{3}</BoxOperation></AppReqDeleteUserAuthSetting>" _
											 , Me.m_AuthKey, Me.m_LockKey, userInfo.AuthUserSetting.AuthNo, userInfo.AuthUserSetting.BoxOperation)
					' AllItem false limits deletion to this user's AuthNo. BoxOperation is taken
					' from the user's own setting, and both values are inserted by String.Format
					' without XML escaping.
					Me.myLogger.XmlLog("DeleteUserAuthSetting_In", xmlBody)
					xmlRes = Me.m_Req.Request("AppReqDeleteUserAuthSetting", requestcode, timeout, xmlBody)
					Me.myLogger.XmlLog("DeleteUserAuthSetting_Out", xmlRes)
					Me.m_Response = xmlRes
					If CMessageUtility.IsAck(xmlRes, Me.m_MessageNamespace) Then
						' intAuthNo counts acknowledged deletions but does not affect the returned
						' value.
						intAuthNo += 1
						' Case Success
						Me.log("DeleteUser", True, userInfo.AuthUserSetting.UserName)

					Else
						Me.m_Fault = CMessageUtility.GetFault(xmlRes, Me.m_MessageNamespace)
						Me.GetOpenApiError()
						' Case failure
						Me.log("DeleteUser", False, userInfo.AuthUserSetting.UserName)
						blnBoxNo = False
						' Exit Function returns the function's unassigned return value, False, not
						' blnBoxNo.
						Exit Function
					End If

				Next

				' Reached only after every user in the collection was acknowledged.
				blnBoxNo = True

			Catch ex As Exception
				blnBoxNo = False
			Finally
				'Perform before finishing
			End Try
			Return blnBoxNo
		End Function

		''' <summary>
		''' Delete All User Auth Setting
		''' </summary>
		''' <param name="IsBoxDelete"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function DeleteUserAll(Optional ByVal IsBoxDelete As Boolean = False) As Boolean

			' Unlike DeleteUserAuthSetting, no collection is taken: a single request with AllItem
			' true removes every user auth setting.
			If Me.isSupportUser = False Then
				Return True
			End If

			Dim requestcode As Integer = 0
			Dim timeout As Integer = 1000

			Try
				Dim xmlBody As String
				Dim xmlRes As String

				'Init xml body
				If IsBoxDelete Then
					' IsBoxDelete picks BoxOperation "Delete"; the default False sends "Public".
					' The two bodies differ only in that value.
					xmlBody = String.Format("<AppReqDeleteUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
										& "<LockKey>{1}</LockKey><AllItem>true</AllItem>" _
										& "<BoxOperation>{2}</BoxOperation></AppReqDeleteUserAuthSetting>" _
										, Me.m_AuthKey, Me.m_LockKey, "Delete")
				Else
					xmlBody = String.Format("<AppReqDeleteUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
											 & "<LockKey>{1}</LockKey><AllItem>true</AllItem>" _
											 & "<BoxOperation>{2}</BoxOperation></AppReqDeleteUserAuthSetting>" _
											 , Me.m_AuthKey, Me.m_LockKey, "Public")
				End If

				Me.myLogger.XmlLog("DeleteUserAll_In", xmlBody)
				xmlRes = Me.m_Req.Request("AppReqDeleteUserAuthSetting", requestcode, timeout, xmlBody)
				Me.myLogger.XmlLog("DeleteUserAll_Out", xmlRes)
				Me.m_Response = xmlRes

				If CMessageUtility.IsAck(xmlRes, Me.m_MessageNamespace) Then
					' Case Success
					Me.log("DeleteUserAll", True)

				Else
					Me.m_Fault = CMessageUtility.GetFault(xmlRes, Me.m_MessageNamespace)
					Me.GetOpenApiError()
					' Case failure
					Me.log("DeleteUserAll", False)
					' A rejection stops here with m_Fault set; an exception instead returns False
					' from the Catch with m_Fault untouched.
					Return False
				End If

				Return True

			Catch ex As Exception
				Return False
			Finally
				'Perform before finishing
			End Try

		End Function
#End Region

#Region "GetTrackSetting"
		''' <summary>
		''' Executes AppReqGetTrackSetting request
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function GetTrackSetting() As Boolean
			' Reads the device's private track list page by page into the target device's
			' TrackCollection.
			If isSupportTrack() = False Then
				Return True
			End If
			Dim hdid As Integer = 0
			Dim timeout As Integer = 1000
			' Page size; also the threshold that decides whether another page is requested.
			Dim maxNumOfItems As Integer = 100
			Dim countOfReadItems As Integer

			Dim xmlBody As String
			Dim xmlRes As String
			Try
				Dim i As Integer
				' At most ten pages, so requests start at offsets 1, 101, …, 901 and cover up to
				' 1000 entries. For example, i = 3 gives Start = (3 - 1) * 100 + 1 = 201.
				For i = 1 To 10
					xmlBody = "<AppReqGetTrackSetting><OperatorInfo><AuthKey>" & Me.m_AuthKey & "</AuthKey></OperatorInfo>" & _
								  "<TrackListCondition><TrackType>Private</TrackType>" & _
									  "<ObtainCondition>" & _
											"<Type>OffsetList</Type>" & _
											  "<OffsetRange>" & _
												 "<Start>" & ((i - 1) * maxNumOfItems + 1) & "</Start>" & _
												 "<Length>" & maxNumOfItems & "</Length>" & _
											  "</OffsetRange>" & _
										"</ObtainCondition>" & _
										"<BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></TrackListCondition></AppReqGetTrackSetting>"
					Me.myLogger.XmlLog("GetTrackSetting_In", xmlBody)
					' Uses the same fixed 1000 timeout as the other requests in this class.
					xmlRes = Me.m_Req.Request("AppReqGetTrackSetting", hdid, timeout, xmlBody)
					Me.myLogger.XmlLog("GetTrackSetting_Out", xmlRes)
					Me.m_Response = xmlRes

					If CMessageUtility.IsAck(xmlRes, Me.m_MessageNamespace) Then
						' Case Success
						countOfReadItems = CMessageUtility.SetTrackList(xmlRes, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection)
						' SetTrackList stores the page into the device's TrackCollection and
						' returns how many entries it read. A short page, e.g. 37, ends the loop,
						' while a full page of exactly 100 triggers one more request.
						If countOfReadItems < maxNumOfItems Then
							Exit For
						End If
					Else
						' A failed page aborts the whole read; pages already stored are not
						' removed here.
						Me.m_Fault = CMessageUtility.GetFault(xmlRes, Me.m_MessageNamespace)
						Me.GetOpenApiError()
						' Case failure
						Return False
					End If
				Next
				' True after a short page or after ten full pages, even if the device holds more
				' entries.
				Return True
			Catch ex As Exception
				Return False

			End Try

		End Function
#End Region

#Region "WriteTrackSettingForUpdate"
		''' <summary>
		''' Sets track settings for update process
		''' </summary>
		''' <param name="_TrackInfoCollection"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function WriteTrackSettingForUpdate(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

			' Same early-exit rule as the other writers: unsupported tracking or an empty
			' collection is success.
			If isSupportTrack() = False Then
				Return True
			End If
			If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
				Return True
			End If

			Dim _blnTrack As Boolean = False
			Dim _Add As Boolean = True
			Dim hdid As Integer = 0
			Dim requestcode As Integer = 0
			Dim timeout As Integer = 1000
			Dim _UserInfo As CUserInfo
			Dim _TrackInfo As CTrackInfo
			Dim intTrackID As Integer = 0
			Dim NowExcutingStatusMessage As String = CResourceUtility.GetResourceMessage("SetTrackSettingUpdateMsg")
			Dim Allnum As String = "/" & _TrackInfoCollection.Count

			' Decides once, before the loop, whether log lines name each track by TrackID or by
			' TrackName.
			Dim blnPasswordOnly As Boolean = isTrackTypePasswordOnly()

			Dim strBody As String
			Dim strFrame As String
			Dim xmlBody As String
			Dim xmlRes As String
			Dim _strErrorDetails As String
			Try
				Dim i As Integer
				For i = 0 To _TrackInfoCollection.Count - 1
					_TrackInfo = _TrackInfoCollection.Item(i)
					' Only entries flagged Modified are sent; others are skipped silently. The
					' progress count (i + 1 of the full total) can therefore jump, e.g. 1/5 then
					' 4/5.
					If _TrackInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
						' Only entries flagged Modified are sent. The progress text still uses the
						' entry's position in the full collection.
						RaiseEvent NowExcutingStatus(NowExcutingStatusMessage & (i + 1) & Allnum)
						' The track-specific XML is inserted as placeholder {4} after the lock
						' key.
						strBody = CMessageUtility.GetTrackSettingMessage(_TrackInfo.TrackSetting, Me.m_MessageNamespace)
						'Init xml body
						strFrame = "<AppReqSetTrackSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
								   "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" &
								   "<LockKey>{3}</LockKey>{4}" &
								   "</AppReqSetTrackSetting>"

						' _blnTrack and _Add never change in this method, so every update is sent
						' with Auto false and OverWrite true. Boolean.ToString gives
						' "False"/"True", which is lowered to match the XML values.
						xmlBody = String.Format(strFrame, Me.m_AuthKey, _blnTrack.ToString().ToLower(), _Add.ToString().ToLower(), Me.m_LockKey, strBody)
						Me.myLogger.XmlLog("WriteTrackSettingForUpdate_In", xmlBody)
						xmlRes = Me.m_Req.Request("AppReqSetTrackSetting", hdid, timeout, xmlBody)
						Me.myLogger.XmlLog("WriteTrackSettingForUpdate_Out", xmlRes)
						Me.m_Response = xmlRes

						If CMessageUtility.IsAck(xmlRes, Me.m_MessageNamespace) Then
							intTrackID += 1
							' Case Success
							If blnPasswordOnly = True Then
								Me.log("RegistTrackSetting", True, _TrackInfo.TrackSetting.TrackID)
							Else
								Me.log("RegistTrackSetting", True, _TrackInfo.TrackSetting.TrackName)
							End If
						Else
							_strErrorDetails = ""
							' GetFault and GetOpenApiError are wrapped so that a parse failure
							' cannot escape; if GetFault throws, m_Fault keeps whatever it held
							' before.
							Try
								Me.m_Fault = CMessageUtility.GetFault(xmlRes, Me.m_MessageNamespace)
								Me.GetOpenApiError()
							Catch ex As Exception
							End Try
							If Not Me.m_Fault Is Nothing Then
								_strErrorDetails = Me.m_Fault.detail.Result.ErrorDetails
							End If
							' Case failure
							If blnPasswordOnly = True Then
								Me.log("RegistTrackSetting", False, _TrackInfo.TrackSetting.TrackID)
							Else
								Me.log("RegistTrackSetting", False, _TrackInfo.TrackSetting.TrackName)
							End If
							' Stops at the first rejected entry; entries already written stay on
							' the device and later ones are not sent.
							Return False
						End If
					End If
				Next
				Return True   '引数でもらったコレクションの要素すべてを登録完了で True
			Catch ex As Exception
				' The exception is logged with "Exception" in place of a track name.
				Me.log("RegistTrackSetting", False, "Exception")
				Return False
			Finally
				'Perform before finishing
			End Try

		End Function
#End Region


#Region "RegistTrackSetting"
		''' <summary>
		''' Sets track settings
		''' </summary>
		''' <param name="_TrackInfoCollection"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function RegistTrackSetting(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

			If isSupportTrack() = False Then
				Return True
			End If
			If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
				Return True
			End If

			Dim _blnTrack As Boolean = False
			Dim _Add As Boolean = True
			Dim hdid As Integer = 0
			Dim requestcode As Integer = 0
			Dim timeout As Integer = 1000
			Dim _UserInfo As CUserInfo
			Dim _TrackInfo As CTrackInfo
			Dim i As Integer
			Dim intTrackID As Integer = 0

			' As in WriteTrackSettingForUpdate, this choice decides whether tracks are logged by
			' ID or by name.
			Dim blnPasswordOnly As Boolean = isTrackTypePasswordOnly()

			Try
				Dim strBody As String
				Dim strFrame As String
				Dim xmlBody As String
				Dim xmlRes As String
				Dim _strErrorDetails As String
				' Auto and OverWrite are recomputed for each entry from its TrackID, so one
				' collection can mix new and existing tracks.
				For i = 0 To _TrackInfoCollection.Count - 1
					_TrackInfo = _TrackInfoCollection.Item(i)
					' A TrackID of Nothing, "0" or "" is treated as new: Auto true, OverWrite
					' false, and the caller's TrackSetting.TrackID is overwritten with "1". Any
					' other ID, e.g. "12", is sent with Auto false and OverWrite true.
					If _TrackInfo.TrackSetting.TrackID IsNot Nothing Then
						If Not _TrackInfo.TrackSetting.TrackID.Equals("0") Then
							If Not _TrackInfo.TrackSetting.TrackID.Equals("") Then
								_blnTrack = False
								_Add = True
							Else
								_blnTrack = True
								_Add = False
								_TrackInfo.TrackSetting.TrackID = "1"
							End If
						Else
							_blnTrack = True
							_Add = False
							_TrackInfo.TrackSetting.TrackID = "1"
						End If
					Else
						_blnTrack = True
						_Add = False
						_TrackInfo.TrackSetting.TrackID = "1"
					End If
					' Built after the TrackID adjustment, so a new track's message carries "1".
					strBody = CMessageUtility.GetTrackSettingMessage(_TrackInfo.TrackSetting, Me.m_MessageNamespace)
					'Init xml body
					strFrame = "<AppReqSetTrackSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
							   "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" & _
							   "<LockKey>{3}</LockKey>{4}" & _
							   "</AppReqSetTrackSetting>"

					' Same frame as the update method; only the Auto/OverWrite values chosen above
					' differ.
					xmlBody = String.Format(strFrame, Me.m_AuthKey, _blnTrack.ToString().ToLower(), _Add.ToString().ToLower(), Me.m_LockKey, strBody)
					Me.myLogger.XmlLog("RegistTrackSetting_In", xmlBody)
					xmlRes = Me.m_Req.Request("AppReqSetTrackSetting", hdid, timeout, xmlBody)
					Me.myLogger.XmlLog("RegistTrackSetting_Out", xmlRes)
					Me.m_Response = xmlRes

					If CMessageUtility.IsAck(xmlRes, Me.m_MessageNamespace) Then
						intTrackID += 1
						' Case Success
						If blnPasswordOnly = True Then
							Me.log("RegistTrackSetting", True, _TrackInfo.TrackSetting.TrackID)
						Else
							Me.log("RegistTrackSetting", True, _TrackInfo.TrackSetting.TrackName)
						End If
					Else
						_strErrorDetails = ""
						Try
							' A fault that cannot be parsed is swallowed here, and the failure is
							' still logged and returned below.
							Me.m_Fault = CMessageUtility.GetFault(xmlRes, Me.m_MessageNamespace)
							Me.GetOpenApiError()
						Catch ex As Exception
						End Try
						If Not Me.m_Fault Is Nothing Then
							_strErrorDetails = Me.m_Fault.detail.Result.ErrorDetails
						End If
						' Case failure
						If blnPasswordOnly = True Then
							Me.log("RegistTrackSetting", False, _TrackInfo.TrackSetting.TrackID)
						Else
							Me.log("RegistTrackSetting", False, _TrackInfo.TrackSetting.TrackName)
						End If
						' The first rejection ends registration; earlier tracks remain registered,
						' and any IDs already rewritten to "1" stay changed in the caller's
						' collection.
						Return False
					End If
				Next
				Return True   '引数でもらったコレクションの要素すべてを登録完了で True
			Catch ex As Exception
				' Unexpected errors are logged with "Exception" in place of a track name before
				' returning False.
				Me.log("RegistTrackSetting", False, "Exception")
				Return False
			Finally
				'Perform before finishing
			End Try

		End Function
#End Region

#End Region

	End Class

#End Region

End Namespace
