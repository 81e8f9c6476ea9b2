' Reads and writes device settings, picks and unpacks a WSDL package, resolves host names and
' clears address-book data through device OpenAPI requests. Each device call builds an XML request
' carrying m_AuthKey, masks that key before logging, sends it through m_Req.Request, stores the
' raw reply in m_Response and, on a non-ACK reply, keeps the fault in m_Fault. The Get methods
' parse ACK replies into m_targetDevice.DeviceDataB02, while WriteBoxPermanentSetting and the
' delete methods read from m_targetDevice.DeviceData. The three package deletes share m_FileID and
' record what they sent in m_HashTableFileID under that ID. Failures are reported as False rather
' than thrown.
Imports System.Net.Sockets
Imports System.Xml.Serialization
Imports System.IO
Imports System.Collections.Specialized
Imports System.Security.Cryptography
Imports System.IO.Compression
Imports System.Net

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Security
Imports DRADEVIO.bt.psa.v4.SdkLibV67.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.HttpRequester
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.HttpRequester

#Region " Name of refering class and methods "
' DRADEVIO.bt.psa.v4.SdkLibV51.Data.SCGMF_ERRORBASE
#End Region

#Region " Reference List "
' 1)要件定義書     DS3-PJT-PSA-010-WB2_Phase2要件定義
' 2)外部設計書     DS3-PJT-PSA-010-WB2_Phase2外部設計
'

#End Region


Namespace SdkLibV67.ComSequence

	Partial Public MustInherit Class CSdkSequence

#Region "field"

		' DefinitionTable.
#Region "field DefinitionTable"


		' ''' <summary>
		' ''' Minerva_SBKに利用される1st SystemOID
		' ''' </summary>

		' ''' <summary>
		' ''' ZeusSBKに利用される1st SystemOID
		' ''' </summary>

		' ''' <summary>
		' ''' Helios_LPhase2に利用される1st SystemOID
		' ''' </summary>


#End Region
#End Region

#Region "Method"

#Region "Boxに対するGet<b02>"


		''' <summary>
		''' デバイスからSystemConnection設定を取得する<b02>
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function GetDeviceInfoDetail_SystemConnection() As Boolean

			' m_AuthKey is placed into the XML as is; the same "<AuthKey>key</AuthKey>" substring
			' is replaced with **** before logging, so the masking only works while this exact
			' element text is used.
			Dim getRequestMsg As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>SystemConnection</RequestItem>" & _
				"<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

			' Both integers stay zero and are passed unchanged to m_Req.Request.
			Dim uri As Integer = 0
			Dim sid As Integer = 0

			Try

				myLogger.XmlLog("GetDeviceInfoDetail_SystemConnectionSetting_In", getRequestMsg.Replace(String.Format("<AuthKey>{0}</AuthKey>", m_AuthKey), "<AuthKey>****</AuthKey>"))
				' m_Response keeps the raw reply even when it is a fault, so callers can still
				' inspect the last response after a False return.
				Dim ackXml As String = m_Req.Request("AppReqGetDeviceInfoDetail", uri, sid, getRequestMsg)
				myLogger.XmlLog("GetDeviceInfoDetail_SystemConnectionSetting_Out", ackXml)
				m_Response = ackXml

				' On ACK the reply is parsed into the SystemConnection object of DeviceDataB02. On
				' any other reply the fault goes to m_Fault and GetOpenApiError runs before
				' returning False.
				If (CMessageUtility.IsAck(ackXml, m_MessageNamespace)) Then

					CMessageUtility.SetSystemConnectionSetting(ackXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SystemConnection)

				Else
					m_Fault = CMessageUtility.GetFault(ackXml, m_MessageNamespace)
					GetOpenApiError()
					Return False
				End If

				Return True

			Catch ex As Exception

				' Any exception returns False without logging and without touching m_Fault, so
				' m_Fault may still hold the fault from an earlier call.
				Return False

			End Try

		End Function

		''' <summary>
		''' デバイスからBmlinks設定を取得する<b02>
		''' </summary>
		Public Function GetDeviceInfoDetail_Bmlinks() As Boolean

			' Wsdl情報をサーバーに登録する場合は、正常終了
			If (m_SupportApiList.Contains("AppReqGetWsdl")) Then Return True

			' When the early return above is taken, BmlinksSetting keeps whatever it held before
			' and no request is sent.
			Dim getRequestMsg As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Bmlinks</RequestItem>" & _
				"<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

			Dim uri As Integer = 0
			Dim sid As Integer = 0

			Try

				myLogger.XmlLog("GetDeviceInfoDetail_BmlinksSetting_In", getRequestMsg.Replace(String.Format("<AuthKey>{0}</AuthKey>", m_AuthKey), "<AuthKey>****</AuthKey>"))
				' Uses the same request path as the SystemConnection fetch; only RequestItem
				' differs.
				Dim ackXml As String = m_Req.Request("AppReqGetDeviceInfoDetail", uri, sid, getRequestMsg)
				myLogger.XmlLog("GetDeviceInfoDetail_BmlinksSetting_Out", ackXml)
				m_Response = ackXml

				If (CMessageUtility.IsAck(ackXml, m_MessageNamespace)) Then

					' The parsed result lands under NetworkSetting, not DeviceDetailInfo as in the
					' SystemConnection fetch.
					CMessageUtility.SetBmlinksSetting(ackXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.BmlinksSetting)

				Else
					m_Fault = CMessageUtility.GetFault(ackXml, m_MessageNamespace)
					GetOpenApiError()
					Return False
				End If

				Return True

			Catch ex As Exception

				' Exceptions are swallowed into False with no log entry and no fault recorded.
				Return False

			End Try

		End Function

		''' <summary>
		''' デバイスからSsdp設定を取得する<b02>
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function GetDeviceInfoDetail_Ssdp() As Boolean

			' Wsdl情報をサーバーに登録する場合は、正常終了
			If (m_SupportApiList.Contains("AppReqGetWsdl")) Then Return True

			' This method short-circuits on AppReqGetWsdl in the same way as the Bmlinks fetch,
			' leaving SsdpSetting unchanged when it does.
			Dim getRequestMsg As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ssdp</RequestItem>" & _
				"<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

			Dim uri As Integer = 0
			Dim sid As Integer = 0


			Try

				myLogger.XmlLog("GetDeviceInfoDetail_Ssdp_In", getRequestMsg.Replace(String.Format("<AuthKey>{0}</AuthKey>", m_AuthKey), "<AuthKey>****</AuthKey>"))
				Dim ackXml As String = m_Req.Request("AppReqGetDeviceInfoDetail", uri, sid, getRequestMsg)
				myLogger.XmlLog("GetDeviceInfoDetail_Ssdp_Out", ackXml)
				m_Response = ackXml

				If (CMessageUtility.IsAck(ackXml, m_MessageNamespace)) Then

					' Fills NetworkSetting.SsdpSetting from the ACK reply.
					CMessageUtility.SetSsdpSetting(ackXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.SsdpSetting)

				Else
					m_Fault = CMessageUtility.GetFault(ackXml, m_MessageNamespace)
					GetOpenApiError()
					Return False
				End If

				Return True

			Catch ex As Exception

				' As in the other detail fetches, an exception yields False with nothing logged.
				Return False

			End Try

		End Function

		''' <summary>
		''' デバイスからBox情報を取得する
		''' </summary>
		Public Function GetBoxPermanentSetting() As Boolean

			' Uses AppReqGetDevicePermanentSetting rather than the detail request, with Box as the
			' single requested item.
			Dim getRequestMsg As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
							"<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
							"<RequestItem>Box</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)

			Dim uri As Integer = 0
			Dim sid As Integer = 0

			Try
				myLogger.XmlLog("GetBoxPermanentSetting_In", getRequestMsg.Replace(String.Format("<AuthKey>{0}</AuthKey>", m_AuthKey), "<AuthKey>****</AuthKey>"))
				Dim ackXml As String = m_Req.Request("AppReqGetDevicePermanentSetting", uri, sid, getRequestMsg)
				myLogger.XmlLog("GetBoxPermanentSetting_Out", ackXml)
				m_Response = ackXml

				If (CMessageUtility.IsAck(ackXml, m_MessageNamespace)) Then

					' A parse failure by SetBoxPermanentSetting returns False without a log entry,
					' without m_Fault and without LastError. Only the NAK branch below sets those.
					If Not CMessageUtility.SetBoxPermanentSetting(ackXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box) Then

						Return False
					End If
					log("GetBoxPermanentSetting", True)
				Else
					m_Fault = CMessageUtility.GetFault(ackXml, m_MessageNamespace)

					GetOpenApiError()
					log("GetBoxPermanentSetting", False)
					' LastError is set to GETCONFIG only for a device NAK. The exception path logs
					' the failure but leaves LastError as it was.
					LastError = ESDKLIBERROR.GETCONFIG
					Return False
				End If

				Return True

			Catch ex As Exception

				' Unlike the detail fetches, this method logs the failure when an exception
				' occurs.
				log("GetBoxPermanentSetting", False)

				Return False

			End Try

		End Function

		''' <summary>
		''' デバイスにBox情報を設定する
		''' </summary>
		Public Function WriteBoxPermanentSetting() As Boolean

			' Both integers are zero and only serve as the two integer arguments of m_Req.Request.
			Dim wifi As Integer = 0
			Dim uri As Integer = 0

			' The Box to write comes from DeviceData, while GetBoxPermanentSetting fills
			' DeviceDataB02, so a value fetched there is not what gets written here.
			If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box Is Nothing Then
				'初期設定にBoxがない場合は何もせず成功とする。
				Return True
			End If

			Try

				'Box設定のメッセージを生成する
				Dim Messege As String = CMessageUtility.GetPermanentSettingBoxMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box, m_MessageNamespace)
				' Besides the masked AuthKey, the request carries whatever m_LockKey currently
				' holds. The serialized Box fragment is appended after LockKey as the last child.
				Dim requestMsg As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>" & _
					 "Box</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>" & _
					 "{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, Messege)

				myLogger.XmlLog("WriteBoxPermanentSetting_In", requestMsg.Replace(String.Format("<AuthKey>{0}</AuthKey>", m_AuthKey), "<AuthKey>****</AuthKey>"))
				' The request is sent once with no retry; the outcome rests entirely on the ACK
				' check below.
				Dim responseMsg As String = m_Req.Request("AppReqSetDevicePermanentSetting", wifi, uri, requestMsg)
				myLogger.XmlLog("WriteBoxPermanentSetting_Out", responseMsg)
				m_Response = responseMsg

				'デバイス返信情報が正常なものであるかを調べる
				If (CMessageUtility.IsAck(responseMsg, m_MessageNamespace)) Then

					log("WriteBoxPermanentSetting", True)

				Else
					m_Fault = CMessageUtility.GetFault(responseMsg, m_MessageNamespace)

					GetOpenApiError()
					log("WriteBoxPermanentSetting", False)
					Return False
				End If

				Return True

			Catch ex As Exception
				' An exception is logged as a failed write and returned as False. m_Fault is not
				' updated here.
				log("WriteBoxPermanentSetting", False)

				Return False
			End Try

		End Function

		''' <summary>
		''' Compares the Box settings of m_BeforeDeviceData and m_AfterDeviceData through
		''' CBox.Equals. The result is only as precise as that Equals. A Nothing before-Box raises
		''' NullReferenceException here, while a Nothing after-Box is simply passed to Equals.
		''' </summary>
		Protected Function isModifiedBoxPermanentSetting() As Boolean

			Dim oldSetting As CBox = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Box
			Dim curSetting As CBox = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Box

			Dim isModifiedCategory As Boolean = Not (oldSetting.Equals(curSetting))

			Return isModifiedCategory

		End Function

#End Region

#Region "WsdlExtract (Zip)"
		''' <summary>
		''' Wsdl抽出処理
		''' <list type="bullet">
		'''  <item>①:SystemOIDテーブルから該当するWsdlを取り出す。</item>
		'''  <item>②:①にて取り出したwsdlのパックファイルをWSDL格納先に展開する。</item>
		''' </list>
		''' </summary>
		''' <returns>常にFalseを返す</returns>
		''' <remarks></remarks>
		Protected Function WsdlExtractZip() As Boolean

			' ①:SystemOIDテーブルから該当するWsdlを取り出す。
			Dim zeusDRAVATRO1stSysOid As ArrayList = New ArrayList	'superBlack System OID用
			' The OID tables are copied into ArrayLists so they can be tested with Contains below.
			Dim zeusSZX01stSysOid As ArrayList = New ArrayList	'SuperBlackZX01 System OID用
			Dim zeusS1stSysOid As ArrayList = New ArrayList      'Super
			Dim minervaDRAVATRO1stSysOid As ArrayList = New ArrayList      'Minerva System OID用
			Dim helipsL1stSysOid As ArrayList = New ArrayList    ' Helios-LPhase2用
			Dim welsadex2ndSysOid As ArrayList = New ArrayList    ' Welsadex2nd用

			zeusS1stSysOid.AddRange(ZuesS1stSysOIDTable)                       ' ｛ZeusS用

			welsadex2ndSysOid.AddRange(Welsadex2ndSysOIDTable)
			helipsL1stSysOid.AddRange(HeliosL1stSysOIDTable)               ' ｛Helios-LPhase2用
			minervaDRAVATRO1stSysOid.AddRange(MinervaDRAVATRO1stSysOIDTable)   ' ｛Minerva-SBK用
			zeusSZX01stSysOid.AddRange(ZeusSZX01stSysOIDTable)
			zeusDRAVATRO1stSysOid.AddRange(ZeusDRAVATRO1stSysOIDTable)   	' ｛ZeusSBK用

			zeusS1stSysOid.Sort()
			welsadex2ndSysOid.Sort()
			helipsL1stSysOid.Sort()
			minervaDRAVATRO1stSysOid.Sort()
			zeusSZX01stSysOid.Sort()
			zeusDRAVATRO1stSysOid.Sort()

			Dim zipFile As String
			' The device OID loses its last two characters before lookup; for example "a.b.c.7"
			' becomes "a.b.c". The tables are tested in this order and the first match wins. An
			' OID shorter than two characters makes Substring throw, and nothing here catches it.
			If zeusDRAVATRO1stSysOid.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then

				' SuperBlack
				zipFile = m_DataFolder + "\Define\ZeusDRAVATROPh10Plugin\WSDL\wsdl_ZeusDRAVATROPh10.zip"

			ElseIf zeusSZX01stSysOid.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then

				' ZeusSZX01
				zipFile = m_DataFolder + "\Define\ZeusDRAVATROPh10Plugin\WSDL\wsdl_ZeusSZX0Ph10.zip"

			ElseIf minervaDRAVATRO1stSysOid.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then

				' Minerva DRAVATRO
				zipFile = m_DataFolder + "\Define\ZeusDRAVATROPh10Plugin\WSDL\wsdl_MnvDRAVATROPh10.zip"

			ElseIf helipsL1stSysOid.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then

				' Helios_l
				zipFile = m_DataFolder + "\Define\ZeusDRAVATROPh10Plugin\WSDL\wsdl_GarladorLPh20.zip"

			ElseIf zeusS1stSysOid.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then

				' Super
				zipFile = m_DataFolder + "\Define\ZeusDRAVATROPh10Plugin\WSDL\wsdl_ZeusSPh20.zip"

			Else

				' WELSADEX
				zipFile = m_DataFolder + "\Define\ZeusDRAVATROPh10Plugin\WSDL\wsdl_WelsadexPh20.zip"

			End If

			' WSDL格納先パス
			Dim extractFolder As String = m_DataFolder + "\Define\ZeusDRAVATROPh10Plugin\WSDL"

			'WsdlパックファイルをWSDL格納先に展開する
			CZipUtility.ExtractZip(zipFile, extractFolder)

		End Function
#End Region

#Region "文字列変換"
		''' <summary>
		''' Returns a string that represents a IP Address or a DomainName.
		''' </summary>
		''' <param name="source">The domain name or a IP string</param>
		''' <returns>A string that represents a IP Address.</returns>
		Protected Shared Function toIpAddress(ByVal source As String) As String
			Try
				'Dns.GetHostAddresses() does not resolve a IP address
				Dim ipAddresses() As IPAddress = Dns.GetHostAddresses(source)

				' With no address found the input is returned unchanged, so callers always get a
				' usable string back.
				If (ipAddresses Is Nothing = True OrElse ipAddresses.Length = 0) Then
					Return source
				End If

				' Only the first resolved address is used, whether IPv4 or IPv6, in the order the
				' resolver returns them.
				Return ipAddresses(0).ToString()

			Catch ex As Exception
				' A resolution failure, including a Nothing input, returns source as it was
				' passed.
				Return source
			End Try
		End Function
#End Region

#Region "アドレス帳_アドレス_PackageAPI"

		''' <summary>
		''' ABBRのクリア
		''' </summary>
		''' <param name="executedCount">処理済件数</param>
		''' <param name="dProgressValue">進捗値[%]</param>
		''' <returns>成否</returns>
		Public Function DeleteAbbrByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

			'ABBRのクリア方式がサーバー間通信(WebDAV)以外の場合
			If Not isSupportAbbr() Then
				' This return happens before the Try block, so executedCount is not assigned on
				' this path.
				Return True
			End If

			Dim iFirstPosition As Integer = 0	'開始位置
			' The start position 0 and the batch size 1000 are passed straight to m_Req.Request
			' together with the attachment.
			Dim addressBookConnectionCount As Integer = 1000	'一回のコネクションで送信する件数

			Dim processedAbbrCount As Integer = 0	 	'処理済件数
			Dim abbrNumber As Integer = 0 								'Abbr登録数

			Dim result As Boolean = True

			Dim appReqSetPackageData As CAppReqSetPackageData = New CAppReqSetPackageData()
			' The temporary CSV attachment path is derived from the given prefix. The Finally
			' block deletes it on every exit from the Try block.
			Dim attachFileName As String = getAttachFileName("tmppkgad0")

			Dim makedHash As Hashtable = New Hashtable
			Dim registHash As Hashtable = New Hashtable

			Try
				' リクエストデータ生成
				appReqSetPackageData.OperatorInfo.AuthKey = m_AuthKey
				appReqSetPackageData.LockKey = m_LockKey
				appReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.Abbr
				appReqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
				appReqSetPackageData.ReportInfo.Address = m_MyAddress
				appReqSetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
				appReqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Delete
				appReqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
				appReqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
				' The ID advances before the collection is checked, so a call that finds nothing
				' to delete still uses up an ID.
				m_FileID += 1										 'Pakage APIの中で登録操作・削除操作に関わらず、ファイルＩＤインクリメント
				appReqSetPackageData.FileID = m_FileID

				' The serialized request carries the same FileID later used as the key in
				' m_HashTableFileID.
				Dim requestMsg As String = CXmlSerializeUtility.GetSerializedXml(appReqSetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)
				'第一パラメータは全て固定にする、内部でMIMEの構造を作る

				Dim ackMSG As String

				' Writes the deletion CSV for AbbrCollection into attachFileName and fills
				' makedHash with the entries written. The OpenAPI version is cast to Version, and
				' its major and minor numbers are passed as strings.
				CMessageUtility.MakeAbbrPackageDataForDelete(CType(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString, CType(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString, m_ProductName, attachFileName, _
					m_targetDevice.DeviceData.Address.AbbrCollection, makedHash)

				' An empty or Nothing makedHash means there is nothing to delete. The method
				' returns True without sending, and Finally still removes any file that was
				' written.
				If Not (makedHash Is Nothing) AndAlso (makedHash.Count <> 0) Then

					myLogger.XmlLog("DeleteAbbrByPackage_In", requestMsg.Replace(String.Format("<AuthKey>{0}</AuthKey>", m_AuthKey), "<AuthKey>****</AuthKey>"))

					' The request is sent as a single call; the attachment file travels with the
					' serialized XML.
					ackMSG = m_Req.Request("AppReqSetPackageData", iFirstPosition, addressBookConnectionCount, requestMsg, attachFileName, result)

					' XMLログを出力する。
					m_Response = ackMSG
					myLogger.XmlLog("DeleteAbbrByPackage_Out", ackMSG)

				Else
					Return True
				End If

				'処理終了の判断を行うため、登録したデータを記憶する
				registHash.Add("DeleteAbbrMsg", makedHash)

				'処理終了の判断を行うため、ファイルＩＤで登録したデータをもう一度記憶する
				m_HashTableFileID(m_FileID) = registHash

				myLogger.log(attachFileName, "DeleteAbbrByPackage_AttachmentFile", "")

				' The registration above runs before this ACK check, so even a rejected request
				' leaves its entry in m_HashTableFileID.
				If CMessageUtility.IsAck(ackMSG, m_MessageNamespace) Then
					log("DeletePackageData", True, GetMessageResource("Abbr"))
				Else
					' This branch records the fault but does not call GetOpenApiError, unlike the
					' ProgramKey delete.
					m_Fault = CMessageUtility.GetFault(ackMSG, m_MessageNamespace)
					log("DeletePackageData", False, GetMessageResource("Abbr"))
					Return False
				End If

				Return True

			Catch ex As Exception

				' Exceptions become False. The Finally block then still sets executedCount and
				' tries to delete the temporary file, ignoring any error from that delete.
				Return False
			Finally
				'戻り値を設定
				executedCount = processedAbbrCount

				'一時ファイルを削除する
				If File.Exists(attachFileName) Then
					Try
						File.Delete(attachFileName)
					Catch ex As Exception
						'削除できない場合も続行する
					End Try
				End If

			End Try

		End Function

		''' <summary>
		''' GROUP-ABBRのクリア
		''' </summary>
		''' <param name="executedCount">処理済件数</param>
		''' <param name="dProgressValue">進捗値[%]</param>
		''' <returns>成否</returns>
		Public Function DeleteGroupAbbrByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

			'GROUP-ABBRのクリア方式がサーバー間通信(WebDAV)以外の場合
			If Not isSupportGroupAbbr() Then
				' As in the Abbr delete, this early return skips the Finally block, so
				' executedCount keeps the caller's value.
				Return True
			End If

			Dim iFirstPosition As Integer = 0	'開始位置
			Dim addressBookConnectionCount As Integer = 1000	'一回のコネクションで送信する件数

			Dim processedGroupAbbrCount As Integer = 0 		'処理済件数
			Dim groupAbbrNumber As Integer = 0 						'GroupAbbr登録数

			Dim result As Boolean = True

			Dim appReqSetPackageData As CAppReqSetPackageData = New CAppReqSetPackageData()
			' The different prefix keeps this attachment file apart from those of the Abbr and
			' ProgramKey deletes.
			Dim attachFileName As String = getAttachFileName("tmppkggd0")

			Dim makedHash As Hashtable = New Hashtable
			Dim registHash As Hashtable = New Hashtable

			Try
				' リクエストデータ生成
				appReqSetPackageData.OperatorInfo.AuthKey = m_AuthKey
				appReqSetPackageData.LockKey = m_LockKey
				appReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
				appReqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
				appReqSetPackageData.ReportInfo.Address = m_MyAddress
				appReqSetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
				appReqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Delete
				appReqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
				appReqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
				' The Abbr, GroupAbbr and ProgramKey deletes share this counter, so consecutive
				' calls get consecutive IDs.
				m_FileID += 1										 'Pakage APIの中で登録操作・削除操作に関わらず、ファイルＩＤインクリメント
				appReqSetPackageData.FileID = m_FileID

				Dim requestMsg As String = CXmlSerializeUtility.GetSerializedXml(appReqSetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)
				'第一パラメータは全て固定にする、内部でMIMEの構造を作る

				Dim ackMSG As String

				' Builds the CSV from GroupAbbrCollection and fills makedHash with the entries
				' written.
				CMessageUtility.MakeGroupAbbrPackageDataForDelete(CType(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString, CType(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString, m_ProductName, attachFileName, _
					m_targetDevice.DeviceData.Address.GroupAbbrCollection, makedHash)

				' Nothing to delete returns True without sending a request.
				If Not (makedHash Is Nothing) AndAlso (makedHash.Count <> 0) Then

					myLogger.XmlLog("DeleteGroupAbbrByPackage_In", requestMsg.Replace(String.Format("<AuthKey>{0}</AuthKey>", m_AuthKey), "<AuthKey>****</AuthKey>"))

					ackMSG = m_Req.Request("AppReqSetPackageData", iFirstPosition, addressBookConnectionCount, requestMsg, attachFileName, result)

					' XMLログを出力する。
					m_Response = ackMSG
					myLogger.XmlLog("DeleteGroupAbbrByPackage_Out", ackMSG)

				Else
					Return True
				End If

				registHash.Add("DeleteGroupAbbrMsg", makedHash)
				' Stored under the key "DeleteGroupAbbrMsg" before the ACK check, so a NAK still
				' leaves the entry in place.
				m_HashTableFileID(m_FileID) = registHash

				myLogger.log(attachFileName, "DeleteGroupAbbrByPackage_AttachmentFile", "")

				If CMessageUtility.IsAck(ackMSG, m_MessageNamespace) Then
					log("DeletePackageData", True, GetMessageResource("GroupAbbr"))
				Else
					' As in the Abbr delete, GetOpenApiError is not called on a fault here.
					m_Fault = CMessageUtility.GetFault(ackMSG, m_MessageNamespace)
					log("DeletePackageData", False, GetMessageResource("GroupAbbr"))
					Return False
				End If

				Return True

			Catch ex As Exception

				' Exceptions return False, and the temporary file is still removed in Finally.
				Return False
			Finally
				'戻り値を設定
				executedCount = processedGroupAbbrCount

				'一時ファイルを削除する
				If File.Exists(attachFileName) Then
					Try
						File.Delete(attachFileName)
					Catch ex As Exception
						'削除できない場合も続行する
					End Try
				End If

			End Try

		End Function

		''' <summary>
		''' PROGRAM KEY_FUNCTION KEYのクリア
		''' </summary>
		''' <param name="executedCount">処理済件数</param>
		''' <param name="dProgressValue">進捗値[%]</param>
		''' <returns>成否</returns>
		Public Function DeleteProgramKeyByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

			'PROGRAM KEY_FUNCTION KEYのクリア方式がサーバー間通信(WebDAV)以外の場合
			If Not isSupportProgramKey() Then
				' Returns success before the Try block without assigning executedCount.
				Return True
			End If

			Dim iFirstPosition As Integer = 0	'開始位置
			Dim addressBookConnectionCount As Integer = 1000	'一回のコネクションで送信する件数

			Dim processedProgramKeyCount As Integer = 0 		'処理済件数
			Dim programKeyNumber As Integer = 0 						'ProgramKey登録数

			Dim result As Boolean = True

			Dim appReqSetPackageData As CAppReqSetPackageData = New CAppReqSetPackageData()
			Dim attachFileName As String = getAttachFileName("tmppkgpd0")

			Dim makedHash As Hashtable = New Hashtable
			Dim registHash As Hashtable = New Hashtable

			Try
				' リクエストデータ生成
				appReqSetPackageData.OperatorInfo.AuthKey = m_AuthKey
				appReqSetPackageData.LockKey = m_LockKey
				appReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramKey
				appReqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
				appReqSetPackageData.ReportInfo.Address = m_MyAddress
				appReqSetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
				appReqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Delete
				appReqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
				appReqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
				' Shares m_FileID with the other package deletes, so consecutive calls get
				' consecutive IDs.
				m_FileID += 1											 'Pakage APIの中で登録操作・削除操作に関わらず、ファイルＩＤインクリメント
				appReqSetPackageData.FileID = m_FileID

				Dim requestMsg As String = CXmlSerializeUtility.GetSerializedXml(appReqSetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)
				'第一パラメータは全て固定にする、内部でMIMEの構造を作る

				Dim ackMSG As String

				' Builds the CSV from ProgramKeyCollection and fills makedHash with the entries
				' written.
				CMessageUtility.MakeProgramPackageDataForDelete(CType(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString, CType(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString, m_ProductName, attachFileName, _
					m_targetDevice.DeviceData.Address.ProgramKeyCollection, makedHash)

				' With an empty collection no request is sent and True is returned.
				If Not (makedHash Is Nothing) AndAlso (makedHash.Count <> 0) Then

					myLogger.XmlLog("DeleteProgramKeyByPackage_In", requestMsg.Replace(String.Format("<AuthKey>{0}</AuthKey>", m_AuthKey), "<AuthKey>****</AuthKey>"))

					ackMSG = m_Req.Request("AppReqSetPackageData", iFirstPosition, addressBookConnectionCount, requestMsg, attachFileName, result)

					' XMLログを出力する。
					m_Response = ackMSG
					myLogger.XmlLog("DeleteProgramKeyByPackage_Out", ackMSG)

				Else
					Return True
				End If

				' Here the attachment is logged before the registration, the reverse of the other
				' two deletes. Either way, both steps happen before the ACK check.
				myLogger.log(attachFileName, "DeleteProgramKeyByPackage_AttachmentFile", "")

				registHash.Add("DeleteProgramKeyMsg", makedHash)
				m_HashTableFileID(m_FileID) = registHash

				If CMessageUtility.IsAck(ackMSG, m_MessageNamespace) Then
					log("DeletePackageData", True, GetMessageResource("ProgramKey"))
				Else
					m_Fault = CMessageUtility.GetFault(ackMSG, m_MessageNamespace)
					' Of the three package deletes, only this one calls GetOpenApiError on a
					' fault.
					GetOpenApiError()
					log("DeletePackageData", False, GetMessageResource("ProgramKey"))
					Return False
				End If

				Return True

			Catch ex As Exception

				' Exceptions return False, and Finally still deletes the temporary attachment,
				' ignoring any delete error.
				Return False
			Finally
				'戻り値を設定
				executedCount = processedProgramKeyCount

				'一時ファイルを削除する
				If File.Exists(attachFileName) Then
					Try
						File.Delete(attachFileName)
					Catch ex As Exception
						'削除できない場合も続行する
					End Try
				End If

			End Try

		End Function

#End Region

#End Region

	End Class

End Namespace
