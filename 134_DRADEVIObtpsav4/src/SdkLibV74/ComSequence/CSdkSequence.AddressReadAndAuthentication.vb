' Fetches address-book data and authentication settings from a device through m_Req.Request, and
' writes authentication settings back. Each method builds an XML request around m_AuthKey and logs
' the request and reply with myLogger.XmlLog. It stores the reply in m_Response; on a non-Ack
' reply it sets m_Fault, calls GetOpenApiError and returns False. The list methods fill
' collections under m_targetDevice.DeviceDataB02.Address, and GetGroupAbbr and GetProgramKey first
' replace their collection with fresh default entries. The S/MIME and photo methods then walk the
' Abbr and ProgramKey collections, so they act only on entries already present there.
Imports System
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.DataObjectV74.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectInterface

Namespace SdkLibV74.ComSequence
	Partial Public MustInherit Class CSdkSequence

#Region "Property"
#End Region

#Region "ExecuteメソッドIn/Out用処理（スキャン）"

		''' <summary>
		''' GetAbbrSmime
		''' </summary>
		''' <returns></returns>
		Public Function GetAbbrSmime() As Boolean

			If Not Me.isSupportAbbr Then
				'----------------------------------------------------------------------
				' アブリビエイテッドをサポートしない場合、何もせず次の処理へ
				'----------------------------------------------------------------------
				Return True
			End If

			If Not Me.isSupportGetSmime Then
				'----------------------------------------------------------------------
				' アドレス帳のS/MIMEをサポートしない場合、何もせず次の処理へ
				'----------------------------------------------------------------------
				Return True
			End If

			Dim response As String
			Dim xml As String
			' The same retry count, timeout and errorRetry flag are passed unchanged to every
			' per-entry request in the loop.
			Dim txRetryCount As Integer = 0
			Dim txTimeout As Integer = 1000
			Dim addressAbbr As CAbbr
			Dim errorRetry As Boolean = False
			Dim strfileName As String = ""

			Try
				' Walks the Abbr entries by index, and entries whose address info reports no
				' S/MIME data get no request. With an empty collection the body never runs, so the
				' method logs success and returns True.
				For i As Integer = 0 To m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1
					addressAbbr = m_targetDevice.DeviceDataB02.Address.AbbrCollection(i)
					' スパロー機では内部構造が異なるため取得方法を変更
					If addressAbbr.SendConfiguration.AddressInfo.IsSmimeExist() = True Then
						' An exception for one entry is logged here and the method returns False.
						Try
							' Example: AbbrNo 12 with a random draw of 4711 gives
							' m_DataFolder\abbrsmimetemp_12_4711.bin. The random suffix makes a
							' clash with an earlier file less likely, and any file already at that
							' path is removed so the request starts without leftover content.
							strfileName = String.Format(m_DataFolder & "\abbrsmimetemp_{0}_{1}.bin", addressAbbr.AbbrNo, m_rnd.Next())

							If (IO.File.Exists(strfileName)) Then
								IO.File.Delete(strfileName)
							End If

							' Produces AppReqGetSMime with the AuthKey inside OperatorInfo,
							' AddressType set to Abbr and AddressNo set to the entry's AbbrNo; the
							' placeholders fill only tag names and values.
							xml = String.Format("<{0}><OperatorInfo><{1}>{2}</{1}></OperatorInfo><{3}>{4}</{3}><{5}>{6}</{5}></{0}>",
												 "AppReqGetSMime" _
												  , "AuthKey" _
												  , m_AuthKey _
												  , "AddressType" _
												  , "Abbr" _
												  , "AddressNo" _
												  , addressAbbr.AbbrNo _
												  )

							myLogger.XmlLog("GetAbbrSmime_In", xml)
							' This overload receives strfileName as well as the XML. The same path
							' is then given to SetAbbrSmime along with the reply, so both calls
							' work on this one file.
							response = m_Req.Request("AppReqGetSMime", txRetryCount, txTimeout, xml, strfileName, errorRetry)
							myLogger.XmlLog("GetAbbrSmime_Out", response)
							' m_Response is overwritten on each request, so after the loop it
							' holds the reply for the last entry requested.
							m_Response = response

							myLogger.log(strfileName, "GetAbbrSmime_AttachmentFile")

							' The first entry whose reply is not an Ack stops the loop: later
							' entries are not requested, while entries already filled by
							' SetAbbrSmime keep their data.
							If CMessageUtility.IsAck(response, m_MessageNamespace) Then
								' データの取得に成功した場合
								CMessageUtility.SetAbbrSmime(response, m_MessageNamespace, strfileName, _
											addressAbbr)
							Else
								' データの取得に失敗した場合
								log("Get_SMIME", False)
								' m_Fault is assigned before GetOpenApiError runs, so that call
								' sees the fault parsed from this reply.
								m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
								Me.GetOpenApiError()
								Return False
							End If
						Catch ex As Exception
							log("Get_SMIME", False)
							Return False
						Finally
							' This Finally also runs on the early Return False and after an
							' exception, so the attachment file for this entry is
							' deleted on every path.
							If (IO.File.Exists(strfileName)) Then
								IO.File.Delete(strfileName)
							End If
						End Try
					End If
				Next

				' Reached only after every entry either lacked S/MIME data or was fetched and
				' stored, including the case of an empty collection.
				log("Get_SMIME", True)
				addressAbbr = Nothing

				Return True
			Catch ex As Exception
				' Exceptions outside the per-entry Try, such as a Nothing somewhere on the
				' DeviceDataB02.Address path, end here as False with no log entry.
				Return False
			End Try
		End Function

		''' <summary>
		''' Follows the same per-entry flow as GetAbbrSmime, but for entries whose address info
		''' reports photo data. It sends AppReqGetPhotoData and stores the result with SetAbbrPhoto.
		''' Unlike GetAbbrSmime, it logs each entry and writes no summary log after the loop.
		''' </summary>
		Public Function GetAbbrPhoto() As Boolean

			If Not Me.isSupportAbbr Then
				'----------------------------------------------------------------------
				' アブリビエイテッドをサポートしない場合、何もせず次の処理へ
				'----------------------------------------------------------------------
				Return True
			End If

			If Not Me.isSupportPhotoData Then
				'----------------------------------------------------------------------
				' スパローだけの機能なので、適用しない機種の場合は終了
				'----------------------------------------------------------------------
				Return True
			End If

			Dim response As String
			Dim xml As String
			Dim txRetryCount As Integer = 0
			Dim txTimeout As Integer = 1000
			Dim addressAbbr As CAbbr
			Dim errorRetry As Boolean = False
			Dim strfileName As String = ""

			Try
				For i As Integer = 0 To m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1
					addressAbbr = m_targetDevice.DeviceDataB02.Address.AbbrCollection(i)

					If addressAbbr.SendConfiguration.AddressInfo.IsPhotoExist() = True Then
						Try
							' Same naming scheme as the S/MIME files with the abbrphototemp_
							' prefix, e.g. AbbrNo 3 and draw 90 give abbrphototemp_3_90.bin.
							strfileName = String.Format(m_DataFolder & "\abbrphototemp_{0}_{1}.bin", addressAbbr.AbbrNo, m_rnd.Next())

							If (IO.File.Exists(strfileName)) Then
								IO.File.Delete(strfileName)
							End If

							' AddressKind is fixed to Public by string concatenation rather than
							' by a placeholder, so the placeholders run only up to {5}, and
							' AddressNo carries the AbbrNo.
							xml = String.Format("<{0}><OperatorInfo><{1}>{2}</{1}></OperatorInfo><{3}>" _
												+ "Public" _
												+ "</{3}><{4}>{5}</{4}></{0}>",
												 "AppReqGetPhotoData" _
												  , "AuthKey" _
												  , m_AuthKey _
												  , "AddressKind" _
												  , "AddressNo" _
												  , addressAbbr.AbbrNo _
												  )

							myLogger.XmlLog("GetAbbrPhoto_In", xml)
							response = m_Req.Request("AppReqGetPhotoData", txRetryCount, txTimeout, xml, strfileName, errorRetry)
							myLogger.XmlLog("GetAbbrPhoto_Out", response)
							m_Response = response

							myLogger.log(strfileName, "GetAbbrPhoto_AttachmentFile")

							If CMessageUtility.IsAck(response, m_MessageNamespace) Then
								' データの取得に成功した場合
								log("GetAbbrPhoto", True, CResourceUtility.GetResourceMessage("Photo"))
								CMessageUtility.SetAbbrPhoto(response, m_MessageNamespace, strfileName, _
											addressAbbr)
							Else
								' データの取得に失敗した場合
								log("GetAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
								m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
								Me.GetOpenApiError()
								Return False
							End If
						Catch ex As Exception
							log("GetAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
							Return False
						Finally
							If (IO.File.Exists(strfileName)) Then
								IO.File.Delete(strfileName)
							End If
						End Try
					End If
				Next

				addressAbbr = Nothing

				Return True
			Catch ex As Exception
				Return False
			End Try
		End Function

		''' <summary>
		''' Mirrors GetAbbrSmime over ProgramKeyCollection, gated by isSupportGetSmimeForProramKey.
		''' It sends AddressType ProgramKey with the KeyNo as AddressNo and stores results through
		''' SetProgramKeySmime. GetProgramKey assigns a new collection, so calling it after this
		''' method drops the entries this method filled.
		''' </summary>
		Public Function GetProgramKeySmime() As Boolean
			If Not Me.isSupportAbbr Then
				'----------------------------------------------------------------------
				' アブリビエイテッドをサポートしない場合、何もせず次の処理へ
				'----------------------------------------------------------------------
				Return True
			End If

			If Not Me.isSupportGetSmimeForProramKey Then
				'----------------------------------------------------------------------
				' アドレス帳のS/MIMEをサポートしない場合、何もせず次の処理へ
				'----------------------------------------------------------------------
				Return True
			End If

			Dim response As String
			Dim xml As String
			Dim txRetryCount As Integer = 0
			Dim txTimeout As Integer = 1000
			Dim addressProgramKey As CProgramKey
			Dim errorRetry As Boolean = False
			Dim strfileName As String = ""

			Try
				For i As Integer = 0 To m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Count - 1
					addressProgramKey = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection(i)

					If addressProgramKey.SendConfiguration.AddressInfo.IsSmimeExist() = True Then
						Try
							' Example: KeyNo 7 with draw 55 gives
							' m_DataFolder\progsmimetemp_7_55.bin; an existing file at that path
							' is removed first.
							strfileName = String.Format(m_DataFolder & "\progsmimetemp_{0}_{1}.bin", addressProgramKey.KeyNo, m_rnd.Next())

							If (IO.File.Exists(strfileName)) Then
								IO.File.Delete(strfileName)
							End If

							xml = String.Format("<{0}><OperatorInfo><{1}>{2}</{1}></OperatorInfo><{3}>{4}</{3}><{5}>{6}</{5}></{0}>",
												 "AppReqGetSMime" _
												  , "AuthKey" _
												  , m_AuthKey _
												  , "AddressType" _
												  , "ProgramKey" _
												  , "AddressNo" _
												  , addressProgramKey.KeyNo _
												  )

							myLogger.XmlLog("GetProgramKeySmime_In", xml)
							response = m_Req.Request("AppReqGetSMime", txRetryCount, txTimeout, xml, strfileName, errorRetry)
							myLogger.XmlLog("GetProgramKeySmime_Out", response)
							m_Response = response

							myLogger.log(strfileName, "GetProgramKeySmime_AttachmentFile")

							If CMessageUtility.IsAck(response, m_MessageNamespace) Then
								' データの取得に成功した場合
								log("GetProgramKeySmime", True, addressProgramKey.KeyNo)
								CMessageUtility.SetProgramKeySmime(response, m_MessageNamespace, strfileName, addressProgramKey)
							Else
								' データの取得に失敗した場合
								log("GetProgramKeySmime", False, addressProgramKey.KeyNo)
								m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
								Me.GetOpenApiError()
								Return False
							End If
						Catch ex As Exception
							' addressProgramKey still refers to the entry being processed when the
							' exception occurred, so its KeyNo identifies the failing entry in the
							' log.
							log("GetProgramKeySmime", False, addressProgramKey.KeyNo)
							Return False
						Finally
							If (IO.File.Exists(strfileName)) Then
								IO.File.Delete(strfileName)
							End If
						End Try
					End If
				Next

				addressProgramKey = Nothing

				Return True
			Catch ex As Exception
				Return False
			End Try
		End Function

		''' <summary>
		''' Abbrを取得する
		''' </summary>
		''' <returns></returns>
		Public Function GetAbbrForEntryConfirm() As Boolean

			If Not Me.isSupportAbbr Then
				'----------------------------------------------------------------------
				' アブリビエイテッドをサポートしない場合、何もせず次の処理へ
				'----------------------------------------------------------------------
				Return True
			End If

			' SearchKey None and WellUse false are sent as literal text values in the request.
			Dim searckKey As String = "None"			' 検索キー
			Dim wellUse As String = "false"
			Dim response As String
			Dim xml As String
			Dim retryCount As Integer = 0								' 通信時リトライ回数
			Dim timeout As Integer = 1000								' タイムアウト時間
			' Start 1 with Length 1 asks for a single row of the Abbr list.
			Dim rowStart As Integer = 1									' 取得開始行
			Dim rowLength As Integer = 1									' 取得行数

			Try

				' Besides the offset range, the request asks for BackUp true together with a
				' BackUpPassword element; placeholders {16} and {17} supply only those two tag
				' names.
				xml = String.Format("<{0}><OperatorInfo><{1}>{2}</{1}></OperatorInfo><{3}><{4}>{5}</{4}><{6}>{7}</{6}><{8}><{9}>{10}</{9}><{11}><{12}>{13}</{12}><{14}>{15}</{14}></{11}></{8}>" _
								   + "<{16}>true</{16}><{17}>BACKUP_PASSWORD</{17}></{3}></{0}>",
									"AppReqGetAbbr" _
									 , "AuthKey" _
									 , m_AuthKey _
									 , "AbbrListCondition" _
									 , "SearchKey" _
									 , searckKey _
									 , "WellUse" _
									 , wellUse _
									 , "ObtainCondition" _
									 , "Type" _
									 , "OffsetList" _
									 , "OffsetRange" _
									 , "Start" _
									 , rowStart _
									 , "Length" _
									 , rowLength _
									 , "BackUp" _
									 , "BackUpPassword" _
									 )

				myLogger.XmlLog("GetAbbrForEntryConfirm_In", xml)
				response = m_Req.Request("AppReqGetAbbr", retryCount, timeout, xml)
				myLogger.XmlLog("GetAbbrForEntryConfirm_Out", response)
				m_Response = response

				' The reply goes into the existing AbbrCollection through SetAbbrList; unlike
				' GetGroupAbbr and GetProgramKey, this method does not rebuild the collection
				' first.
				If CMessageUtility.IsAck(response, m_MessageNamespace) Then
					' リスト取得に成功した場合

					' データの取得に成功した場合
					CMessageUtility.SetAbbrList(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.AbbrCollection)
				Else
					' データの取得に失敗した場合
					m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
					Me.GetOpenApiError()
					Return False
				End If

				Return True

			Catch ex As Exception
				Return False
			End Try

		End Function

		''' <summary>
		''' GroupAbbrを取得する
		''' </summary>
		''' <returns></returns>
		Public Function GetGroupAbbr() As Boolean

			If Not Me.isSupportGroupAbbr Then
				'----------------------------------------------------------------------
				' グループアドレスをサポートしない場合、何もせず次の処理へ
				'----------------------------------------------------------------------
				Return True
			End If

			Dim response As String
			Dim xml As String
			Dim retryCount As Integer = 0	 ' 通信時リトライ回数
			Dim timeout As Integer = 1000	 ' タイムアウト時間
			' Page size used by both paging loops below; it also serves as the threshold for
			' detecting the last page.
			Dim listLength As Integer = 20	 ' 取得行数(5回くらいの処理となるように設定)
			Dim maxValue As Integer

			Dim tgtRetryCounter As Integer
			Dim tgtStartIndex As Integer

			Try

				'----------------------------------------------------------------------
				'GroupAbbr情報の初期化
				'----------------------------------------------------------------------
				m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = Nothing
				' The collection is rebuilt with one default entry per number from 1 to
				' GroupAbbrConfiguration.MaxValue; e.g. MaxValue 50 gives entries numbered 1 to
				' 50. A MaxValue that Integer.Parse rejects throws into the outer Catch, so the
				' method returns False with the new collection still empty.
				m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = New CGroupAbbrCollection()
				For i As Integer = 1 To Integer.Parse(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue)
					Dim grpabbr As New CGroupAbbr
					grpabbr.SetDefault(True)
					grpabbr.GroupAbbrNo = i.ToString
					m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection.Add(grpabbr.Copy())
				Next

				'----------------------------------------------------------------------
				'GroupAbbrを取得する(Scan)
				'----------------------------------------------------------------------
				For i As Integer = 1 To 5
					tgtRetryCounter = i
					' With pages of 20 rows, passes 1 to 5 start at rows 1, 21, 41, 61 and 81, so
					' at most 100 Scan group entries are requested.
					tgtStartIndex = ((tgtRetryCounter - 1) * listLength) + 1

					xml = String.Format("<{0}><OperatorInfo><{1}>{2}</{1}></OperatorInfo><{3}><{4}>{5}</{4}><{6}>{7}</{6}><{8}>{9}</{8}><{10}><{11}>{12}</{11}><{13}><{14}>{15}</{14}><{16}>{17}</{16}></{13}></{10}></{3}></{0}>" _
										, "AppReqGetGroupAbbr" _
										, "AuthKey" _
										, m_AuthKey _
										, "GroupAbbrListCondition" _
										, "SendGroup" _
										, "Scan" _
										, "SearchKey" _
										, "None" _
										, "WellUse" _
										, "Off" _
										, "ObtainCondition" _
										, "Type" _
										, "OffsetList" _
										, "OffsetRange" _
										, "Start" _
										, tgtStartIndex _
										, "Length" _
										, listLength _
										)

					myLogger.XmlLog("GetGroupAbbr_Scan_In", xml)
					response = m_Req.Request("AppReqGetGroupAbbr", retryCount, timeout, xml)
					myLogger.XmlLog("GetGroupAbbr_Scan_Out", response)
					m_Response = response

					If CMessageUtility.IsAck(response, m_MessageNamespace) Then
						' リスト取得に成功した場合
						maxValue = CMessageUtility.SetGroupAbbrList(response, m_MessageNamespace, _
												m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)

						' SetGroupAbbrList's return value is compared with the page size. A short
						' page, e.g. 7 when 20 were asked for, ends the Scan paging early, and a
						' full page on pass 5 ends it anyway.
						If maxValue < listLength Then
							' 終了条件
							Exit For
						End If
					Else
						' データの取得に失敗した場合
						m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
						Me.GetOpenApiError()
						Return False
					End If
				Next

				'----------------------------------------------------------------------
				'GroupAbbrを取得する(Fax)
				'----------------------------------------------------------------------
				For i As Integer = 1 To 5
					' The Fax group is paged the same way into the same collection the Scan passes
					' filled. A failure here returns False after the Scan data has already been
					' stored.
					tgtRetryCounter = i
					tgtStartIndex = ((tgtRetryCounter - 1) * listLength) + 1

					xml = String.Format("<{0}><OperatorInfo><{1}>{2}</{1}></OperatorInfo><{3}><{4}>{5}</{4}><{6}>{7}</{6}><{8}>{9}</{8}><{10}><{11}>{12}</{11}><{13}><{14}>{15}</{14}><{16}>{17}</{16}></{13}></{10}></{3}></{0}>" _
										, "AppReqGetGroupAbbr" _
										, "AuthKey" _
										, m_AuthKey _
										, "GroupAbbrListCondition" _
										, "SendGroup" _
										, "Fax" _
										, "SearchKey" _
										, "None" _
										, "WellUse" _
										, "Off" _
										, "ObtainCondition" _
										, "Type" _
										, "OffsetList" _
										, "OffsetRange" _
										, "Start" _
										, tgtStartIndex _
										, "Length" _
										, listLength _
										)

					myLogger.XmlLog("GetGroupAbbr_Fax_In", xml)
					response = m_Req.Request("AppReqGetGroupAbbr", retryCount, timeout, xml)
					myLogger.XmlLog("GetGroupAbbr_Fax_Out", response)
					m_Response = response

					If CMessageUtility.IsAck(response, m_MessageNamespace) Then
						' リスト取得に成功した場合
						maxValue = CMessageUtility.SetGroupAbbrList(response, m_MessageNamespace, _
												m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)

						If maxValue < listLength Then
							' 終了条件
							Exit For
						End If
					Else
						' データの取得に失敗した場合
						m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
						Me.GetOpenApiError()
						Return False
					End If
				Next

				Return True
			Catch ex As Exception
				Return False
			End Try

		End Function

		''' <summary>
		''' GroupAbbrを取得する
		''' </summary>
		''' <returns></returns>
		Public Function GetGroupAbbrForEntryConfirm() As Boolean

			If Not Me.isSupportGroupAbbr Then
				'----------------------------------------------------------------------
				' グループアドレスをサポートしない場合、何もせず次の処理へ
				'----------------------------------------------------------------------
				Return True
			End If

			Dim response As String
			Dim xml As String
			Dim retryCount As Integer = 0	 ' 通信時リトライ回数
			Dim timeout As Integer = 1000	 ' タイムアウト時間
			' Only one row is requested, and only from the Scan group.
			Dim listLength As Integer = 1	 ' 取得行数

			Try

				'----------------------------------------------------------------------
				'GroupAbbrを取得する(Scan)
				'----------------------------------------------------------------------
					xml = String.Format("<{0}><OperatorInfo><{1}>{2}</{1}></OperatorInfo><{3}><{4}>{5}</{4}><{6}>{7}</{6}><{8}>{9}</{8}><{10}><{11}>{12}</{11}><{13}><{14}>{15}</{14}><{16}>{17}</{16}></{13}></{10}></{3}></{0}>" _
										, "AppReqGetGroupAbbr" _
										, "AuthKey" _
										, m_AuthKey _
										, "GroupAbbrListCondition" _
										, "SendGroup" _
										, "Scan" _
										, "SearchKey" _
										, "None" _
										, "WellUse" _
										, "Off" _
										, "ObtainCondition" _
										, "Type" _
										, "OffsetList" _
										, "OffsetRange" _
										, "Start" _
										, 1 _
										, "Length" _
										, listLength _
										)

					myLogger.XmlLog("GetGroupAbbrForEntryConfirm_In", xml)
					response = m_Req.Request("AppReqGetGroupAbbr", retryCount, timeout, xml)
					myLogger.XmlLog("GetGroupAbbrForEntryConfirm_Out", response)
					m_Response = response

					' SetGroupAbbrList's count is ignored here. The target is whatever
					' GroupAbbrCollection currently holds, because this method does not rebuild
					' it.
					If CMessageUtility.IsAck(response, m_MessageNamespace) Then
						' リスト取得に成功した場合
						CMessageUtility.SetGroupAbbrList(response, m_MessageNamespace, _
												m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
					Else
						' データの取得に失敗した場合
						m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
						Me.GetOpenApiError()
						Return False
					End If

				Return True
			Catch ex As Exception
				Return False
			End Try

		End Function

		''' <summary>
		''' ProgramKeyを取得する
		''' </summary>
		''' <returns></returns>
		Public Function GetProgramKey() As Boolean

			If Not Me.isSupportProgramKey Then
				'----------------------------------------------------------------------
				' プログラムキーをサポートしない場合、何もせず次の処理へ
				'----------------------------------------------------------------------
				Return True
			End If

			Dim response As String
			Dim xml As String
			Dim retryCount As Integer = 0	 ' 通信時リトライ回数
			Dim timeout As Integer = 1000	 ' タイムアウト時間
			' Page size for the Send group loop; it also serves as the threshold for the last
			' page.
			Dim listLength As Integer = 100	 ' 取得行数(5回くらいの処理となるように設定)
			Dim maxValue As Integer
			Dim tgtRetryCounter As Integer
			Dim tgtStartIndex As Integer

			Try

				'----------------------------------------------------------------------
				'ProgramKey情報の初期化
				'----------------------------------------------------------------------
				m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = Nothing
				m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = New CProgramKeyCollection()
				Dim maxProgramKeyValue As Integer
				' If MaxValue does not parse, the count falls back to 0, so the collection stays
				' empty instead of the method failing, and the paging below still runs.
				Try
					maxProgramKeyValue = Integer.Parse(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue)
				Catch ex As Exception
					maxProgramKeyValue = 0
				End Try
				For i As Integer = 1 To maxProgramKeyValue
					Dim programKey As New CProgramKey
					programKey.SetDefault(True)
					' RmtApキャプチャ後に型番を判定
					If (m_targetDevice.IsA4Device = True) Then
						programKey.ScanConfiguration.OriginalSize.SetDefaultForA4()
					End If

					' On a device that reports both IsA4Device and IsSparrowDevice, the
					' IsSparrowDevice original-size defaults are applied after the A4 ones.
					If (m_targetDevice.IsSparrowDevice = True) Then
						programKey.ScanConfiguration.OriginalSize.SetDefaultForSparrow()
					End If

					programKey.KeyNo = i.ToString

					m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Add(programKey.Copy())
				Next

				'----------------------------------------------------------------------
				'ProgramKeyを取得する(Send)
				'----------------------------------------------------------------------
				For i As Integer = 1 To 4
					' Four passes of 100 rows start at 1, 101, 201 and 301, covering up to 400
					' Send group program keys.
					tgtRetryCounter = i
					tgtStartIndex = ((tgtRetryCounter - 1) * listLength) + 1

					' Unlike the address requests, this one puts a RequestItem of ProgramKey
					' before OperatorInfo and a SendGroup of Send after the ObtainCondition, and
					' it asks for BackUp true.
					xml = String.Format("<{0}><RequestItem>ProgramKey</RequestItem><OperatorInfo><{1}>{2}</{1}></OperatorInfo>" _
									  + "<{3}><{4}><{5}>{6}</{5}><{7}><{8}>{9}</{8}><{10}>{11}</{10}></{7}></{4}><{12}>{13}</{12}>" _
									  + "<{14}>true</{14}><{15}>BACKUP_PASSWORD</{15}></{3}></{0}>" _
										, "AppReqGetProgramKey" _
										, "AuthKey" _
										, m_AuthKey _
										, "ProgramKeyListCondition" _
										, "ObtainCondition" _
										, "Type" _
										, "OffsetList" _
										, "OffsetRange" _
										, "Start" _
										, tgtStartIndex _
										, "Length" _
										, listLength _
										, "SendGroup" _
										, "Send" _
										, "BackUp" _
										, "BackUpPassword" _
										)

					myLogger.XmlLog("GetProgramKey_Send_In", xml)
					response = m_Req.Request("AppReqGetProgramKey", retryCount, timeout, xml)
					myLogger.XmlLog("GetProgramKey_Send_Out", response)
					m_Response = response

					' SetProgramKeyList also receives the compact XPS and installed-HDD flags,
					' read here from DeviceAdminSetting in DeviceDataB02. A Nothing on that path
					' throws into the outer Catch, and the method returns False.
					If CMessageUtility.IsAck(response, m_MessageNamespace) Then
						' リスト取得に成功した場合
						maxValue = CMessageUtility.SetProgramKeyList(response, m_MessageNamespace,
											m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection,
											m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps _
											, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled _
											)
						' A count below 100 ends the paging, e.g. 37 on pass 2 means no third
						' request is sent.
						If maxValue < listLength Then
							' 終了条件
							Exit For
						End If
					Else
						' データの取得に失敗した場合
						m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
						Me.GetOpenApiError()
						Return False
					End If
				Next

				Return True
			Catch ex As Exception
				Return False
			End Try

		End Function

		''' <summary>
		''' ProgramKeyを取得する
		''' </summary>
		''' <returns></returns>
		Public Function GetProgramKeyForEntryConfirm() As Boolean

			If Not Me.isSupportProgramKey Then
				'----------------------------------------------------------------------
				' プログラムキーをサポートしない場合、何もせず次の処理へ
				'----------------------------------------------------------------------
				Return True
			End If


			Dim response As String
			Dim xml As String
			Dim retryCount As Integer = 0								' 通信時リトライ回数
			Dim timeout As Integer = 1000								' タイムアウト時間
			Dim rowStart As Integer = 1									' 取得開始行
			' One row from the Scan group is requested, using the same message shape as
			' GetProgramKey.
			Dim rowLength As Integer = 1									' 取得行数

			Try

				'----------------------------------------------------------------------
				'ProgramKeyを取得する(Scan)
				'----------------------------------------------------------------------
				xml = String.Format("<{0}><RequestItem>ProgramKey</RequestItem><OperatorInfo><{1}>{2}</{1}></OperatorInfo>" _
								  + "<{3}><{4}><{5}>{6}</{5}><{7}><{8}>{9}</{8}><{10}>{11}</{10}></{7}></{4}><{12}>{13}</{12}>" _
								  + "<{14}>true</{14}><{15}>BACKUP_PASSWORD</{15}></{3}></{0}>" _
									, "AppReqGetProgramKey" _
									, "AuthKey" _
									, m_AuthKey _
									, "ProgramKeyListCondition" _
									, "ObtainCondition" _
									, "Type" _
									, "OffsetList" _
									, "OffsetRange" _
									, "Start" _
									, rowStart _
									, "Length" _
									, rowLength _
									, "SendGroup" _
									, "Scan" _
									, "BackUp" _
									, "BackUpPassword" _
									)

				myLogger.XmlLog("GetProgramKeyForEntryConfirm_In", xml)
				response = m_Req.Request("AppReqGetProgramKey", retryCount, timeout, xml)
				myLogger.XmlLog("GetProgramKeyForEntryConfirm_Out", response)
				m_Response = response

				' The row is stored into the existing ProgramKeyCollection with the same XPS and
				' HDD flags, without rebuilding the collection.
				If CMessageUtility.IsAck(response, m_MessageNamespace) Then
					' リスト取得に成功した場合

					' データの取得に成功した場合
					CMessageUtility.SetProgramKeyList(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection,
										m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps _
										, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled _
										)
				Else
					' データの取得に失敗した場合
					m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
					Me.GetOpenApiError()
					Return False
				End If

				Return True
			Catch ex As Exception
				Return False
			End Try
		End Function

		''' <summary>
		''' Authenticationを取得する(GetDevicePermanentSetting)
		''' </summary>
		''' <returns></returns>
		Public Function GetDevicePermanentSetting_Authentication() As Boolean

			' Reads the Authentication item of the device's permanent settings into
			' DeviceDataB02.Authentication.AuthSetting; the request string is built before the
			' Try.
			Dim response As String
			Dim xml As String
			xml = String.Format("<{0}><OperatorInfo><{1}>{2}</{1}></OperatorInfo><{3}>{4}</{3}></{0}>", _
				"AppReqGetDevicePermanentSetting", _
				"AuthKey", _
				m_AuthKey, _
				"RequestItem", _
				"Authentication" _
				)
			Dim retryCount As Integer = 0    ' 通信時リトライ回数
			' Both authentication requests pass 0 as the timeout, while the address requests pass
			' 1000.
			Dim timeout As Integer = 0    ' タイムアウト時間

			Try
				myLogger.XmlLog("GetDevicePermanentSetting_Authentication_In", xml)
				response = m_Req.Request("AppReqGetDevicePermanentSetting", retryCount, timeout, xml)
				myLogger.XmlLog("GetDevicePermanentSetting_Authentication_Out", response)
				m_Response = response

				If CMessageUtility.IsAck(response, m_MessageNamespace) Then
					' データの取得に成功した場合
					log("GetAuthPermanentSetting", True)

					' If SetAuthentication returns False, the method returns False with no further
					' log and leaves m_Fault unchanged, after success has already been logged for
					' the reply.
					If Not CMessageUtility.SetAuthentication(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
						' Authenticationの設定に失敗した場合

						Return False
					End If
				Else
					' データの取得に失敗した場合
					m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
					Me.GetOpenApiError()

					log("GetAuthPermanentSetting", False)

					Return False
				End If

				Return True
			Catch ex As Exception
				Return False
			End Try

		End Function

#End Region

#Region "ExecuteメソッドIn/Out用処理（RmtAp）"

		''' <summary>
		''' Authenticationを設定する(SetDevicePermanentSetting)
		''' </summary>
		''' <returns></returns>
		Public Function WriteDevicePermanentSetting_Authentication() As Boolean

			Dim response As String
			Dim xml As String
			Dim retryCount As Integer = 0    ' 通信時リトライ回数
			Dim timeout As Integer = 0    ' タイムアウト時間

			Try
				Dim content As String
				' The IP filter flag and the AuthSetting are read from DeviceData, not from
				' DeviceDataB02 which the read methods fill, so the write sends whatever
				' DeviceData holds.
				Dim isSupportIPFIilter As Boolean = m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting
				content = CMessageUtility.GetAuthSettingMessage(m_targetDevice.DeviceData.Authentication.AuthSetting, m_MessageNamespace, _
																isSupportIPFIilter)

				' This is the only request in this class part that carries m_LockKey, in a LockKey
				' element. The markup from GetAuthSettingMessage is appended as-is after
				' RequestItem.
				xml = String.Format("<{0}><OperatorInfo><{1}>{2}</{1}></OperatorInfo><{3}>{4}</{3}><{5}>{6}</{5}>{7}</{0}>", _
					"AppReqSetDevicePermanentSetting", _
					"AuthKey", _
					m_AuthKey, _
					"LockKey", _
					m_LockKey, _
					"RequestItem", _
					"Authentication", _
					content _
					)

				Dim mode As DataObjectV74.Device.UserAuth.Parameter.CServerSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting

				' When the content contains an empty ReusableTimeV2 element at an index above 1,
				' the xml is passed to delTag with the ActiveDirectoryTicket tag before sending. A
				' match at index 0 or 1 does not trigger this.
				If (content.IndexOf("<ReusableTimeV2 />") > 1) Then
					xml = delTag(xml, "<ActiveDirectoryTicket>")
				End If

				myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_In", xml)
				response = m_Req.Request("AppReqSetDevicePermanentSetting", retryCount, timeout, xml)
				myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_Out", response)
				m_Response = response

				' An Ack is logged as success and returns True; any other reply records the fault,
				' logs failure and returns False.
				If CMessageUtility.IsAck(response, m_MessageNamespace) Then
					' データの取得に成功した場合
					log("SetAuthPermanentSetting", True)
				Else
					' データの取得に失敗した場合
					m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
					Me.GetOpenApiError()

					log("SetAuthPermanentSetting", False)

					Return False
				End If

				Return True
			Catch ex As Exception
				Return False
			End Try

		End Function
#End Region

	End Class
End Namespace
