' Writes and deletes track settings and address book entries (abbr entries) on the target device
' by sending XML requests through m_Req.Request and checking each reply with
' CMessageUtility.IsAck. The per-entry methods build one request per item with String.Format and
' stop at the first rejected reply. The package methods instead serialize a CAppReqSetPackageData
' header and send it with a CSV attachment file built from the whole collection, then delete that
' file. All methods share the session's m_AuthKey and m_LockKey and leave the last reply in
' m_Response and any parsed fault in m_Fault. Each method returns True without sending anything
' when the device does not support the feature.
Imports System
Imports System.IO
Imports System.Linq
Imports System.Text.RegularExpressions
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Device
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Namespace SdkLibV71.ComSequence
	Partial Public MustInherit Class CSdkSequence

#Region "Protected Member Variables"

#End Region

		''' <summary>
		''' Sends one AppReqSetTrackSetting request for each entry flagged Appended, asking the
		''' device to create a new track (Auto true, OverWrite false). It returns True for an
		''' unsupported device or a null or empty collection. It returns False on the first rejected
		''' reply or on any exception, and entries sent before that point stay written on the
		''' device.
		''' </summary>
		Public Function WriteTrackSettingForAppend( _
	ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

			' A device without track support counts as success, so callers can run the whole write
			' sequence without checking support first.
			If isSupportTrack() = False Then
				Return True
			End If
			If _TrackInfoCollection Is Nothing Then
				Return True
			End If
			If _TrackInfoCollection.Count = 0 Then
				Return True
			End If

			' In password-only track mode, the logs identify an entry by TrackID; otherwise they
			' use TrackName.
			Dim modeIsTrackPassword As Boolean = Me.isTrackTypePasswordOnly()

			Dim nowProgress As String
			Dim strRes As String
			Dim loop1 As Integer = 0
			Const timeout As Integer = 1000
			' Boolean.ToString gives "True"/"False", so ToLower is applied when formatting to
			' produce the "true"/"false" text placed in the XML.
			Dim autoCreate As Boolean = True
			Dim overWrite As Boolean = False

			Dim tmpTrackInfo As CTrackInfo
			Dim strVal As String
			Dim SuccessCount As Integer = 0
			Dim progPhase As String = CResourceUtility.GetResourceMessage("SetTrackSettingAppendMsg")
			' The progress text is the resource prefix, then i + 1, then this suffix. With 10
			' entries and i = 2 it reads prefix & "3/10".
			Dim progPhaseNum As String = "/" & _TrackInfoCollection.Count
			Try
				Dim i As Integer
				For i = 0 To _TrackInfoCollection.Count - 1

					tmpTrackInfo = _TrackInfoCollection(i)

					' Only entries flagged Appended are sent. The progress text still uses the index
					' over the whole collection, so numbers can skip, e.g. "3/10" followed by
					' "7/10".
					If tmpTrackInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then

						RaiseEvent NowExcutingStatus(progPhase & (i + 1) & progPhaseNum)

						' TrackID "0" is set on the caller's own object before serializing, with
						' Auto create on, so the device creates a new track. The change remains
						' after the call, and in password-only mode both success and failure logs
						' record "0".
						tmpTrackInfo.TrackSetting.TrackID = "0"
						strVal = CMessageUtility.GetTrackSettingMessage(tmpTrackInfo.TrackSetting, m_MessageNamespace)

						nowProgress = String.Format("<AppReqSetTrackSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetTrackSetting>", _
						 m_AuthKey, autoCreate.ToString().ToLower(), overWrite.ToString().ToLower(), m_LockKey, strVal)

						' Only the request is masked before logging; the reply is logged unmasked.
						myLogger.XmlLog("WriteTrackSettingForAppend_In", MaskKeysForLog(nowProgress))
						strRes = m_Req.Request("AppReqSetTrackSetting", loop1, timeout, nowProgress)
						myLogger.XmlLog("WriteTrackSettingForAppend_Out", strRes)
						' Holds the most recent reply so callers can inspect it after the method
						' returns, including after a failure.
						m_Response = strRes

						If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
							SuccessCount += 1
							If modeIsTrackPassword Then
								log("RegistTrackSetting", True, tmpTrackInfo.TrackSetting.TrackID)
							Else
								log("RegistTrackSetting", True, tmpTrackInfo.TrackSetting.TrackName)
							End If
						Else
							' Fault parsing is wrapped in its own empty Catch, so a reply that
							' cannot be parsed still reaches the failure log and returns False
							' instead of falling to the outer handler. If GetFault throws, m_Fault
							' keeps whatever value it held before.
							Try
								m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
								GetOpenApiError()
							Catch ex As Exception
							End Try
							If m_Fault IsNot Nothing Then
								Dim errorDetails = m_Fault.detail.Result.ErrorDetails
							End If

							If modeIsTrackPassword Then
								log("RegistTrackSetting", False, tmpTrackInfo.TrackSetting.TrackID)
							Else
								log("RegistTrackSetting", False, tmpTrackInfo.TrackSetting.TrackName)
							End If

							' Processing stops at the first rejected entry; later Appended entries
							' are not sent.
							Return False
						End If
					End If
				Next
				Return True
			Catch ex As Exception
				log("RegistTrackSetting", False, "Exception")
				Return False
			End Try
		End Function

		''' <summary>
		''' Sends every track entry in one AppReqSetPackageData request (item Track, operation Add,
		''' CSV format, StartFlag Off). ReportInfo enables reporting to this client's address and
		''' callback port. The entries go in an attachment file built by MakeTrackPackageData. The
		''' Finally block sets executedCount and removes the temporary file on every exit path.
		''' </summary>
		Public Function WriteTrackByPackage(ByVal _TrackInfoCollection As CTrackInfoCollection, ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
			If isSupportTrack() = False Then
				Return True
			End If
			If _TrackInfoCollection Is Nothing Then
				Return True
			End If

			If _TrackInfoCollection.Count = 0 Then
				Return True
			End If

			Dim strRes As String
			Dim strReq As String
			Dim loop1 As Integer = 0
			Const timeout As Integer = 1000
			Dim successCount As Integer = 0
			Dim isRes1stLineProgress As Boolean = True
			Dim _objAppReqSetPackageData As New CAppReqSetPackageData
			' The temporary attachment path is deleted in Finally whether the request succeeds, is
			' rejected or throws.
			Dim attachFileName As String = getAttachFileName("tmppkgt0")
			Dim objCAbbr As New Hashtable()
			Dim forSuccessEventHash As New Hashtable()
			Try
				' SetPackageData 要求の作成
				_objAppReqSetPackageData.OperatorInfo.AuthKey = m_AuthKey
				_objAppReqSetPackageData.LockKey = m_LockKey
				_objAppReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.Track
				_objAppReqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
				_objAppReqSetPackageData.ReportInfo.Address = m_MyAddress
				_objAppReqSetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
				_objAppReqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
				_objAppReqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
				_objAppReqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
				' m_FileID is shared with WriteAbbrByPackage and is incremented before use, so
				' each package request in the session carries a new ID.
				m_FileID += 1
				_objAppReqSetPackageData.FileID = m_FileID

				' 設定要求XML文字列の取得
				strReq = CXmlSerializeUtility.GetSerializedXml(_objAppReqSetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)
				'【AppReqSetPackage】添付ファイルの作成
				CMessageUtility.MakeTrackPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, attachFileName, _TrackInfoCollection, objCAbbr)
				' The hashtable passed to MakeTrackPackageData is stored under the
				' SetTrackSettingAppendMsg key. That entry is then filed in m_HashTableFileID
				' under this request's file ID. Here it is stored before the request is sent, so
				' it exists even when the device rejects the package.
				forSuccessEventHash.Add("SetTrackSettingAppendMsg", objCAbbr)
				m_HashTableFileID(m_FileID) = forSuccessEventHash
				' XMLログ書き込み
				myLogger.XmlLog("WriteTrackByPackage_In", MaskKeysForLog(strReq))
				' 設定要求実施
				strRes = m_Req.Request("AppReqSetPackageData", loop1, timeout, strReq, attachFileName, isRes1stLineProgress)
				' XMLログ書き込み
				myLogger.XmlLog("WriteTrackByPackage_Out", strRes)
				m_Response = strRes
				' The attachment file name is logged before Finally deletes the file.
				myLogger.log(attachFileName, "WriteTrackByPackage_AttachmentFile", "")

				If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
					log("SetPackageData", True, GetMessageResource("TrackSetting"))
				Else
					' Unlike the per-entry methods, GetFault is not guarded here. If it throws,
					' the outer Catch returns False without writing the failure log.
					m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
					GetOpenApiError()
					log("SetPackageData", False, GetMessageResource("TrackSetting"))
					Return False
				End If
				Return True
			Catch ex As Exception
				Return False
			Finally
				executedCount = successCount
				' File.Delete is not wrapped here, so an I/O error while deleting propagates out
				' of Finally to the caller.
				If File.Exists(attachFileName) Then
					File.Delete(attachFileName)
				End If
			End Try
		End Function

		''' <summary>
		''' トラック登録削除
		''' </summary>
		Public Function DeleteTrack(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

			' Deletes tracks one request at a time with AllItem false, taking TrackID and
			' BoxOperation from each entry. An empty collection sends nothing and returns True.
			' The first rejected reply stops the loop and returns False.
			If isSupportTrack() = False Then
				Return True
			End If

			Dim strRes As String
			Dim strReq As String
			Dim loop1 As Integer = 0
			Const timeout As Integer = 1000
			Dim tmpTrackInfo As CTrackInfo
			Dim progPhase As String = CResourceUtility.GetResourceMessage("DeleteTrackMsg")
			Dim progPhaseNum As String = "/" & _TrackInfoCollection.Count
			Try
				Dim i As Integer
				For i = 0 To _TrackInfoCollection.Count - 1
					' The progress text counts every entry in the collection, because each one is
					' sent.
					RaiseEvent NowExcutingStatus(progPhase & (i + 1) & progPhaseNum)
					tmpTrackInfo = _TrackInfoCollection(i)
					strReq = String.Format("<AppReqDeleteTrack><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><TrackID>{2}</TrackID><BoxOperation>{3}</BoxOperation></AppReqDeleteTrack>", _
					 m_AuthKey, m_LockKey, tmpTrackInfo.TrackSetting.TrackID, tmpTrackInfo.TrackSetting.BoxOperation)

					myLogger.XmlLog("DeleteTrack_In", MaskKeysForLog(strReq))
					strRes = m_Req.Request("AppReqDeleteTrack", loop1, timeout, strReq)
					myLogger.XmlLog("DeleteTrack_Out", strRes)
					m_Response = strRes

					If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
						log("DeleteTrack", True, tmpTrackInfo.TrackSetting.TrackName)
					Else
						m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
						GetOpenApiError()
						log("DeleteTrack", False, tmpTrackInfo.TrackSetting.TrackName)
						' Tracks deleted before the rejected one stay deleted.
						Return False
					End If
				Next
				Return True
			Catch ex As Exception
				log("DeleteTrack", False, "Exception")
				Return False
			End Try
		End Function

		''' <summary>
		''' トラック全件削除
		''' </summary>
		Public Function DeleteTrackAll(Optional ByVal IsDeleteBox As Boolean = False) As Boolean

			' Deletes all tracks with one AllItem true request that carries no TrackID.
			If isSupportTrack() = False Then
				Return True
			End If

			Dim strRes As String
			Dim strReq As String
			Dim loop1 As Integer = 0
			Const timeout As Integer = 1000
			Try
				' The two requests differ only in BoxOperation: "Delete" when IsDeleteBox is True,
				' "Public" otherwise.
				If IsDeleteBox = True Then
					strReq = String.Format("<AppReqDeleteTrack><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem><BoxOperation>{2}</BoxOperation></AppReqDeleteTrack>", _
					 m_AuthKey, m_LockKey, "Delete")
				Else
					strReq = String.Format("<AppReqDeleteTrack><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem><BoxOperation>{2}</BoxOperation></AppReqDeleteTrack>", _
					 m_AuthKey, m_LockKey, "Public")
				End If

				myLogger.XmlLog("DeleteTrackAll_In", MaskKeysForLog(strReq))
				strRes = m_Req.Request("AppReqDeleteTrack", loop1, timeout, strReq)
				myLogger.XmlLog("DeleteTrackAll_Out", strRes)
				m_Response = strRes

				If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
					log("DeleteTrackAll", True)
				Else
					m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
					GetOpenApiError()
					log("DeleteTrackAll", False)
					Return False
				End If
				Return True

			Catch ex As Exception
				' Exceptions are logged with the same DeleteTrackAll key as a rejected reply, so
				' the log does not distinguish the two.
				log("DeleteTrackAll", False)
				Return False
			End Try
		End Function

		''' <summary>
		''' アドレス帳登録
		''' </summary>
		Public Function RegistAbbr(ByVal abbrList As CAbbrCollection, ByRef bActiveJobChk As Boolean) As Boolean

			' Sends one AppReqSetAbbrList request per entry with Auto false and OverWrite true,
			' writing each entry to its existing AbbrNo. Entries marked as failed during job
			' execution on the device copy are skipped. bActiveJobChk is passed ByRef but only
			' read.
			If isSupportAbbr() = False Then
				Return True
			End If

			Dim strRes As String
			Dim strReq As String
			Dim loop1 As Integer = 0
			Const timeout As Integer = 1000
			Dim autoCreate As Boolean = False
			Dim overWrite As Boolean = True

			Dim tmpAbbr As CAbbr
			Dim strVal As String

			Dim SuccessCount As Integer = 0
			Dim progCount As Integer = 0
			Dim progPhase As String = CResourceUtility.GetResourceMessage("SetAbbrMsg")
			' Progress numbering covers all entries, including those skipped because of the
			' write-failed flag.
			Dim progPhaseNum As String = "/" & abbrList.Count
			Try
				Dim i As Integer
				For i = 0 To abbrList.Count - 1
					RaiseEvent NowExcutingStatus(progPhase & (i + 1) & progPhaseNum)
					tmpAbbr = abbrList(i)

					' progCount is incremented before the skip check, so skipped entries still
					' count toward the pause every 20 entries.
					progCount += 1
					' The flag is copied from the first device entry with the same AbbrNo. If none
					' matches, the entry keeps its own flag value.
					For j As Integer = 0 To m_targetDevice.DeviceData.Address.AbbrCollection.Count - 1
						If m_targetDevice.DeviceData.Address.AbbrCollection(j).AbbrNo = tmpAbbr.AbbrNo Then
							tmpAbbr.IsWriteFailDuringJobExecution = m_targetDevice.DeviceData.Address.AbbrCollection(j).IsWriteFailDuringJobExecution
							Exit For
						End If
					Next
					If tmpAbbr.IsWriteFailDuringJobExecution = False Then

						' Pauses 700 ms before sending when progCount reaches a multiple of 20.
						' For example, the 20th and 40th entries each wait before their request.
						If progCount Mod 20 = 0 Then
							System.Threading.Thread.Sleep(700)
						End If
						strVal = CMessageUtility.GetAbbrMessageForMaintenanceAppend(tmpAbbr, m_MessageNamespace)
						' With active-job checking, the request carries ActiveJobCheck true in
						' place of LockKey. Otherwise it carries the session's LockKey. ArraySize
						' is always 1 because each request holds a single entry.
						If bActiveJobChk = True Then
							strReq = String.Format("<AppReqSetAbbrList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><ActiveJobCheck>{3}</ActiveJobCheck><AbbrList><ArraySize>{4}</ArraySize>{5}</AbbrList></AppReqSetAbbrList>", _
							 m_AuthKey, autoCreate.ToString().ToLower(), overWrite.ToString().ToLower(), "true", 1, strVal)
						Else
							strReq = String.Format("<AppReqSetAbbrList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey><AbbrList><ArraySize>{4}</ArraySize>{5}</AbbrList></AppReqSetAbbrList>", _
							 m_AuthKey, autoCreate.ToString().ToLower(), overWrite.ToString().ToLower(), m_LockKey, 1, strVal)
						End If


						myLogger.XmlLog("RegistAbbr_In", MaskKeysForLog(strReq))
						strRes = m_Req.Request("AppReqSetAbbrList", loop1, timeout, strReq)
						myLogger.XmlLog("RegistAbbr_Out", strRes)
						m_Response = strRes

						If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
							SuccessCount += 1
							log("RegistAbbr", True, tmpAbbr.Name)
							CMessageUtility.GetFailedAbbrForAll(strRes, m_MessageNamespace, m_targetDevice.DeviceData.Address.AbbrCollection)
						Else
							Try
								m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
								GetOpenApiError()
							Catch ex As Exception
							End Try
							If m_Fault IsNot Nothing Then
								Dim errorDetails = m_Fault.detail.Result.ErrorDetails
							End If

							log("RegistAbbr", False, tmpAbbr.Name)
							' Processing stops at the first rejected entry; entries written before
							' it remain on the device.
							Return False
						End If
					End If
				Next
				Return True
			Catch ex As Exception
				log("RegistAbbr", False, "Exception")
				Return False
			End Try
		End Function

        ''' <summary>
        ''' メンテナンス時書き込み機能用：　アドレス帳登録処理
        ''' </summary>
		''' <param name="abbrList">アドレス帳情報オブジェクト</param>
        Public Function WriteAbbrForAppend(ByVal abbrList As CAbbrCollection) As Boolean

            ' Sends each entry flagged Modified as a new entry, with AbbrNo "0", Auto true and
            ' OverWrite false. Every request uses ActiveJobCheck true and no LockKey. Entries
            ' whose send mode isSupportedSendMode rejects are logged as successful without sending
            ' a request. Exceptions return False without a log entry.
            If isSupportAbbr() = False Then
                Return True
            End If

            Dim strRes As String
            Dim strReq As String
            Dim loop1 As Integer = 0
            Const timeout As Integer = 1000
            Dim autoCreate As Boolean = True
            Dim overWrite As Boolean = False

            Dim tmpAbbr As CAbbr
            Dim strVal As String

            Dim SuccessCount As Integer = 0
			Dim progCount As Integer = 0
            Try
                Dim i As Integer
                For i = 0 To abbrList.Count - 1

                    tmpAbbr = abbrList(i)

                    If tmpAbbr.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        If isSupportedSendMode(tmpAbbr) = True Then
                            ' Only entries actually sent count toward the 700 ms pause every 20
                            ' requests.
                            progCount += 1
                            If progCount Mod 20 = 0 Then
                                System.Threading.Thread.Sleep(700)
                            End If
                            ' AbbrNo "0" is written to the caller's object so the device assigns a
                            ' number. After an ack, AbbrNo is replaced with the number read from
                            ' the reply.
                            tmpAbbr.AbbrNo = "0"

                            strVal = CMessageUtility.GetAbbrMessageForMaintenanceAppend(tmpAbbr, m_MessageNamespace)

                            strReq = String.Format("<AppReqSetAbbrList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><ActiveJobCheck>{3}</ActiveJobCheck><AbbrList><ArraySize>{4}</ArraySize>{5}</AbbrList></AppReqSetAbbrList>", _
                           m_AuthKey, autoCreate.ToString().ToLower(), overWrite.ToString().ToLower(), "true", 1, strVal)

                            myLogger.XmlLog("WriteAbbrForAppend_In", MaskKeysForLog(strReq))
                            strRes = m_Req.Request("AppReqSetAbbrList", loop1, timeout, strReq)
                            myLogger.XmlLog("WriteAbbrForAppend_Out", strRes)
                            m_Response = strRes

                            If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                                SuccessCount += 1
                                log("RegistAbbr", True, tmpAbbr.Name)

                                ' The caller's collection therefore carries the device-assigned
                                ' numbers after a successful call.
                                tmpAbbr.AbbrNo = CMessageUtility.GetAbbrNo(strRes, m_MessageNamespace)

                                CMessageUtility.GetFailedAbbrForAll(strRes, m_MessageNamespace, m_targetDevice.DeviceData.Address.AbbrCollection)
                            Else
                                Try
                                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                                    GetOpenApiError()
                                Catch ex As Exception
                                End Try
                                If m_Fault IsNot Nothing Then
                                    Dim errorDetails = m_Fault.detail.Result.ErrorDetails
                                End If

                                log("RegistAbbr", False, tmpAbbr.Name)
                                Return False
                            End If
                        Else
                            ' An unsupported send mode is logged as success, so that entry does
                            ' not stop the loop or change the return value.
                            log("RegistAbbr", True, tmpAbbr.Name)
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function


        ''' <summary>
        ''' アドレス帳登録
        ''' </summary>
		''' <param name="executedCount">正常登録件数</param>
		''' <param name="abbrList">アドレス帳情報オブジェクト</param>
        ''' <param name="bActiveJobChk">アクティブジョブチェック</param>
        Public Function WriteAbbrByPackage(ByRef executedCount As Integer, ByVal abbrList As CAbbrCollection, ByVal bActiveJobChk As Boolean) As Boolean
            ' Sends all address entries in one AppReqSetPackageData request (item Abbr, operation
            ' Add, CSV). It returns True without sending when MakeAbbrPackageData leaves the
            ' hashtable empty. A rejected reply returns False only when
            ' SetWriteFailedStatusForAbbrForPackage returns False; otherwise the rejection is
            ' treated as success.
            If isSupportAbbr() = False Then
                Return True
            End If

            Dim strRes As String
            Dim strReq As String
            Dim loop1 As Integer = 0
            Const timeout As Integer = 1000
            Dim successCount As Integer = 0
            Dim isRes1stLineProgress As Boolean = True
            Dim _objAppReqSetPackageData As New CAppReqSetPackageData
            Dim attachFileName As String = getAttachFileName("tmppkga0")
            Dim objCAbbr As New Hashtable()
            Dim forSuccessEventHash As New Hashtable()
            Try
                ' SetPackageData 要求の作成
                _objAppReqSetPackageData.OperatorInfo.AuthKey = m_AuthKey
                ' With active-job checking, LockKey is cleared and ActiveJobCheck is set instead.
                ' This mirrors the choice RegistAbbr makes for its per-entry requests.
                If bActiveJobChk = True Then
                    _objAppReqSetPackageData.LockKey = Nothing
                    _objAppReqSetPackageData.ActiveJobCheck = True
                Else
                    _objAppReqSetPackageData.LockKey = m_LockKey
                    _objAppReqSetPackageData.ActiveJobCheck = False
                End If
                _objAppReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.Abbr
                _objAppReqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                _objAppReqSetPackageData.ReportInfo.Address = m_MyAddress
                _objAppReqSetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
                _objAppReqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
                _objAppReqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                _objAppReqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The file ID comes from the same counter used for track packages, so the IDs stay
                ' distinct across both kinds.
                m_FileID += 1
                _objAppReqSetPackageData.FileID = m_FileID

                ' 設定要求XML文字列の取得
                strReq = CXmlSerializeUtility.GetSerializedXml(_objAppReqSetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)
                '【AppReqSetPackage】添付ファイルの作成
                CMessageUtility.MakeAbbrPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, attachFileName, abbrList, objCAbbr)
                ' The hashtable is checked after the attachment is built. An empty result sends
                ' nothing, and the temporary file is still removed in Finally.
                If objCAbbr Is Nothing OrElse objCAbbr.Count = 0 Then
                    Return True
                End If
                ' XMLログ書き込み
                myLogger.XmlLog("WriteAbbrByPackage_In", MaskKeysForLog(strReq))
                ' 設定要求実施
                strRes = m_Req.Request("AppReqSetPackageData", loop1, timeout, strReq, attachFileName, isRes1stLineProgress)
                ' XMLログ書き込み
                myLogger.XmlLog("WriteAbbrByPackage_Out", strRes)
                m_Response = strRes
                ' Unlike the track package, this entry is stored only after the request is sent. A
                ' package that is never sent leaves no entry in m_HashTableFileID.
                forSuccessEventHash.Add("SetAbbrMsg", objCAbbr)
                m_HashTableFileID(m_FileID) = forSuccessEventHash
                myLogger.log(attachFileName, "WriteAbbrByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("Abbr"))
                Else
                    ' The reply is checked against the device's entries. When the helper returns
                    ' True, the method skips fault handling and returns True.
                    Dim stillRemainError As Boolean = CMessageUtility.SetWriteFailedStatusForAbbrForPackage(strRes, m_MessageNamespace, m_targetDevice.DeviceData.Address.AbbrCollection)
                    If stillRemainError = False Then
                        m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                        GetOpenApiError()
                        log("SetPackageData", False, GetMessageResource("Abbr"))
                        Return False
                    End If
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                executedCount = successCount
                ' Deletion failures are caught and ignored here, so a locked temporary file does
                ' not change the result.
                If File.Exists(attachFileName) Then
                    Try
                        File.Delete(attachFileName)
                    Catch ex As Exception

                    End Try
                End If
            End Try
        End Function
        ''' <summary>
        ''' アドレス帳単体登録削除
        ''' </summary>
		''' <param name="abbrList">アドレス帳情報オブジェクト</param>
        Public Function DeleteAbbr(ByVal abbrList As CAbbrCollection, ByRef bActiveJobChk As Boolean) As Boolean
            ' Deletes single Public address entries by AbbrNo, one request each, using
            ' ActiveJobCheck or LockKey depending on bActiveJobChk. A rejected reply is first
            ' passed to SetWriteFailedStatusForAbbr. When that returns True the loop moves on to
            ' the next entry; when it returns False the method returns False.
            If isSupportAbbr() = False Then
                Return True
            End If

            Dim strRes As String
            Dim strReq As String
            Dim loop1 As Integer = 0
            Const timeout As Integer = 1000
            Dim tmpAbbr As CAbbr
            Dim SuccessCount As Integer = 0
            Dim progPhase As String = CResourceUtility.GetResourceMessage("DeleteAbbrMsg")
            ' Progress numbering counts every entry, because each one is sent.
            Dim progPhaseNum As String = "/" & abbrList.Count
            Try
                Dim i As Integer
                For i = 0 To abbrList.Count - 1
                    RaiseEvent NowExcutingStatus(progPhase & (i + 1) & progPhaseNum)
                    tmpAbbr = abbrList(i)
                    If bActiveJobChk = True Then
                        strReq = String.Format("<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ActiveJobCheck>{1}</ActiveJobCheck><AllItem>false</AllItem><AddressKind>Public</AddressKind><AbbrNo>{2}</AbbrNo></AppReqDeleteAbbr>", _
                     m_AuthKey, "true", tmpAbbr.AbbrNo)
                    Else
                        strReq = String.Format("<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><AddressKind>Public</AddressKind><AbbrNo>{2}</AbbrNo></AppReqDeleteAbbr>", _
                     m_AuthKey, m_LockKey, tmpAbbr.AbbrNo)
                    End If


                    myLogger.XmlLog("DeleteAbbr_In", MaskKeysForLog(strReq))
                    strRes = m_Req.Request("AppReqDeleteAbbr", loop1, timeout, strReq)
                    myLogger.XmlLog("DeleteAbbr_Out", strRes)
                    m_Response = strRes
                    If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                        SuccessCount += 1
                        log("DeleteAbbr", True, tmpAbbr.AbbrNo)
                        CMessageUtility.GetFailedAbbrForAll(strRes, m_MessageNamespace, m_targetDevice.DeviceData.Address.AbbrCollection)
                    Else
                        ' Returning True lets the remaining deletions continue after this
                        ' rejection. Only a False result records the fault and stops the loop.
                        If CMessageUtility.SetWriteFailedStatusForAbbr(strRes, m_MessageNamespace, m_targetDevice.DeviceData.Address.AbbrCollection, tmpAbbr) = False Then
                            m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                            GetOpenApiError()
                            log("DeleteAbbr", False, tmpAbbr.AbbrNo)
                            Return False
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                ' Exceptions return False without a log entry, unlike DeleteTrack.
                Return False
            End Try
        End Function


    End Class
End Namespace
