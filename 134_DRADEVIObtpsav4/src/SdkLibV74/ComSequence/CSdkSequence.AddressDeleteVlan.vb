' Pushes VLAN address-book and user settings to a device as XML requests. The per-item methods
' walk a collection and raise NowExcutingStatus with an "n/total" progress text. For each item
' they build a request that carries either an ActiveJobCheck flag or m_LockKey, send it through
' m_Req, log the XML in both directions and keep the reply in m_Response. Each one returns True
' when the feature is unsupported or there is nothing to send, and False on the first rejected
' reply or exception; items already sent stay applied. The two user methods instead send a single
' package request with a temporary CSV attachment, file a result table under a new m_FileID in
' m_HashTableFileID and then delete the attachment.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Collections.Specialized
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth

Namespace SdkLibV74.ComSequence
	Partial Public MustInherit Class CSdkSequence

#Region "メンバー変数定義"


#End Region

#Region "機器からのコールバックイベント"
#End Region

#Region "機器へのリクエスト処理(SmartInst/2KCFP対応)"

#Region "For VLAN"

		''' <summary>
		''' Change Program Page Name setting of device. For adding useful information for Smart Inst v1.3
		''' </summary>
		''' <param name="bActiveJobChk"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function WriteProgramPageNameVLAN(ByRef bActiveJobChk As Boolean) As Boolean
			' A device whose supported API list lacks this request is skipped, and the skip counts
			' as success rather than failure.
			If m_SupportApiList.Contains("AppReqSetProgramPageName") = False Then
				Return True
			End If

			Dim strRes As String
			Dim strReq As String
			Dim retry As Integer = 0
			Dim interval As Integer = 0

			' With no page name list there is nothing to compare or send, and this also returns
			' True.
			If (m_targetDevice.DeviceDataVLAN.Address.ProgramPageNameInf.ProgramPageNameList Is Nothing) Then
				Return True
			End If

			Dim i As Integer
			Dim strProgramPageName As String = CResourceUtility.GetResourceMessage("SetProgramPageNameMsg")
			' Suffix for the progress text. With 5 pages, the third page shows the message
			' followed by "3/5". The position counts every page, not only changed ones, so the
			' shown numbers can jump.
			Dim strOutOfProgramPageName As String = "/" & CStr(m_targetDevice.DeviceDataVLAN.Address.ProgramPageNameInf.ProgramPageNameList.Count)

			Try
				For i = 0 To m_targetDevice.DeviceDataVLAN.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1

					' Each entry is compared with the entry at the same position in
					' DeviceDataB02VLAN's list. The two lists are therefore matched by position,
					' and the second list needs an entry at every index of the first. Only entries
					' that differ are sent.
					If m_targetDevice.DeviceDataVLAN.Address.ProgramPageNameInf.ProgramPageNameList.Item(i).Equals(m_targetDevice.DeviceDataB02VLAN.Address.ProgramPageNameInf.ProgramPageNameList.Item(i)) Then
						' No changed Data, no set
					Else
						RaiseEvent NowExcutingStatus(strProgramPageName & CStr(i + 1) & strOutOfProgramPageName)
						Dim pagename As CProgramPageName = m_targetDevice.DeviceDataVLAN.Address.ProgramPageNameInf.ProgramPageNameList.Item(i)

						' bActiveJobChk picks how access is asserted: True sends
						' ActiveJobCheck=true, False sends m_LockKey instead. The method only
						' reads it, even though it is ByRef.
						If bActiveJobChk = True Then
							' Only the page name goes through ToSafeHtml. Index and the fixed NW2
							' network type are inserted as they are.
							strReq = String.Format("<AppReqSetProgramPageName>" &
							   "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
							   "<Index>{1}</Index>" &
							   "<Name>{2}</Name>" &
							   "<ActiveJobCheck>{3}</ActiveJobCheck>" &
							   "<NetworkType>{4}</NetworkType>" &
							   "</AppReqSetProgramPageName>",
							   m_AuthKey, pagename.Index, CMessageUtility.ToSafeHtml(pagename.Name), "true", "NW2")
						Else
							strReq = String.Format("<AppReqSetProgramPageName>" &
							   "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
							   "<Index>{1}</Index>" &
							   "<Name>{2}</Name>" &
							   "<LockKey>{3}</LockKey>" &
							   "<NetworkType>{4}</NetworkType>" &
							   "</AppReqSetProgramPageName>",
							   m_AuthKey, pagename.Index, CMessageUtility.ToSafeHtml(pagename.Name), m_LockKey, "NW2")
						End If

						'Send xml request
						myLogger.XmlLog("WriteProgramPageNameVLAN_In", strReq)

						' retry and interval are both 0 for this request, while the delete methods
						' below pass an interval of 1000.
						strRes = m_Req.Request("AppReqSetProgramPageName", retry, interval, strReq)

						myLogger.XmlLog("WriteProgramPageNameVLAN_Out", strRes)

						' m_Response is overwritten on every send. After the loop it holds the
						' reply for the last page sent, or for the page that failed.
						m_Response = strRes

						If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
							log("WriteProgramPageName", True)
						Else
							' The first rejected page ends the method. Pages before it stay
							' written on the device, and later pages are never tried.
							m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
							GetOpenApiError()
							log("WriteProgramPageName", False)
							Return False
						End If
						pagename = Nothing
					End If
				Next
				Return True

			Catch ex As Exception
				' Any exception inside the loop, including one from the list lookups, is logged
				' and turned into False; nothing is rethrown.
				log("WriteProgramPageName", False)
				Return False
			End Try

		End Function

		''' <summary>
		''' Deletes each entry of abbrList by its AbbrNo, with AllItem false and AddressKind Public,
		''' one request per entry. abbrList must not be Nothing, because its Count is read before
		''' the Try. An empty list sends nothing and returns True.
		''' </summary>
		Public Function DeleteAbbrVLAN(ByVal abbrList As CAbbrCollection, ByRef bActiveJobChk As Boolean) As Boolean
			' The same isSupportAbbrVLAN gate also guards the group, program key and SMime deletes
			' below.
			If Not isSupportAbbrVLAN() Then
				Return True
			End If
			Dim strRes As String
			Dim strReq As String
			Dim retry As Integer = 0
			Dim interval As Integer = 1000
			Dim f As CAbbr
			Dim successCount As Integer = 0
			Dim strDeleteAbbrMsg As String = CResourceUtility.GetResourceMessage("DeleteAbbrMsg")
			Dim strOutOfAbbr As String = "/" & abbrList.Count
			Try
				For i As Integer = 0 To abbrList.Count - 1

					RaiseEvent NowExcutingStatus(strDeleteAbbrMsg & CStr(i + 1) & strOutOfAbbr)

					f = abbrList.Item(i)
					If bActiveJobChk = True Then
						strReq = String.Format("<AppReqDeleteAbbr>" &
												   "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
												   "<ActiveJobCheck>{1}</ActiveJobCheck>" &
												   "<AllItem>" & "false" & "</AllItem>" &
												   "<AddressKind>" & "Public" & "</AddressKind>" &
												   "<AbbrNo>{2}</AbbrNo>" &
												   "<NetworkType>{3}</NetworkType>" &
												   "</AppReqDeleteAbbr>",
												   m_AuthKey, "true", f.AbbrNo, "NW2")
					Else
						strReq = String.Format("<AppReqDeleteAbbr>" &
											   "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
											   "<LockKey>{1}</LockKey>" &
											   "<AllItem>" & "false" & "</AllItem>" &
											   "<AddressKind>" & "Public" & "</AddressKind>" &
											   "<AbbrNo>{2}</AbbrNo>" &
											   "<NetworkType>{3}</NetworkType>" &
											   "</AppReqDeleteAbbr>",
											   m_AuthKey, m_LockKey, f.AbbrNo, "NW2")
					End If

					'Send xml request
					myLogger.XmlLog("DeleteAbbrVLAN_In", strReq)

					strRes = m_Req.Request("AppReqDeleteAbbr", retry, interval, strReq)

					myLogger.XmlLog("DeleteAbbrVLAN_Out", strRes)

					m_Response = strRes

					' An accepted reply is still handed to GetFailedAbbrForAll, together with the
					' device's whole VLAN abbreviation collection rather than just the current
					' entry.
					If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
						successCount += 1
						log("DeleteAbbr", True, f.AbbrNo)
						CMessageUtility.GetFailedAbbrForAll(strRes, m_MessageNamespace, m_targetDevice.DeviceDataVLAN.Address.AbbrCollection)
					Else
						' A rejected reply does not always abort. When SetWriteFailedStatusForAbbr
						' returns True for this entry, the loop moves on to the next one. Only a
						' False result records the fault and ends the method with False.
						If Not CMessageUtility.SetWriteFailedStatusForAbbr(strRes, m_MessageNamespace, m_targetDevice.DeviceDataVLAN.Address.AbbrCollection, f) Then
							m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
							GetOpenApiError()
							log("DeleteAbbr", False, f.AbbrNo)
							Return False
						End If
					End If
				Next
				Return True
			Catch ex As Exception
				' An exception here is logged and returns False, like the group and
				' program key deletes.
				log("DeleteAbbr", False, "Exception")
				Return False
			End Try

		End Function

		''' <summary>
		''' Same flow as DeleteAbbrVLAN, but for group entries keyed by GroupAbbrNo. Any rejected
		''' reply ends the loop at once, with no per-entry failure marking.
		''' </summary>
		Public Function DeleteGroupAbbrVLAN(ByVal grpList As CGroupAbbrCollection, ByRef bActiveJobChk As Boolean) As Boolean
			If Not isSupportAbbrVLAN() Then
				Return True
			End If
			Dim strRes As String
			Dim strReq As String
			Dim retry As Integer = 0
			Dim interval As Integer = 1000
			Dim f As CGroupAbbr
			Dim successCount As Integer = 0
			Dim strDeleteGroupAbbrMsg As String = CResourceUtility.GetResourceMessage("DeleteGroupAbbrMsg")
			' grpList must not be Nothing: its Count is read here, before the Try, so an exception
			' from it is not caught by this method.
			Dim strOutOfGroupAbbr As String = "/" & grpList.Count
			Try
				For i As Integer = 0 To grpList.Count - 1

					RaiseEvent NowExcutingStatus(strDeleteGroupAbbrMsg & CStr(i + 1) & strOutOfGroupAbbr)

					f = grpList.Item(i)
					If bActiveJobChk = True Then
						strReq = String.Format("<AppReqDeleteGroupAbbr>" &
													"<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
													"<ActiveJobCheck>{1}</ActiveJobCheck>" &
													"<AllItem>" & "false" & "</AllItem>" &
													"<AddressKind>" & "Public" & "</AddressKind>" &
													"<GroupAbbrNo>{2}</GroupAbbrNo>" &
													"<NetworkType>{3}</NetworkType>" &
												"</AppReqDeleteGroupAbbr>",
												m_AuthKey, "true", f.GroupAbbrNo, "NW2")
					Else
						strReq = String.Format("<AppReqDeleteGroupAbbr>" &
													"<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
													"<LockKey>{1}</LockKey>" &
													"<AllItem>" & "false" & "</AllItem>" &
													"<AddressKind>" & "Public" & "</AddressKind>" &
													"<GroupAbbrNo>{2}</GroupAbbrNo>" &
													"<NetworkType>{3}</NetworkType>" &
												"</AppReqDeleteGroupAbbr>",
												m_AuthKey, m_LockKey, f.GroupAbbrNo, "NW2")
					End If


					'Send xml request
					myLogger.XmlLog("DeleteGroupAbbrVLAN_In", strReq)

					strRes = m_Req.Request("AppReqDeleteGroupAbbr", retry, interval, strReq)

					myLogger.XmlLog("DeleteGroupAbbrVLAN_Out", strRes)

					m_Response = strRes

					If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
						successCount += 1
						log("DeleteGroupAbbr", True, f.GroupAbbrNo)
					Else
						m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
						GetOpenApiError()
						log("DeleteGroupAbbr", False, f.GroupAbbrNo)
						Return False
					End If
				Next
				Return True
			Catch ex As Exception
				log("DeleteGroupAbbr", False, "Exception")
				Return False
			End Try

		End Function

		''' <summary>
		''' Deletes program keys one by one by KeyNo, with RequestItem fixed to ProgramKey and
		''' AllItem false. It is gated by the abbreviation support check and stops at the first
		''' rejected reply.
		''' </summary>
		Public Function DeleteProgramKeyVLAN(ByVal pgList As CProgramKeyCollection, ByRef bActiveJobChk As Boolean) As Boolean
			If Not isSupportAbbrVLAN() Then
				Return True
			End If
			Dim strRes As String
			Dim strReq As String
			Dim retry As Integer = 0
			Dim interval As Integer = 1000
			Dim f As CProgramKey
			Dim successCount As Integer = 0

			Dim strDeleteProgramKeyMsg As String = CResourceUtility.GetResourceMessage("DeleteProgramKeyMsg")
			' pgList must not be Nothing, since Count is read outside the Try. An empty collection
			' skips the loop and returns True.
			Dim strOutOfProgramKey As String = "/" & pgList.Count

			Try
				For i As Integer = 0 To pgList.Count - 1

					RaiseEvent NowExcutingStatus(strDeleteProgramKeyMsg & CStr(i + 1) & strOutOfProgramKey)

					f = pgList.Item(i)
					If bActiveJobChk = True Then
						' The two request forms differ only in ActiveJobCheck versus LockKey, as
						' in the other delete methods.
						strReq = String.Format("<AppReqDeleteProgramKey>" &
														   "<RequestItem>" & "ProgramKey" & "</RequestItem>" &
															"<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
															"<ActiveJobCheck>{1}</ActiveJobCheck>" &
															"<AllItem>" & "false" & "</AllItem>" &
															"<KeyNo>{2}</KeyNo>" &
															"<NetworkType>{3}</NetworkType>" &
														   "</AppReqDeleteProgramKey>",
														   m_AuthKey, "true", f.KeyNo, "NW2")
					Else
						strReq = String.Format("<AppReqDeleteProgramKey>" &
														   "<RequestItem>" & "ProgramKey" & "</RequestItem>" &
															"<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
															"<LockKey>{1}</LockKey>" &
															"<AllItem>" & "false" & "</AllItem>" &
															"<KeyNo>{2}</KeyNo>" &
															"<NetworkType>{3}</NetworkType>" &
														   "</AppReqDeleteProgramKey>",
														   m_AuthKey, m_LockKey, f.KeyNo, "NW2")
					End If

					'Send xml request
					myLogger.XmlLog("DeleteProgramKeyVLAN_In", strReq)

					strRes = m_Req.Request("AppReqDeleteProgramKey", retry, interval, strReq)

					myLogger.XmlLog("DeleteProgramKeyVLAn_Out", strRes)

					m_Response = strRes

					If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
						successCount += 1
						log("DeleteProgramKey", True, f.KeyNo)
					Else
						m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
						GetOpenApiError()
						log("DeleteProgramKey", False, f.KeyNo)
						Return False
					End If
				Next
				Return True
			Catch ex As Exception
				log("DeleteProgramKey", False, "Exception")
				Return False
			End Try

		End Function
		''' <summary>
		''' delete SMime settings of device Sxp
		''' </summary>
		''' <param name="smimeDataList">SMime data list</param>
		''' <returns></returns>
		Public Function DeleteAbbrSmimeVLAN(ByVal smimeDataList As CSMimeSettingList, ByRef bActiveJobChk As Boolean) As Boolean

			' Four guards return True before anything is sent: abbreviation support, SMime delete
			' support, a Nothing list and an empty list. Unlike the other deletes, this one
			' tolerates Nothing.
			If Not isSupportAbbrVLAN() Then
				Return True
			End If

			If Not Me.isSupportDeleteSmime() Then
				Return True
			End If

			If smimeDataList Is Nothing Then
				Return True
			End If

			If smimeDataList.Count = 0 Then
				Return True
			End If

			Dim strRes As String
			Dim strReq As String
			Dim retry As Integer = 0
			Dim interval As Integer = 1000
			Dim pSMime As CSMimeSetting
			Dim successCount As Integer = 0

			Dim strmsg As String = CResourceUtility.GetResourceMessage("DeleteSMimeMsg")
			Dim strOutOf As String = "/" & smimeDataList.Count

			Try
				For i As Integer = 0 To smimeDataList.Count - 1
					RaiseEvent NowExcutingStatus(strmsg & CStr(i + 1) & strOutOf)
					' Besides the text status, each entry re-raises the progress event with the
					' current m_ProgressValue, which this method leaves unchanged.
					pSMime = smimeDataList.Item(i)

					'Update CP progress bar
					RaiseProgressEvent(m_ProgressValue)

					If (bActiveJobChk = True) Then
						' The SMime entry is addressed by its AddressType and AddressNo pair, and
						' only AddressNo is written to the log.
						strReq = String.Format("<AppReqDeleteSMime>" &
												"<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
												"<ActiveJobCheck>{1}</ActiveJobCheck>" &
												"<AddressType>{2}</AddressType>" &
												"<AddressNo>{3}</AddressNo>" &
												"<NetworkType>{4}</NetworkType>" &
											"</AppReqDeleteSMime>",
											m_AuthKey, "true", pSMime.AddressType, pSMime.AddressNo, "NW2")
					Else
						strReq = String.Format("<AppReqDeleteSMime>" &
												"<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
												"<LockKey>{1}</LockKey>" &
												"<AddressType>{2}</AddressType>" &
												"<AddressNo>{3}</AddressNo>" &
												"<NetworkType>{4}</NetworkType>" &
											"</AppReqDeleteSMime>",
											m_AuthKey, m_LockKey, pSMime.AddressType, pSMime.AddressNo, "NW2")
					End If

					'Send xml request
					myLogger.XmlLog("DeleteAbbrSmimeVLAN_In", strReq)
					strRes = m_Req.Request("AppReqDeleteSMime", retry, interval, strReq)
					myLogger.XmlLog("DeleteAbbrSmimeVLAN_Out", strRes)
					m_Response = strRes
					If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then

						successCount += 1
						log("Delete_SMIME", True, pSMime.AddressNo)
					Else
						m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
						GetOpenApiError()
						log("Delete_SMIME", False, pSMime.AddressNo)
						Return False
					End If

				Next
				Return True
			Catch ex As Exception
				log("Delete_SMIME", False, "Exception")
				Return False
			Finally
				' Runs on every exit, including the early return after a rejected reply and the
				' exception path.
				pSMime = Nothing
			End Try

		End Function

		''' <summary>
		''' Deletes all users in the collection with one package request. The XML declares a Delete
		''' of UserAuth in CSV form, and the user list itself travels as an attachment file.
		''' </summary>
		Public Function DeleteUserByPackageVLAN(ByVal _UserInfoCollection As CUserInfoCollection, ByRef executedCount As Integer) As Boolean
			If Not Me.isSupportUserVLAN() Then
				Return True
			End If
			' A Nothing or empty collection returns True without incrementing m_FileID or creating
			' a file.
			If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
				Return True
			End If

			Dim strRes As String
			Dim strReq As String
			Dim retry As Integer = 0
			Dim interval As Integer = 1000
			Dim i As Integer = 0
			Dim bSuccess As Boolean = True
			Dim msgAppReqSetPackageData As New CAppReqSetPackageData
			' Temporary attachment path from getAttachFileName. The Finally block removes the file
			' whether the request is accepted, rejected or throws.
			Dim sFileName As String = getAttachFileName("tmppkgud0")
			Dim hDeleteUserResult As New Hashtable
			Dim hFile As New Hashtable

			Try
				With msgAppReqSetPackageData
					.OperatorInfo.AuthKey = m_AuthKey
					.LockKey = m_LockKey
					.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserAuth
					' Reporting is switched on, and the request carries this side's m_MyAddress
					' and m_CurrentCallbackPort as the report target.
					.ReportInfo.Enable = CReportInfo.EnableEnum.On
					.ReportInfo.Address = m_MyAddress
					.ReportInfo.PortNo = m_CurrentCallbackPort
					.Operation = CAppReqSetPackageData.OperationEnum.Delete
					.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
					.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
					' m_FileID is shared across calls and is incremented before serialization, so
					' each package request carries a new id. For example, a previous id of 7
					' becomes 8 in the request and in the m_HashTableFileID key below.
					m_FileID += 1
					.FileID = m_FileID
				End With
				strReq = CXmlSerializeUtility.GetSerializedXml(msgAppReqSetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)
				' The CSV is built after the request XML and before sending. It receives
				' hDeleteUserResult, the same table that is filed under this FileID afterwards.
				CMessageUtility.MakeUserPackageDataForDeleteVLAN(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, _
																 sFileName, _UserInfoCollection, hDeleteUserResult)

				myLogger.XmlLog("DeleteUserByPackageVLAN_In", strReq)

				' Unlike the per-item methods, this overload also takes the attachment path and
				' bSuccess.
				strRes = m_Req.Request("AppReqSetPackageData", retry, interval, strReq, sFileName, bSuccess)

				myLogger.XmlLog("DeleteUserByPackageVLAN_Out", strRes)

				m_Response = strRes

				' The result table is wrapped in hFile under the key DeleteUserAuthSettingMsg.
				hFile.Add("DeleteUserAuthSettingMsg", hDeleteUserResult)
				' The table is stored under the FileID before the reply is checked, so the entry
				' exists even when the device rejects the package.
				m_HashTableFileID.Item(m_FileID) = hFile
				myLogger.log(sFileName, "DeleteUserByPackage_AttachmentFile", "")
				If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
					log("DeletePackageData", True, GetMessageResource("UserSetting"))
				Else
					m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
					GetOpenApiError()
					log("DeletePackageData", False, GetMessageResource("UserSetting"))
					Return False
				End If

				Return True
			Catch ex As Exception
				log("DeletePackageData", False, GetMessageResource("UserSetting"))
				Return False
			Finally
				executedCount = i
				If System.IO.File.Exists(sFileName) Then
					System.IO.File.Delete(sFileName)
				End If
			End Try

		End Function

		''' <summary>
		''' Counterpart of DeleteUserByPackageVLAN for adding users. Operation is Add, the CSV comes
		''' from MakeUserPackageDataVLAN, and the result table is filed under
		''' RegistUserAuthSettingMsg.
		''' </summary>
		Public Function WriteUserByPackageVLAN(ByVal _UserInfoCollection As CUserInfoCollection, ByRef executedCount As Integer) As Boolean
			If Not Me.isSupportUserVLAN() Then
				Return True
			End If
			If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
				Return True
			End If

			Dim strRes As String
			Dim strReq As String
			Dim retry As Integer = 0
			Dim interval As Integer = 1000
			Dim i As Integer = 0
			Dim result As Boolean = True
			Dim msgAppReqSetPackageData As New CAppReqSetPackageData
			' The attachment name prefix differs from the delete package's, and the file is
			' removed in the Finally block on every outcome.
			Dim SendAttachmentFileName As String = getAttachFileName("tmppkgu0")
			Dim hRegistUserResult As New Hashtable
			Dim hFile As New Hashtable

			Try
				With msgAppReqSetPackageData
					.OperatorInfo.AuthKey = m_AuthKey
					.LockKey = m_LockKey
					.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserAuth
					.ReportInfo.Enable = CReportInfo.EnableEnum.On
					.ReportInfo.Address = m_MyAddress
					.ReportInfo.PortNo = m_CurrentCallbackPort
					.Operation = CAppReqSetPackageData.OperationEnum.Add
					.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
					.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
					' Shares the m_FileID counter with the delete package, so a write that follows
					' a delete gets the next id.
					m_FileID += 1
					.FileID = m_FileID
				End With
				strReq = CXmlSerializeUtility.GetSerializedXml(msgAppReqSetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)
				CMessageUtility.MakeUserPackageDataVLAN(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, SendAttachmentFileName _
														, _UserInfoCollection, hRegistUserResult)

				myLogger.XmlLog("WriteUserByPackageVLAN_In", strReq)

				strRes = m_Req.Request("AppReqSetPackageData", retry, interval, strReq, SendAttachmentFileName, result)

				myLogger.XmlLog("WriteUserByPackageVLAN_Out", strRes)

				m_Response = strRes


				myLogger.log(SendAttachmentFileName, "WriteUserByPackage_AttachmentFile", "")
				hFile.Add("RegistUserAuthSettingMsg", hRegistUserResult)
				' As with the delete package, this entry is written before the ack check, whatever
				' the device answers.
				m_HashTableFileID.Item(m_FileID) = hFile
				If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
					log("SetPackageData", True, GetMessageResource("UserSetting"))
				Else
					m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
					GetOpenApiError()
					log("SetPackageData", False, GetMessageResource("UserSetting"))
					Return False
				End If

				'Return success
				Return True

			Catch ex As Exception
				log("SetPackageData", False, GetMessageResource("UserSetting"))
				Return False
			Finally
				executedCount = i
				' Removes the temporary CSV after success, rejection or exception alike.
				If System.IO.File.Exists(SendAttachmentFileName) Then
					System.IO.File.Delete(SendAttachmentFileName)
				End If
			End Try
		End Function

#End Region

#End Region

	End Class
End Namespace
