' Sends device-management requests through m_Req.Request for three areas: S/MIME settings uploaded
' as CSV packages for abbreviated and program-key addresses, deletion of user authentication
' entries, and reading or writing card (track) settings. Each method first checks a support flag
' and returns True without contacting the device when the feature is unsupported, so True means
' nothing failed rather than something was written. Every request and response is logged, the raw
' response is kept in m_Response, and a non-ACK response is parsed into m_Fault and followed by
' GetOpenApiError before the method returns False. Exceptions are caught and turned into False.
' The package methods advance the shared m_FileID and store their S/MIME hash table in
' m_HashTableFileID under that ID.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Drawing
Imports KM = DRADEVIO
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV53.ComSequence.Constants
Imports DRADEVIO.bt.psa.v4.SdkLibV53.ComSequence.Util
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV53.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV53.ComSequence.AddressDef
Imports DRADEVIO.bt.psa.v4.DataConvertV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Account
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Funktion
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.EBackup
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Authentication
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Data.CFault
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.DataConvertV53.Constants
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.ExceptionMgr
Imports DRADEVIO.bt.psa.v4.SdkLibV53
Imports DRADEVIO.bt.psa.v4.SdkLibV53.ComSequence.DataDef
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger.CResourceUtility
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine

Namespace SdkLibV53.ComSequence

	Partial Public MustInherit Class CSdkSequence

#Region "メンバー変数"

#End Region

#Region "スマートSDKログオフ・ログオン用処理メソッド"

		''' <summary>
		''' 複数アドレス（ＳＭＩＭＥ設定）の登録（パッケージ版）
		''' </summary>
		''' <remarks></remarks>
		Public Function WriteAbbrSmimeByPackage(ByVal SMimeList As CSMimeSettingList) As Boolean
			' An unsupported feature and an empty or missing list both report success without any
			' request, so callers cannot tell a skipped write from a completed one.
			If Not isSupportAbbr() Then Return True
			If SMimeList Is Nothing OrElse SMimeList.Count = 0 Then Return True

			Dim PackageData As CAppReqSetPackageData
			Dim ResultFlag As Boolean
			Dim ControlID As Integer = 0
			Dim Timeout As Integer = 1000
			Dim resMsg As String
			Dim Offset As Integer
			Dim MaxOffset As Integer
			Dim FileName As String
			Dim SMHashTable As Hashtable
			Dim pathHashTable As Hashtable
			Dim senderMsg As String

			Offset = 0
			MaxOffset = 0

			ResultFlag = True
			PackageData = New CAppReqSetPackageData
			' The attachment path comes from getAttachFileName with this method's own prefix; the
			' Finally block deletes whatever file exists there, so the file lasts only for this
			' call.
			FileName = getAttachFileName("tmppkgsa0")
			SMHashTable = New Hashtable
			pathHashTable = New Hashtable

			Try
				' Authentication and lock keys come from the session fields shared by every
				' request in the class; ReportInfo is enabled with this client's own address and
				' callback port as its destination.
				PackageData.OperatorInfo.AuthKey = m_AuthKey
				PackageData.LockKey = m_LockKey
				PackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.AbbrSmime

				PackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
				PackageData.ReportInfo.Address = m_MyAddress
				PackageData.ReportInfo.PortNo = m_CurrentCallbackPort

				PackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
				PackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
				PackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
				' m_FileID is incremented before use, so each package request carries a new ID,
				' and the same value keys m_HashTableFileID below; e.g. if m_FileID was 4, this
				' request sends FileID 5 and its table is stored under 5.
				m_FileID += 1
				PackageData.FileID = m_FileID

				' The request XML depends only on PackageData, so it is serialized before the
				' attachment data is built.
				senderMsg = CXmlSerializeUtility.GetSerializedXml(PackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)

				' The builder is given the attachment path, the requested S/MIME list, the
				' device's current abbreviated address collection and the empty SMHashTable, which
				' is the table later stored under the file ID.
				CMessageUtility.MakeAbbrSmimePackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, FileName, SMimeList, m_targetDevice.DeviceData.Address.AbbrCollection, SMHashTable)

				myLogger.XmlLog("WriteAbbrSmimeByPackage_In", senderMsg)

				' The attachment file is sent along with the request XML.
				resMsg = m_Req.Request("AppReqSetPackageData", ControlID, Timeout, senderMsg, FileName, ResultFlag)

				myLogger.XmlLog("WriteAbbrSmimeByPackage_Out", resMsg)
				m_Response = resMsg

				' ファイルID：ファイルパス設定
				pathHashTable.Add("SetSMimeMsg", SMHashTable)

				' This assignment happens before the ACK check, so even a rejected request leaves
				' an entry for its file ID; assigning by index replaces any earlier entry with the
				' same ID.
				m_HashTableFileID(m_FileID) = pathHashTable
				myLogger.log(FileName, "WriteAbbrSmimeByPackage_AttachmentFile", "")

				' An ACK logs success under the AbbrSmime message; anything else is treated as a
				' fault.
				If CMessageUtility.IsAck(resMsg, m_MessageNamespace) Then
					log("SetPackageData", True, GetMessageResource("AbbrSmime"))
				Else
					' m_Fault is set from this response before GetOpenApiError runs.
					m_Fault = CMessageUtility.GetFault(resMsg, m_MessageNamespace)
					GetOpenApiError()

					log("SetPackageData", False, GetMessageResource("AbbrSmime"))

					Return False
				End If

				Return True

			Catch ex As Exception
				' Exceptions return False without logging or setting m_Fault, so m_Fault can still
				' hold the fault from an earlier request.
				Return False
			Finally
				' Finally also runs after each Return, so the temporary file is removed on the
				' success, fault and exception paths alike.
				If File.Exists(FileName) Then
					File.Delete(FileName)
				End If
			End Try

		End Function

		''' <summary>
		''' 複数アドレス（ＳＭＩＭＥ設定）の登録（パッケージ版）
		''' </summary>
		''' <remarks></remarks>
		Public Function WriteProgramKeySmimeByPackage(ByVal SMimeList As CSMimeSettingList) As Boolean
			' Same flow as WriteAbbrSmimeByPackage, but gated by isSupportProgramKey and checked
			' against the program-key address collection instead of the abbreviated one.
			If Not isSupportProgramKey() Then Return True
			If SMimeList Is Nothing OrElse SMimeList.Count = 0 Then Return True

			Dim PackageData As CAppReqSetPackageData
			Dim ResultFlag As Boolean
			Dim ControlID As Integer = 0
			Dim Timeout As Integer = 1000
			Dim resMsg As String
			Dim Offset As Integer
			Dim MaxOffset As Integer
			Dim FileName As String
			Dim SMHashTable As Hashtable
			Dim pathHashTable As Hashtable
			Dim senderMsg As String

			Offset = 0
			MaxOffset = 0

			ResultFlag = True
			PackageData = New CAppReqSetPackageData
			' A different file prefix keeps this attachment apart from the abbreviated-address
			' package file.
			FileName = getAttachFileName("tmppkgsp0")
			SMHashTable = New Hashtable
			pathHashTable = New Hashtable

			Try
				PackageData.OperatorInfo.AuthKey = m_AuthKey
				PackageData.LockKey = m_LockKey
				' RequestItem ProgramSmime is what tells the device which address book the CSV
				' applies to.
				PackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramSmime

				PackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
				PackageData.ReportInfo.Address = m_MyAddress
				PackageData.ReportInfo.PortNo = m_CurrentCallbackPort

				PackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
				PackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
				PackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
				m_FileID += 1
				PackageData.FileID = m_FileID

				senderMsg = CXmlSerializeUtility.GetSerializedXml(PackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)

				' The program-key collection replaces the abbreviated collection used by
				' WriteAbbrSmimeByPackage; SMHashTable is again the table stored under the file
				' ID.
				CMessageUtility.MakeProgramKeySmimePackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, FileName, SMimeList, m_targetDevice.DeviceData.Address.ProgramKeyCollection, SMHashTable)

				myLogger.XmlLog("WriteProgramKeySmimeByPackage_In", senderMsg)

				resMsg = m_Req.Request("AppReqSetPackageData", ControlID, Timeout, senderMsg, FileName, ResultFlag)

				myLogger.XmlLog("WriteProgramKeySmimeByPackage_Out", resMsg)
				m_Response = resMsg

				' ファイルID：ファイルパス設定
				pathHashTable.Add("SetSMimeMsg", SMHashTable)

				' Stored before the ACK check, so a rejected package still has an entry under its
				' file ID.
				m_HashTableFileID(m_FileID) = pathHashTable
				myLogger.log(FileName, "WriteProgramKeySmimeByPackage_AttachmentFile", "")

				If CMessageUtility.IsAck(resMsg, m_MessageNamespace) Then
					log("SetPackageData", True, GetMessageResource("ProgramKeySmime"))
				Else
					m_Fault = CMessageUtility.GetFault(resMsg, m_MessageNamespace)
					GetOpenApiError()

					log("SetPackageData", False, GetMessageResource("ProgramKeySmime"))

					Return False
				End If

				Return True

			Catch ex As Exception
				Return False
			Finally
				' Runs on every exit path, including the Return statements above.
				If File.Exists(FileName) Then
					File.Delete(FileName)
				End If
			End Try

		End Function

		''' <summary>
		''' ユーザー認証情報の複数ユーザー削除
		''' </summary>
		''' <param name="_UserInfoCollection">ユーザー認証情報列クラス</param>
		''' <returns>実行結果</returns>
		''' <remarks></remarks>
		Public Function DeleteUserAuthSetting(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean

			' Unsupported user feature, a missing collection and an empty collection all return
			' True without sending anything.
			If Not isSupportUser() Then Return True
			If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then Return True

			Dim ControlID As Integer = 0
			Dim Timeout As Integer = 1000
			Dim resMsg As String
			Dim PostData As String
			Dim NowMessage As String
			Dim UserTotal As String
			Dim regCompleteCount As Integer
			Dim i As Integer
			Dim userInfo As CUserInfo

			regCompleteCount = 0

			NowMessage = GetMessageResource("DeleteUserAuthSettingMsg")
			' UserTotal is the "/N" suffix of the progress text; with 3 users, the second pass
			' raises the message followed by "2/3".
			UserTotal = "/" + _UserInfoCollection.Count.ToString()

			Try
				' 複数のUser削除処理
				For i = 0 To _UserInfoCollection.Count - 1

					' ユーザー削除結果が失敗の場合は以降の処理を実行しない。

					userInfo = _UserInfoCollection(i)									 '情報設定

					RaiseEvent NowExcutingStatus(NowMessage & CStr(i + 1) & UserTotal)

					' One request per user: AllItem false limits the deletion to the entry with
					' this AuthNo, and BoxOperation comes from that user's own setting.
					PostData = String.Format("<AppReqDeleteUserAuthSetting>" &
											 "<OperatorInfo>" &
											 "<AuthKey>{0}</AuthKey>" &
											 "</OperatorInfo>" &
											 "<LockKey>{1}</LockKey>" &
											 "<AllItem>false</AllItem>" &
											 "<AuthNo>{2}</AuthNo>" &
											 "<BoxOperation>{3}</BoxOperation>" &
											 "</AppReqDeleteUserAuthSetting>", m_AuthKey, m_LockKey, userInfo.AuthUserSetting.AuthNo, userInfo.AuthUserSetting.BoxOperation)

					myLogger.XmlLog("DeleteUserAuthSetting_In", PostData)

					' Each request waits for its response before the next user is processed, so
					' deletions happen in collection order.
					resMsg = m_Req.Request("AppReqDeleteUserAuthSetting", ControlID, Timeout, PostData)

					myLogger.XmlLog("DeleteUserAuthSetting_Out", resMsg)
					m_Response = resMsg

					' A success logs the user name; the count of completed deletions only grows on
					' ACK.
					If CMessageUtility.IsAck(resMsg, m_MessageNamespace) Then                           'ACK確認
						regCompleteCount += 1												 '登録完了数
						log("DeleteUser", True, userInfo.AuthUserSetting.UserName)			   '処理終了ログ
					Else
						m_Fault = CMessageUtility.GetFault(resMsg, m_MessageNamespace)
						GetOpenApiError()
						log("DeleteUser", False, userInfo.AuthUserSetting.UserName)			  '処理終了ログ
						' The loop stops at the first failure: users before it are already deleted
						' and users after it are not attempted.
						Return False
					End If
				Next

				Return True

			Catch ex As Exception
				' An exception mid-loop likewise leaves earlier deletions in place and returns
				' False without setting m_Fault.
				Return False
			Finally
			End Try
		End Function

		''' <summary>
		''' ユーザー認証情報の全ユーザー削除
		''' </summary>
		''' <returns>実行結果</returns>
		''' <remarks></remarks>
		Public Function DeleteUserAll(Optional ByVal IsBoxDelete As Boolean = False) As Boolean
			' Returns True without a request when the user feature is unsupported.
			If Not isSupportUser() Then Return True

			Dim ControlID As Integer = 0
			Dim Timeout As Integer = 1000
			Dim Sender As String
			Dim Msg As String

			Try
				'-------------------------------------------------------------
				' 1. ユーザー削除要求送信
				'-------------------------------------------------------------

				If IsBoxDelete Then
					' AllItem true applies the request to every user entry; the two branches
					' differ only in BoxOperation, "Delete" when IsBoxDelete is set and "Public"
					' otherwise.
					Sender = String.Format("<AppReqDeleteUserAuthSetting>" &
											"<OperatorInfo>" &
											"<AuthKey>{0}</AuthKey>" &
											"</OperatorInfo>" &
											"<LockKey>{1}</LockKey>" &
											"<AllItem>true</AllItem>" &
											"<BoxOperation>{2}</BoxOperation>" &
											"</AppReqDeleteUserAuthSetting>", m_AuthKey, m_LockKey, "Delete")
				Else
					Sender = String.Format("<AppReqDeleteUserAuthSetting>" &
											"<OperatorInfo>" &
											"<AuthKey>{0}</AuthKey>" &
											"</OperatorInfo>" &
											"<LockKey>{1}</LockKey>" &
											"<AllItem>true</AllItem>" &
											"<BoxOperation>{2}</BoxOperation>" &
											"</AppReqDeleteUserAuthSetting>", m_AuthKey, m_LockKey, "Public")
				End If
				myLogger.XmlLog("DeleteUserAll_In", Sender)

				' A single request covers all users, so there is no per-user progress event or
				' partial result.
				Msg = m_Req.Request("AppReqDeleteUserAuthSetting", ControlID, Timeout, Sender)
				myLogger.XmlLog("DeleteUserAll_Out", Msg)
				m_Response = Msg

				' Success and failure are logged without a user name because no single user is
				' targeted.
				If CMessageUtility.IsAck(Msg, m_MessageNamespace) Then
					log("DeleteUserAll", True)
				Else
					m_Fault = CMessageUtility.GetFault(Msg, m_MessageNamespace)
					GetOpenApiError()
					log("DeleteUserAll", False)
					Return False
				End If

				Return True
			Catch ex As Exception
				Return False
			Finally
			End Try
		End Function

		''' <summary>
		''' カード認証情報取得
		''' </summary>
		''' <returns>実行結果</returns>
		''' <remarks></remarks>
		Public Function GetTrackSetting() As Boolean
			If Not isSupportTrack() Then Return True

			Dim OneStreamMax As Integer
			Dim ControlID As Integer = 0
			Dim result As Integer
			Dim Timeout As Integer = 1000
			Dim resMsg As String
			Dim Msg As String

			' Entries are read in pages of OneStreamMax; the loop below allows at most 10 pages,
			' i.e. up to 1000 entries.
			OneStreamMax = 100

			Try
				For i As Integer = 1 To 10												  'MFP機に登録できる上限がない
					' The page start is (i - 1) * 100 + 1, so i = 1 asks for entries 1 to 100 and
					' i = 3 asks for entries starting at 201.
					Msg = String.Format("<AppReqGetTrackSetting>" &
										"<OperatorInfo>" &
										"<AuthKey>{0}</AuthKey>" &
										"</OperatorInfo>" &
										"<TrackListCondition>" &
										"<TrackType>Private</TrackType>" &
										"<ObtainCondition>" &
										"<Type>OffsetList</Type>" &
										"<OffsetRange>" &
										"<Start>{1}</Start>" &
										"<Length>{2}</Length>" &
										"</OffsetRange>" &
										"</ObtainCondition>" &
										"<BackUp>true</BackUp>" &
										"<BackUpPassword>PASSWORD</BackUpPassword>" &
										"</TrackListCondition>" &
										"</AppReqGetTrackSetting>", m_AuthKey, (i - 1) * OneStreamMax + 1, OneStreamMax)

					myLogger.XmlLog("GetTrackSetting_In", Msg)

					resMsg = m_Req.Request("AppReqGetTrackSetting", ControlID, Timeout, Msg)

					myLogger.XmlLog("GetTrackSetting_Out", resMsg)
					m_Response = resMsg

					If CMessageUtility.IsAck(resMsg, m_MessageNamespace) Then
						' SetTrackList gets the response together with the device's
						' TrackCollection; its return value is compared with the page size, so a
						' short page (e.g. 37) ends the loop and a full page of 100 asks for the
						' next offset, even if that next page returns nothing.
						result = CMessageUtility.SetTrackList(resMsg, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.TrackCollection)
						If result < OneStreamMax Then Exit For
					Else
						m_Fault = CMessageUtility.GetFault(resMsg, m_MessageNamespace)
						GetOpenApiError()
						' A fault on a later page returns False after earlier pages have already
						' been passed to SetTrackList.
						Return False
					End If
				Next
				' Reached either after a short page or after ten full pages, so more than 1000
				' entries are never requested.
				Return True
			Catch ex As Exception
				Return False
			End Try

		End Function

		''' <summary>
		''' カード認証情報の複数アイテム登録　従来版
		''' </summary>
		''' <param name="_TrackInfoCollection">カード認証情報列クラス</param>
		''' <returns>実行結果</returns>
		''' <remarks></remarks>
		Public Function WriteTrackSettingForUpdate(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

			If Not isSupportTrack() Then Return True
			If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then Return True

			Dim autoFlg As Boolean
			' isPasswordOnly decides whether log lines identify a track by TrackID or by
			' TrackName.
			Dim isPasswordOnly As Boolean = isTrackTypePasswordOnly()
			Dim overwriteFlg As Boolean
			Dim ControlID As Integer = 0
			Dim Timeout As Integer = 1000
			Dim resMsg As String
			Dim trackInfoMsg As String
			Dim Msg As String
			Dim NowMessage As String
			Dim TrackTotal As String
			Dim regCompleteCount As Integer
			Dim i As Integer
			Dim trackInfo As CTrackInfo

			' Auto false with OverWrite true makes every request here write the given TrackID and
			' replace an existing entry with that ID.
			autoFlg = False
			overwriteFlg = True
			regCompleteCount = 0

			NowMessage = GetMessageResource("SetTrackSettingUpdateMsg")
			TrackTotal = "/" + _TrackInfoCollection.Count.ToString()

			Try
				For i = 0 To _TrackInfoCollection.Count - 1									   ' 複数のTrack登録処理
					trackInfo = _TrackInfoCollection(i)								   '情報設定

					' Items already marked Registered are skipped, but the progress text still
					' uses the full index and total; with 5 items where item 2 is Registered, the
					' events read 1/5, 3/5, 4/5, 5/5.
					If trackInfo.EditFlag <> EEditFlag.Registered Then
						RaiseEvent NowExcutingStatus(NowMessage & CStr(i + 1) & TrackTotal)

						' The per-track XML fragment is spliced in right after LockKey in the
						' request body.
						trackInfoMsg = CMessageUtility.GetTrackSettingMessage(trackInfo.TrackSetting, m_MessageNamespace)

						' ToString.ToLower turns the Boolean flags into the lowercase "true" and
						' "false" written into the XML.
						Msg = String.Format("<AppReqSetTrackSetting>" &
											"<OperatorInfo>" &
											"<AuthKey>{0}</AuthKey>" &
											"</OperatorInfo>" &
											"<CreateCondition>" &
											"<Auto>{1}</Auto>" &
											"<OverWrite>{2}</OverWrite>" &
											"</CreateCondition>" &
											"<LockKey>{3}</LockKey>{4}" &
										   "</AppReqSetTrackSetting>",
												m_AuthKey, autoFlg.ToString.ToLower, overwriteFlg.ToString.ToLower, m_LockKey, trackInfoMsg)

						myLogger.XmlLog("WriteTrackSettingForUpdate_In", Msg)

						resMsg = m_Req.Request("AppReqSetTrackSetting", ControlID, Timeout, Msg)

						myLogger.XmlLog("WriteTrackSettingForUpdate_Out", resMsg)
						m_Response = resMsg

						If CMessageUtility.IsAck(resMsg, m_MessageNamespace) Then
							regCompleteCount += 1
							If isPasswordOnly Then
								log("RegistTrackSetting", True, trackInfo.TrackSetting.TrackID)
							Else
								log("RegistTrackSetting", True, trackInfo.TrackSetting.TrackName)
							End If
						Else
							Dim errString As String
							' A failure while parsing the fault is ignored, so m_Fault may keep
							' its previous value and the method still logs and returns False.
							Try
								m_Fault = CMessageUtility.GetFault(resMsg, m_MessageNamespace)
								GetOpenApiError()
							Catch exp As Exception
							End Try
							errString = ""
							If m_Fault IsNot Nothing Then
								errString = m_Fault.detail.Result.ErrorDetails
							End If
							If isPasswordOnly Then
								log("RegistTrackSetting", False, trackInfo.TrackSetting.TrackID)
							Else
								log("RegistTrackSetting", False, trackInfo.TrackSetting.TrackName)
							End If
							' Processing stops at the first rejected item; items before it stay
							' written.
							Return False
						End If

					End If
				Next
				Return True
			Catch ex As Exception
				Return False
			Finally
			End Try
		End Function

		''' <summary>
		''' カード認証情報の複数アイテム登録
		''' </summary>
		''' <param name="_TrackInfoCollection">カード認証情報列クラス</param>
		''' <returns>実行結果</returns>
		''' <remarks></remarks>
		Public Function RegistTrackSetting(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

			' Unlike WriteTrackSettingForUpdate, every item is sent regardless of EditFlag and no
			' progress events are raised.
			If Not isSupportTrack() Then Return True
			If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then Return True
			Dim autoFlg As Boolean
			Dim isPasswordOnly As Boolean = isTrackTypePasswordOnly()
			Dim overwriteFlg As Boolean
			Dim ControlID As Integer = 0
			Dim Timeout As Integer = 1000
			Dim resMsg As String
			Dim trackInfoMsg As String
			Dim Msg As String
			Dim regCompleteCount As Integer
			Dim i As Integer
			Dim trackInfo As CTrackInfo

			autoFlg = False
			overwriteFlg = True
			regCompleteCount = 0

			Try
				For i = 0 To _TrackInfoCollection.Count - 1									   ' 複数のTrack登録処理
					trackInfo = _TrackInfoCollection(i)								   '情報設定
					' A missing, "0" or empty TrackID asks the device to number the entry: Auto
					' true and OverWrite false; any other ID is written with Auto false and
					' OverWrite true, replacing an existing entry. The flags are set on each pass,
					' so one item's choice never carries over to the next.
					If trackInfo.TrackSetting.TrackID Is Nothing OrElse trackInfo.TrackSetting.TrackID.Equals("0") OrElse trackInfo.TrackSetting.TrackID.Equals("") Then
						autoFlg = True
						overwriteFlg = False

						' The placeholder "1" is written into the caller's TrackSetting object, so
						' after this call that item no longer shows an empty or "0" ID.
						trackInfo.TrackSetting.TrackID = "1"
					Else
						autoFlg = False
						overwriteFlg = True
					End If

					' Built after the placeholder is set, so an auto-numbered item is sent with
					' TrackID "1".
					trackInfoMsg = CMessageUtility.GetTrackSettingMessage(trackInfo.TrackSetting, m_MessageNamespace)

					Msg = String.Format("<AppReqSetTrackSetting>" &
										"<OperatorInfo>" &
										"<AuthKey>{0}</AuthKey>" &
										"</OperatorInfo>" &
										"<CreateCondition>" &
										"<Auto>{1}</Auto>" &
										"<OverWrite>{2}</OverWrite>" &
										"</CreateCondition>" &
										"<LockKey>{3}</LockKey>{4}" &
									   "</AppReqSetTrackSetting>",
											m_AuthKey, autoFlg.ToString.ToLower, overwriteFlg.ToString.ToLower, m_LockKey, trackInfoMsg)

					myLogger.XmlLog("RegistTrackSetting_In", Msg)

					resMsg = m_Req.Request("AppReqSetTrackSetting", ControlID, Timeout, Msg)

					myLogger.XmlLog("RegistTrackSetting_Out", resMsg)
					m_Response = resMsg

					If CMessageUtility.IsAck(resMsg, m_MessageNamespace) Then
						regCompleteCount += 1
						' In password-only mode an auto-numbered item is logged with the
						' placeholder ID "1", not the ID the device assigns.
						If isPasswordOnly Then
							log("RegistTrackSetting", True, trackInfo.TrackSetting.TrackID)
						Else
							log("RegistTrackSetting", True, trackInfo.TrackSetting.TrackName)
						End If
					Else
						Dim errString As String
						Try
							' Fault parsing errors are swallowed here as well; the item is still
							' logged as failed.
							m_Fault = CMessageUtility.GetFault(resMsg, m_MessageNamespace)
							GetOpenApiError()
						Catch exp As Exception
						End Try
						errString = ""
						If m_Fault IsNot Nothing Then
							errString = m_Fault.detail.Result.ErrorDetails
						End If
						If isPasswordOnly Then
							log("RegistTrackSetting", False, trackInfo.TrackSetting.TrackID)
						Else
							log("RegistTrackSetting", False, trackInfo.TrackSetting.TrackName)
						End If
						' The first rejected item ends the loop; earlier items remain registered.
						Return False
					End If
				Next
				Return True
			Catch ex As Exception
				' Only this method logs a failure entry when an exception is caught, using
				' "Exception" as the item text.
				log("RegistTrackSetting", False, "Exception")
				Return False
			Finally
			End Try
		End Function
#End Region

	End Class

End Namespace
