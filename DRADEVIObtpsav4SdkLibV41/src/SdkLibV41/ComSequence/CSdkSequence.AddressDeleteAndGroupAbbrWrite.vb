' Sends address-book delete and write requests to the device as hand-built Open API XML through
' m_Req.Request, and every request carries the shared m_AuthKey and m_LockKey. Per-item methods
' loop over a collection and raise NowExcutingStatus with an "i/n" counter. Bulk methods send a
' single request with AllItem true. A reply counts as success only when CMessageUtility.IsAck
' accepts it, and the raw reply is always kept in m_Response. On a non-ack the parsed fault goes
' into m_Fault before GetOpenApiError is called, and each method returns True without sending
' anything when its isSupport check fails. The package path writes a group CSV under a newly
' incremented m_FileID and records the written entries in m_HashTableFileID, while
' WriteStartByPackage sends a separate request with StartFlag On.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Document.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Setting
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.System
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.System.SshFtp
Imports DRADEVIO.bt.psa.v4.DataObjectV41.License
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Cabinet
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Logger
Imports System.Runtime.InteropServices

Imports ZC = DRADEVIO.bt.psa.v4.Utility.CZipUtility
Imports UI = DRADEVIO.bt.psa.v4.Utility.CUtility


Namespace SdkLibV41.ComSequence
	Partial Public MustInherit Class CSdkSequence

#Region "Member"

		'ファイルID
		'MFPのIPアドレス

#End Region

#Region "Event"
#End Region

		''' <summary>
		''' Deletes program keys with one request per key, each with AllItem false and that item's
		''' KeyNo. It stops at the first reply that is not an ack: the fault is stored in m_Fault
		''' and False is returned, but keys deleted earlier in the loop stay deleted on the device.
		''' An exception anywhere in the loop is logged with "Exception" as the subject and also
		''' gives False.
		''' </summary>
		Public Function DeleteProgramKey(ByVal pgList As CProgramKeyCollection) As Boolean
			If isSupportProgramKey() = False Then Return True

			Dim numOfLoop As Integer     '試行回数
			Dim timeOut As Integer = 1000
			Dim respXml As String
			Dim Result As Boolean = False
			Dim validAuth As Boolean = True
			Dim successKeyCount As Integer = 0
			Dim pgKey As CProgramKey
			Dim progressMsg As String
			Dim numResourceMsg As String
			progressMsg = CResourceUtility.GetResourceMessage("DeleteProgramKeyMsg")
			' The counter text is the resource message, then the 1-based index, then this suffix,
			' so with 5 keys the third status ends in "3/5".
			numResourceMsg = "/" & pgList.Count

			Try
				Dim reqXml As String
				For i As Integer = 0 To pgList.Count - 1
					RaiseEvent NowExcutingStatus(progressMsg & CStr(i + 1) & numResourceMsg)
					pgKey = pgList.Item(i)
					'AppReqDeleteProgramKey選択要素作成
					reqXml = String.Format("<AppReqDeleteProgramKey>" _
					 & "<RequestItem>ProgramKey</RequestItem>" _
					 & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
					 & "<LockKey>{1}</LockKey>" _
					 & "<AllItem>false</AllItem>" _
					 & "<KeyNo>{2}</KeyNo>" _
					 & "</AppReqDeleteProgramKey>",
					 m_AuthKey, m_LockKey, pgKey.KeyNo)

					myLogger.XmlLog("DeleteProgramKey_In", reqXml)
					' Unlike the other methods here, the retry argument is the literal 0. The
					' timeout is 1000 as in every method of this file.
					respXml = m_Req.Request("AppReqDeleteProgramKey", 0, timeOut, reqXml)
					myLogger.XmlLog("DeleteProgramKey_Out", respXml)
					' m_Response is overwritten on every pass, so after a False return it holds
					' the reply that failed, and after True it holds the last ack.
					m_Response = respXml
					If (CMessageUtility.IsAck(respXml, m_MessageNamespace)) Then
						successKeyCount += 1
						log("DeleteProgramKey", True, pgKey.KeyNo)
					Else
						' m_Fault is assigned before GetOpenApiError is called, and every method
						' in this file keeps that order.
						m_Fault = CMessageUtility.GetFault(respXml, m_MessageNamespace)
						GetOpenApiError()
						log("DeleteProgramKey", False, pgKey.KeyNo)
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
		''' 一括削除(Smime)
		''' </summary>
		''' <returns></returns>
		Public Function DeleteAbbrSmime(ByVal smimeDataList As CSMimeSettingList) As Boolean
			' Deletes the S/MIME setting of each listed address, keyed by its AddressType and
			' AddressNo. If abbreviations or S/MIME deletion are unsupported, or if the list is
			' Nothing or empty, the method returns True and no request is sent.
			If isSupportAbbr() = False Then Return True
			If isSupportDeleteSmime() = False Then Return True

			If smimeDataList Is Nothing Then Return True
			If smimeDataList.Count = 0 Then Return True

			Dim numOfLoop As Integer     '試行回数
			Dim timeOut As Integer = 1000
			Dim respXml As String
			Dim Result As Boolean = False
			Dim validAuth As Boolean = True
			Dim successKeyCount As Integer = 0

			Dim progressMsg As String = CResourceUtility.GetResourceMessage("DeleteSMimeMsg")
			Dim numResourceMsg As String = "/" & smimeDataList.Count
			Dim smimeData As CSMimeSetting
			Try

				Dim reqXml As String
				For i As Integer = 0 To smimeDataList.Count - 1
					RaiseEvent NowExcutingStatus(progressMsg & CStr(i + 1) & numResourceMsg)
					smimeData = smimeDataList.Item(i)
					' This passes the current m_ProgressValue unchanged, so the progress value
					' does not advance per item inside this loop.
					RaiseProgressEvent(Me.m_ProgressValue)

					reqXml = String.Format("<AppReqDeleteSMime>" _
					 & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
					 & "<LockKey>{1}</LockKey>" _
					 & "<AddressType>{2}</AddressType>" _
					 & "<AddressNo>{3}</AddressNo>" _
					 & "</AppReqDeleteSMime>",
					 m_AuthKey, m_LockKey, smimeData.AddressType, smimeData.AddressNo)

					myLogger.XmlLog("DeleteAbbrSmime_In", reqXml)
					respXml = m_Req.Request("AppReqDeleteSMime", numOfLoop, timeOut, reqXml)
					myLogger.XmlLog("DeleteAbbrSmime_Out", respXml)
					m_Response = respXml

					If (CMessageUtility.IsAck(respXml, m_MessageNamespace)) Then
						successKeyCount += 1
						log("Delete_SMIME", True, smimeData.AddressNo)
					Else
						m_Fault = CMessageUtility.GetFault(respXml, m_MessageNamespace)
						GetOpenApiError()
						log("Delete_SMIME", False, smimeData.AddressNo)
						Return False
					End If
				Next
				Return True
			Catch ex As Exception
				' Unlike the other methods here, this catch writes no log entry before returning
				' False.
				Return False
			Finally
				smimeData = Nothing
			End Try
		End Function

		''' <summary>
		''' 個別一括削除
		''' </summary>
		''' <returns></returns>
		Public Function DeleteAbbrAll() As Boolean
			' Clears every abbreviated address entry in one request: AllItem true and no item
			' number, in place of a loop over items.
			If isSupportAbbr() = False Then Return True

			Dim numOfLoop As Integer     '試行回数
			Dim timeOut As Integer = 1000
			Dim respXml As String

			Try
				Dim reqXml As String
				reqXml = String.Format("<AppReqDeleteAbbr>" _
				& "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
				& "<LockKey>{1}</LockKey>" _
				& "<AllItem>true</AllItem>" _
				& "</AppReqDeleteAbbr>",
				m_AuthKey, m_LockKey)

				myLogger.XmlLog("DeleteAbbrAll_In", reqXml)
				respXml = m_Req.Request("AppReqDeleteAbbr", numOfLoop, timeOut, reqXml)
				myLogger.XmlLog("DeleteAbbrAll_Out", respXml)
				m_Response = respXml

				If (CMessageUtility.IsAck(respXml, m_MessageNamespace)) Then
					log("DeleteAbbrAll", True)
				Else
					m_Fault = CMessageUtility.GetFault(respXml, m_MessageNamespace)
					GetOpenApiError()
					log("DeleteAbbrAll", False)
					Return False
				End If
				Return True

			Catch ex As Exception
				log("DeleteAbbrAll", False)
				Return False
			End Try
		End Function

		''' <summary>
		''' グループ別一括削除
		''' </summary>
		''' <returns></returns>
		Public Function DeleteGroupAbbrAll() As Boolean
			' This is the group-address counterpart of DeleteAbbrAll: one AppReqDeleteGroupAbbr
			' with AllItem true, returning True on ack and False on a fault or exception.
			If isSupportGroupAbbr() = False Then Return True

			Dim numOfLoop As Integer     '試行回数
			Dim timeOut As Integer = 1000
			Dim respXml As String

			Try
				Dim reqXml As String
				reqXml = String.Format("<AppReqDeleteGroupAbbr>" _
				& "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
				& "<LockKey>{1}</LockKey>" _
				& "<AllItem>true</AllItem>" _
				& "</AppReqDeleteGroupAbbr>",
				m_AuthKey, m_LockKey)

				myLogger.XmlLog("DeleteGroupAbbrAll_In", reqXml)
				respXml = m_Req.Request("AppReqDeleteGroupAbbr", numOfLoop, timeOut, reqXml)
				myLogger.XmlLog("DeleteGroupAbbrAll_Out", respXml)
				m_Response = respXml

				If (CMessageUtility.IsAck(respXml, m_MessageNamespace)) Then
					log("DeleteGroupAbbrAll", True)
				Else
					m_Fault = CMessageUtility.GetFault(respXml, m_MessageNamespace)
					GetOpenApiError()
					log("DeleteGroupAbbrAll", False)
					Return False
				End If
				Return True

			Catch ex As Exception
				log("DeleteGroupAbbrAll", False)
				Return False
			End Try
		End Function

		''' <summary>
		''' 一括削除(プログラムキー)
		''' </summary>
		''' <returns></returns>
		Public Function DeleteProgramKeyAll() As Boolean
			' This is the bulk form of DeleteProgramKey. It uses the same request type and
			' RequestItem, but sends AllItem true and no KeyNo, so all keys go in one call.
			If isSupportProgramKey() = False Then Return True

			Dim numOfLoop As Integer     '試行回数
			Dim timeOut As Integer = 1000
			Dim respXml As String

			Try
				Dim reqXml As String
				reqXml = String.Format("<AppReqDeleteProgramKey>" _
				& "<RequestItem>ProgramKey</RequestItem>" _
				& "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
				& "<LockKey>{1}</LockKey>" _
				& "<AllItem>true</AllItem>" _
				& "</AppReqDeleteProgramKey>",
				m_AuthKey, m_LockKey)

				myLogger.XmlLog("DeleteProgramKeyAll_In", reqXml)
				respXml = m_Req.Request("AppReqDeleteProgramKey", numOfLoop, timeOut, reqXml)
				myLogger.XmlLog("DeleteProgramKeyAll_Out", respXml)
				m_Response = respXml

				If (CMessageUtility.IsAck(respXml, m_MessageNamespace)) Then
					log("DeleteProgramKeyAll", True)
				Else
					m_Fault = CMessageUtility.GetFault(respXml, m_MessageNamespace)
					GetOpenApiError()
					log("DeleteProgramKeyAll", False)
					Return False
				End If
				Return True

			Catch ex As Exception
				log("DeleteProgramKeyAll", False)
				Return False
			End Try
		End Function

		''' <summary>
		''' グループ別電話帳内容を書き込み（更新用）
		''' </summary>
		''' <returns></returns>
		Public Function WriteGroupAbbrForUpdate(ByVal grpList As CGroupAbbrCollection) As Boolean
			' Sends selected group entries as AppReqSetGroupAbbr. Unlike RegistGroupAbbr, a
			' rejected entry is only logged and the loop continues. The method therefore returns
			' True even when some entries fail; only an exception gives False.
			If isSupportGroupAbbr() = False Then Return True

			Dim numOfLoop As Integer     '試行回数
			Dim timeOut As Integer = 1000
			Dim reqXml As String
			Dim respXml As String
			Dim Result As Boolean = False
			Dim Overwrite As Boolean = True

			Dim grpData As CGroupAbbr
			Dim grpMSG As String = ""
			Dim successGrpNum As Integer = 0        '成功数
			Dim faultGrpNum As Integer = 0          '失敗数

			Try

				For i As Integer = 0 To grpList.Count - 1
					grpData = grpList.Item(i)
					'// Genericには削除ステータスがない
					If (CInt(grpData.EditFlag) = CEnumDefine.EEditFlag.Deleted) Then
						faultGrpNum += 1
						grpMSG = grpMSG.Replace("<SendGroup />", "")
						' The group XML for this entry comes from CMessageUtility and goes
						' unescaped into slot {4}. Auto and OverWrite are written with
						' ToString().ToLower() because Boolean.ToString gives "False"/"True", so
						' Result and Overwrite become "false" and "true".
						grpMSG = CMessageUtility.GetGroupAbbrMessage(grpData, m_MessageNamespace)
						'送信メッセージ作成
						reqXml = String.Format("<AppReqSetGroupAbbr>" _
												  & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
												  & "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" _
												  & "<LockKey>{3}</LockKey>" _
												  & "{4}" _
												  & "</AppReqSetGroupAbbr>",
												  m_AuthKey,
												  Result.ToString().ToLower(),
												  Overwrite.ToString().ToLower(),
												  m_LockKey,
												  grpMSG)

						'送受信
						myLogger.XmlLog("WriteGroupAbbrForUpdate_In", reqXml)
						respXml = m_Req.Request("AppReqSetGroupAbbr", numOfLoop, timeOut, reqXml)
						myLogger.XmlLog("WriteGroupAbbrForUpdate_Out", respXml)
						m_Response = respXml

						If (CMessageUtility.IsAck(respXml, m_MessageNamespace)) Then
							successGrpNum += 1
							log("RegistGroupAbbr", True, grpData.Name)
						Else
							'失敗時はファイルIDも返らない
							Dim errDetail As String = ""
							' Fault parsing has its own Try so that a reply it cannot parse does
							' not end the loop. If it throws, m_Fault keeps whatever it held
							' before.
							Try
								m_Fault = CMessageUtility.GetFault(respXml, m_MessageNamespace)
								GetOpenApiError()
							Catch excpt As Exception
								'Fault取得が失敗
							End Try
							If (m_Fault IsNot Nothing) Then errDetail = m_Fault.detail.Result.ErrorDetails
							log("RegistGroupAbbr", False, grpData.Name)
						End If

					End If
				Next

				Return True

			Catch ex As Exception
				Return False
			Finally
				grpData = Nothing
			End Try
		End Function

		''' <summary>
		''' グループ別電話帳内容を書き込み（追加用）
		''' </summary>
		''' <returns></returns>
		Public Function RegistGroupAbbr(ByVal grpList As CGroupAbbrCollection) As Boolean
			' Writes every group entry in the list with the same request as the update path. It
			' stops with False at the first rejected entry, and entries written before that stay
			' on the device.
			If isSupportGroupAbbr() = False Then Return True

			Dim numOfLoop As Integer     '試行回数
			Dim timeOut As Integer = 1000
			Dim reqXml As String
			Dim respXml As String
			Dim Result As Boolean = False
			Dim Overwrite As Boolean = True

			Dim grpData As CGroupAbbr
			Dim grpMSG As String
			Dim successGrpNum As Integer = 0        '成功数
			Dim failGrpNum As Integer = 0           '失敗数

			Dim progressMsg As String
			Dim numResourceMsg As String
			progressMsg = CResourceUtility.GetResourceMessage("SetGroupAbbrMsg")
			' With 12 groups the status for the first entry ends in "1/12".
			numResourceMsg = "/" & grpList.Count

			Try

				For i As Integer = 0 To grpList.Count - 1
					RaiseEvent NowExcutingStatus(progressMsg & CStr(i + 1) & numResourceMsg)
					grpData = grpList.Item(i)
					failGrpNum += 1

					'送信メッセージ作成
					grpMSG = CMessageUtility.GetGroupAbbrMessage(grpData, m_MessageNamespace)
					reqXml = String.Format("<AppReqSetGroupAbbr>" _
											  & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
											  & "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" _
											  & "<LockKey>{3}</LockKey>" _
											  & "{4}" _
											  & "</AppReqSetGroupAbbr>",
											  m_AuthKey,
											  Result.ToString().ToLower(),
											  Overwrite.ToString().ToLower(),
											  m_LockKey,
											  grpMSG)

					'送受信
					myLogger.XmlLog("RegistGroupAbbr_In", reqXml)
					respXml = m_Req.Request("AppReqSetGroupAbbr", numOfLoop, timeOut, reqXml)
					myLogger.XmlLog("RegistGroupAbbr_Out", respXml)
					m_Response = respXml

					If (CMessageUtility.IsAck(respXml, m_MessageNamespace)) Then
						successGrpNum += 1
						log("RegistGroupAbbr", True, grpData.Name)
					Else
						'失敗時はファイルIDも返らない
						Dim errDetail As String = ""
						' If the fault cannot be parsed, m_Fault keeps its earlier value, and the
						' method still returns False below.
						Try
							m_Fault = CMessageUtility.GetFault(respXml, m_MessageNamespace)
							GetOpenApiError()
						Catch excpt As Exception
							'Fault取得が失敗
						End Try
						If (m_Fault IsNot Nothing) Then errDetail = m_Fault.detail.Result.ErrorDetails
						log("RegistGroupAbbr", False, grpData.Name)
						Return False
					End If

				Next

				Return True

			Catch ex As Exception
				Return False
			Finally
				grpData = Nothing
			End Try
		End Function

		''' <summary>
		''' グループ別電話帳内容(パッケージデータ)を書き込み
		''' </summary>
		''' <returns></returns>
		Public Function WriteGroupAbbrByPackage() As Boolean
			' Uploads the target device's whole group collection as one CSV package attachment, in
			' place of one request per group. The package XML is serialized from a
			' CAppReqSetPackageData object; it is not built by hand.
			If isSupportGroupAbbr() = False Then Return True

			Dim pack As New Message.CAppReqSetPackageData

			Dim numOfLoop As Integer     '試行回数
			Dim timeOut As Integer = 1000
			Dim reqXml As String
			Dim respXml As String
			Dim successGrpNum As Integer = 0        '成功数
			Dim failGrpNum As Integer = 0           '失敗数

			Dim Result As Boolean = True
			Dim tempFileName As String = getAttachFileName("tmppkgg0")
			Dim tmpList As New Hashtable
			Dim resultHash As New Hashtable
			Try

				pack.OperatorInfo.AuthKey = m_AuthKey
				pack.LockKey = m_LockKey
				pack.RequestItem = Message.CAppReqSetPackageData.RequestItemEnum.GroupAbbr
				' ReportInfo is turned on with this host's address and current callback port, so
				' the device is given a return address for reporting on this package.
				pack.ReportInfo.Enable = Message.CReportInfo.EnableEnum.[On]
				pack.ReportInfo.Address = m_MyAddress
				pack.ReportInfo.PortNo = Me.m_CurrentCallbackPort
				pack.Operation = Message.CAppReqSetPackageData.OperationEnum.Add
				pack.FileFormat = Message.CAppReqSetPackageData.FileFormatEnum.Csv
				' StartFlag Off marks this request as data only. WriteStartByPackage sends the
				' matching request with StartFlag On.
				pack.StartFlag = Message.CAppReqSetPackageData.StartFlagEnum.Off
				' The counter is raised before use, so each package gets a new file ID. It stays
				' raised even when the method returns early below without sending.
				m_FileID += 1
				pack.FileID = m_FileID

				'送信メッセージ作成
				reqXml = CXmlSerializeUtility.GetSerializedXml(pack, GetType(Message.CAppReqSetPackageData), m_MessageNamespace)

				'// メッセージ作成
				'// CMessageUtility.PackageMsgHead is not used.  => XMLテンプレートに直書きしてる
				CMessageUtility.MakeGroupAbbrPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, tempFileName, m_targetDevice.DeviceData.Address.GroupAbbrCollection, tmpList)
				If (tmpList Is Nothing OrElse tmpList.Count = 0) Then
					'出力対象となる宛先が存在しなかった場合はデータの作成を行わない
					Return True
				End If

				'送受信
				myLogger.XmlLog("WriteGroupAbbrByPackage_In", reqXml)
				' The temp file is sent as the attachment of this request. Result is passed along
				' with it.
				respXml = m_Req.Request("AppReqSetPackageData", numOfLoop, timeOut, reqXml, tempFileName, Result)
				myLogger.XmlLog("WriteGroupAbbrByPackage_Out", respXml)
				m_Response = respXml

				myLogger.log(tempFileName, "WriteGroupAbbrByPackage_AttachmentFile", "")

				'ハッシュ登録
				resultHash.Add("SetGroupAbbrMsg", tmpList)
				m_HashTableFileID.Item(m_FileID) = resultHash

				If (CMessageUtility.IsAck(respXml, m_MessageNamespace)) Then
					log("SetPackageData", True, GetMessageResource("GroupAbbr"))
				Else
					m_Fault = CMessageUtility.GetFault(respXml, m_MessageNamespace)
					GetOpenApiError()
					log("SetPackageData", False, GetMessageResource("GroupAbbr"))
					Return False
				End If

				Return True
			Catch ex As Exception
				Return False
			Finally
				' The temp CSV is removed on every exit path, including the early True return and
				' exceptions.
				If System.IO.File.Exists(tempFileName) Then
					System.IO.File.Delete(tempFileName)
				End If
			End Try
		End Function

		''' <summary>
		''' Sends the package request with StartFlag On. Unlike WriteGroupAbbrByPackage, it uses the
		''' fixed FILEID_LAST, not a new m_FileID, and records nothing in m_HashTableFileID.
		''' </summary>
		Public Function WriteStartByPackage() As Boolean

			Dim pack As New Message.CAppReqSetPackageData

			Dim numOfLoop As Integer     '試行回数
			Dim timeOut As Integer = 1000
			Dim reqXml As String
			Dim respXml As String
			Dim successGrpNum As Integer = 0        '成功数
			Dim failGrpNum As Integer = 0           '失敗数

			Dim Result As Boolean = True
			Dim tempFileName As String = getAttachFileName("tmppkgs0")

			Dim startMsg As String = CResourceUtility.GetResourceMessage("SetPackageDataStartWrite")

			Dim grpHash As Hashtable = Nothing
			Try

				pack.OperatorInfo.AuthKey = m_AuthKey
				pack.LockKey = m_LockKey
				pack.RequestItem = Message.CAppReqSetPackageData.RequestItemEnum.GroupAbbr
				pack.ReportInfo.Enable = Message.CReportInfo.EnableEnum.[On]
				pack.ReportInfo.Address = m_MyAddress
				pack.ReportInfo.PortNo = Me.m_CurrentCallbackPort
				pack.Operation = Message.CAppReqSetPackageData.OperationEnum.Add
				pack.FileFormat = Message.CAppReqSetPackageData.FileFormatEnum.Csv
				pack.StartFlag = Message.CAppReqSetPackageData.StartFlagEnum.On
				pack.FileID = FILEID_LAST

				'送信メッセージ作成
				reqXml = CXmlSerializeUtility.GetSerializedXml(pack, GetType(Message.CAppReqSetPackageData), m_MessageNamespace)
				' The attachment is built from a new, empty CGroupAbbrCollection, not from the
				' device's groups, so this request carries no group entries of its own.
				CMessageUtility.MakeGroupAbbrPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, tempFileName, New CGroupAbbrCollection, grpHash)

				'送受信
				RaiseEvent NowExcutingStatus(startMsg)
				myLogger.XmlLog("WriteStartByPackage_In", reqXml)
				respXml = m_Req.Request("AppReqSetPackageData", numOfLoop, timeOut, reqXml, tempFileName, Result)
				myLogger.XmlLog("WriteStartByPackage_Out", respXml)
				m_Response = respXml

				myLogger.log(tempFileName, "WriteStartByPackage_AttachmentFile", "")

				If (CMessageUtility.IsAck(respXml, m_MessageNamespace)) Then
					log("SetPackageDataStartWrite", True)
				Else
					m_Fault = CMessageUtility.GetFault(respXml, m_MessageNamespace)
					GetOpenApiError()
					log("SetPackageDataStartWrite", False)
					Return False
				End If

				Return True
			Catch ex As Exception
				Return False
			Finally
				If System.IO.File.Exists(tempFileName) Then
					System.IO.File.Delete(tempFileName)
				End If
			End Try
		End Function

		''' <summary>
		''' プログラムキー内容を書き込む
		''' </summary>
		''' <returns></returns>
		Public Function RegistProgramKey(ByVal pgList As CProgramKeyCollection) As Boolean
			' Writes each program key with one AppReqSetProgramKey, using the per-key XML from
			' CMessageUtility as slot {4}. It returns True without sending when program keys are
			' unsupported. At the first rejected key it returns False, and keys written before it
			' stay on the device.
			If isSupportProgramKey() = False Then Return True

			Dim numOfLoop As Integer     '試行回数
			Dim timeOut As Integer = 1000
			Dim reqXml As String
			Dim respXml As String
			' Result is sent as the Auto value: each key is written to its own number (an edited
			' key overwrites itself), as group writes do. OverWrite is true in both cases.
			Dim Result As Boolean = False
			Dim Overwrite As Boolean = True

			Dim pgData As CProgramKey
			Dim numAfterImport As Integer = 0       'MFPへの反映個数
			Dim successPgNum As Integer = 0         '成功数
			Dim failPgNum As Integer = 0            '失敗数

			Dim progressMsg As String
			Dim numResourceMsg As String
			progressMsg = CResourceUtility.GetResourceMessage("SetProgramKeyMsg")
			numResourceMsg = "/" & pgList.Count

			Try

				For i As Integer = 0 To pgList.Count - 1
					RaiseEvent NowExcutingStatus(progressMsg & CStr(i + 1) & numResourceMsg)
					pgData = pgList.Item(i)
					failPgNum += 1
					'送信メッセージ作成
					Dim pgMsg As String = CMessageUtility.GetProgramKeyMessage(pgData, m_MessageNamespace)
					reqXml = String.Format("<AppReqSetProgramKey>" _
											  & "<RequestItem>ProgramKey</RequestItem>" _
											  & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
											  & "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" _
											  & "<LockKey>{3}</LockKey>" _
											  & "{4}" _
											  & "</AppReqSetProgramKey>",
											  m_AuthKey,
											  Result.ToString().ToLower(),
											  Overwrite.ToString().ToLower(),
											  m_LockKey,
											  pgMsg)

					'送受信
					myLogger.XmlLog("RegistProgramKey_In", reqXml)
					respXml = m_Req.Request("AppReqSetProgramKey", numOfLoop, timeOut, reqXml)
					myLogger.XmlLog("RegistProgramKey_Out", respXml)
					m_Response = respXml

					If (CMessageUtility.IsAck(respXml, m_MessageNamespace)) Then
						successPgNum += 1
						log("RegistProgramKey", True, pgData.Name)
					Else
						'失敗時はファイルIDも返らない
						Dim errDetail As String = ""
						Try
							m_Fault = CMessageUtility.GetFault(respXml, m_MessageNamespace)
							GetOpenApiError()
						Catch excpt As Exception
							'Fault取得が失敗
						End Try
						If (m_Fault IsNot Nothing) Then errDetail = m_Fault.detail.Result.ErrorDetails
						log("RegistProgramKey", False, pgData.Name)
						Return False
					End If
				Next

				Return True

			Catch ex As Exception
				' Exceptions are logged with "Exception" as the subject, since the key that was
				' being sent is not passed to the log.
				log("RegistProgramKey", False, "Exception")
				Return False
			Finally
				pgData = Nothing
			End Try
		End Function

	End Class
End Namespace
