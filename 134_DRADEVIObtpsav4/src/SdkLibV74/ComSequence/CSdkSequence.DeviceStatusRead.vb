' Reads settings and status from the device through m_Req and stores the parsed results in parts
' of the m_targetDevice data model. Each Get method builds an XML request carrying m_AuthKey, logs
' it, sends it with m_Req.Request, logs the reply and keeps it in m_Response. An acknowledged
' reply goes to a CMessageUtility Set routine that fills one branch of m_targetDevice. A
' non-acknowledged reply is turned into m_Fault, passed to GetOpenApiError and recorded as a
' LastError code. Every method returns only a Boolean, so callers read LastError, m_Fault or
' m_Response for detail.
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest

Namespace SdkLibV74.ComSequence
Partial Public MustInherit Class CSdkSequence


#Region "API SEQUENCES"
#Region "Authentication"
#End Region

#Region "Management"

	''' ----------------------------------------------------------------------
	''' <summary>
	''' OpenapiAppSetting_Group情報を取得する
	''' </summary>
	''' <remarks>Json:0x430    ComSequence27.htm</remarks>
	''' ----------------------------------------------------------------------
	Public Function GetOpenapiAppGroupAffiliation() As Boolean
		' The auth key is placed into the XML by plain string formatting, so m_AuthKey must
		' already hold the session key before any method here is called.
		Dim Request_Xml As String =
			String.Format(
				"<AppReqGetOpenapiAppGroupAffiliation><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetOpenapiAppGroupAffiliation>",
				m_AuthKey)
		Dim Response_Xml As String
		' trynum and retry start at zero and are handed to m_Req.Request with the API name; this
		' method never reads them afterwards.
		Dim trynum As Integer = 0
		Dim retry As Integer = 0
		Try
			'Request
			myLogger.XmlLog("GetOpenapiAppGroupAffiliation", Request_Xml)
			' The first argument names the API being called and matches the root element of the
			' request XML, as it does in every method in this file.
			Response_Xml = m_Req.Request("AppReqGetOpenapiAppGroupAffiliation", trynum, retry, Request_Xml)
			myLogger.XmlLog("GetOpenapiAppGroupAffiliation", Response_Xml)
			' The raw reply is kept in m_Response whether it is an ACK or a fault, so a caller can
			' inspect it after a False result.
			m_Response = Response_Xml

			' IsAck decides between the two outcomes: on an ACK the reply is parsed into the Panel
			' group-affiliation list, otherwise the fault path runs.
			If CMessageUtility.IsAck(Response_Xml, m_MessageNamespace) Then
				'Utility function
				If CMessageUtility.SetGroupAffiliationAppList(Response_Xml, m_MessageNamespace,
												m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList) = False Then
					' A parse failure returns False without logging, without setting LastError and
					' without touching m_Fault, so those keep whatever values they held from
					' earlier calls.
					Return False
				End If

				log("GetOpenapiAppSetting_Group", True)
			Else
				' m_Fault must be set before GetOpenApiError runs, because that call follows it
				' directly on every fault path in this file.
				m_Fault = CMessageUtility.GetFault(Response_Xml, m_MessageNamespace)
				' The fault path always ends with LastError = GET_OPTION here, which lets a caller
				' tell a device-side refusal apart from a parse failure or exception, since those
				' leave LastError unchanged.
				GetOpenApiError()
				log("GetOpenapiAppSetting_Group", False)
				Me.LastError = ESDKLIBERROR.GET_OPTION
				Return False
			End If

			' True means the reply was acknowledged and the group-affiliation list was filled.
			Return True
		Catch ex As Exception
			' Any exception, including one thrown while parsing, is swallowed and reported only as
			' False with a failure log entry.
			log("GetOpenapiAppSetting_Group", False)
			Return False
		End Try
	End Function

    Public Function GetPanelTopMenu() As Boolean
        ' For the device kind this check matches, the menu request is never sent and the method
        ' reports success, so PanelTopMenuList keeps whatever it already held.
        If (m_targetDevice.IsSparrow_1_2_SFP_Device()) Then
            Return True
        End If
        ' PanelTopMenu is one RequestItem of AppReqGetDevicePermanentSetting; the same API serves
        ' Alert, System, UbiquitousPrint, DateTime and OperationLevel below, told apart only by
        ' this element.
        Dim Request_Xml As String = String.Format(
           "<AppReqGetDevicePermanentSetting>" +
           "<OperatorInfo>" +
           "<AuthKey>{0}</AuthKey>" +
           "</OperatorInfo>" +
           "<RequestItem>PanelTopMenu</RequestItem>" +
           "</AppReqGetDevicePermanentSetting>", m_AuthKey)
        Dim Response_Xml As String
        Dim trynum As Integer = 0
        Dim retry As Integer = 0
        Try
            'Request
            myLogger.XmlLog("GetPanelTopMenu", Request_Xml)
            ' The API name passed here is the shared permanent-setting request, not a
            ' menu-specific one; the RequestItem in the XML picks the section.
            Response_Xml = m_Req.Request("AppReqGetDevicePermanentSetting", trynum, retry, Request_Xml)
            myLogger.XmlLog("GetPanelTopMenu", Response_Xml)
            m_Response = Response_Xml

            If CMessageUtility.IsAck(Response_Xml, m_MessageNamespace) Then
                'Utility function
                If CMessageUtility.SetPanelTopMenu(Response_Xml, m_MessageNamespace,
                                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList) = False Then
                    ' Parse failure returns False with no log entry and no LastError change.
                    Return False
                End If

                log("GetPanelTopMenu", True)
            Else
                m_Fault = CMessageUtility.GetFault(Response_Xml, m_MessageNamespace)
                GetOpenApiError()
                log("GetPanelTopMenu", False)
                Me.LastError = ESDKLIBERROR.GET_OPTION
                ' Same code as the other permanent-setting reads, so LastError alone does not say
                ' which section failed.
                Return False
            End If

            Return True
        Catch ex As Exception
            log("GetPanelTopMenu", False)
            Return False
        End Try
    End Function
#End Region

#Region "AppReqGetFunctionEntryInfo"

	''' <summary>
	''' OpenAPIコンテナアプリ向け機能ボタンリストを取得する
	''' </summary>
	''' <remarks>1118:Json ComSequence30.htm</remarks>
	Public Function GetOpenapiApplicationEntryList() As Boolean
		' SelectFunction restricts the entry list to OpenapiApplication functions.
		Dim request As String =
			String.Format(
				"<AppReqGetFunctionEntryInfo>" +
				"<OperatorInfo>" +
				"<AuthKey>{0}</AuthKey>" +
				"</OperatorInfo>" +
				"<SelectFunction>OpenapiApplication</SelectFunction>" +
				"</AppReqGetFunctionEntryInfo>", m_AuthKey)
		Dim response As String
		Dim trynum As Integer = 0
		Dim retry As Integer = 0
		Try
			'Request
			myLogger.XmlLog("GetOpenapiApplicationEntryList_In", request)
			' The _In and _Out suffixes on the log labels separate the request from the reply in
			' the XML log.
			response = m_Req.Request("AppReqGetFunctionEntryInfo", trynum, retry, request)
			myLogger.XmlLog("GetOpenapiApplicationEntryList_Out", response)
			m_Response = response
			If CMessageUtility.IsAck(response, m_MessageNamespace) Then
				'Utility function
				If CMessageUtility.SetOpenapiApplicationEntryList(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiApplicationEntryList) = False Then
					' A parse failure returns False with no log entry and no LastError change,
					' unlike the fault branch below.
					Return False
				End If

				Me.log("GetOpenapiApplicationEntryList", True)
			Else
				m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
				GetOpenApiError()
				Me.log("GetOpenapiApplicationEntryList", False)
				' Callers cannot tell this failure from other GET_OPTION failures by LastError
				' alone.
				Me.LastError = ESDKLIBERROR.GET_OPTION

				Return False
			End If

			Return True
		Catch ex As Exception
			Me.log("GetOpenapiApplicationEntryList", False)
            Return False
		End Try
	End Function
#End Region

#Region "Storage"
	Public Function GetStorageInf() As Boolean
		' This request asks for the Storage item with BackUp set to true and a BackUpPassword
		' element, so the device replies with the backup-enabled form of the storage detail.
		Dim request As String =
	"<AppReqGetDeviceInfoDetail>" +
	"<OperatorInfo>" +
	"<AuthKey>" + m_AuthKey + "</AuthKey>" +
	"</OperatorInfo>" +
	"<RequestItem>Storage</RequestItem>" +
	"<BackUp>true</BackUp>" + '1117/Json ComSequence13_BackUp=1.htm
	"<BackUpPassword>BACKUP_PASSWORD_PLACEHOLDER</BackUpPassword>" +
	"</AppReqGetDeviceInfoDetail>"
		Dim response As String
		Dim trynum As Integer = 0
		Dim retry As Integer = 0
		Try
			'Request
			myLogger.XmlLog("GetStorageInf_In", request)
			' AppReqGetDeviceInfoDetail differs from the permanent-setting requests, and its
			' result lands in AdminDeviceInfo rather than DeviceDataB02.
			response = m_Req.Request("AppReqGetDeviceInfoDetail", trynum, retry, request)
			myLogger.XmlLog("GetStorageInf_Out", response)
			m_Response = response

			If CMessageUtility.IsAck(response, m_MessageNamespace) Then
				'Utility function
				If CMessageUtility.SetStorageInf(response, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.StorageInf) = False Then
					' Parse failure returns False with no log entry and no LastError change.
					Return False
				End If

				log("GetStorageSetting", True)
			Else
				m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
				GetOpenApiError()
				log("GetStorageSetting", False)
				Me.LastError = ESDKLIBERROR.GET_OPTION
				Return False
			End If

			Return True
		Catch ex As Exception
			log("GetStorageSetting", False)
			Return False
		End Try
	End Function

#End Region

#Region "AppReqGetCopyProgramConfiguration"

	''' <summary>
	''' コピー設定情報を取得する/
	''' Get copy setting
	''' </summary>
	Public Function GetCopyConfiguration() As Boolean
		' The copy-configuration request carries only the operator info, with no RequestItem to
		' narrow it.
		Dim request As String =
			"<AppReqGetCopyProgramConfiguration>" +
			"<OperatorInfo>" +
			"<AuthKey>" + m_AuthKey + "</AuthKey>" +
			"</OperatorInfo>" +
			"</AppReqGetCopyProgramConfiguration>"
		Dim response As String
		Dim trynum As Integer = 0
		Dim retry As Integer = 0

		Try
			'Request
			myLogger.XmlLog("GetCopyConfiguration_In", request)
			response = m_Req.Request("AppReqGetCopyProgramConfiguration", trynum, retry, request)
			myLogger.XmlLog("GetCopyConfiguration_Out", response)
			m_Response = response

			If CMessageUtility.IsAck(response, m_MessageNamespace) Then
				'Utility function
				If CMessageUtility.SetCopyConfiguration(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.CopyConfiguration) = False Then
					' Parse failure returns False with no log entry and no LastError change.
					Return False
				End If

				Me.log("GetCopyConfiguration", True)
			Else
				m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
				GetOpenApiError()
				Me.log("GetCopyConfiguration", False)
				' This is the one method here that reports GETCONFIG instead of GET_OPTION on a
				' fault.
				Me.LastError = ESDKLIBERROR.GETCONFIG

				Return False
			End If

			Return True
		Catch ex As Exception

			Me.log("GetCopyConfiguration", False)
			Return False
		End Try
	End Function

#End Region
#Region "Alert"

	''' <summary>
	''' OpenAPIポーリングアラートを取得する
	''' </summary>
	Public Function GetAlertSetting() As Boolean
		' Alert is the permanent-setting section parsed into PermanentSetting.Alert.
		Dim request As String =
		"<AppReqGetDevicePermanentSetting>" +
		"<OperatorInfo>" +
		"<AuthKey>" + m_AuthKey + "</AuthKey>" +
		"</OperatorInfo>" +
		"<RequestItem>Alert</RequestItem>" + 'Json ComSequence31.htm
		"</AppReqGetDevicePermanentSetting>"
		Dim response As String
		Dim trynum As Integer = 0
		Dim retry As Integer = 0
		Try
			'Request
			myLogger.XmlLog("GetAlertSetting_In", request)
			' A fault here sets LastError to GET_OPTION, the same code as the other section reads.
			response = m_Req.Request("AppReqGetDevicePermanentSetting", trynum, retry, request)
			myLogger.XmlLog("GetAlertSetting_Out", response)
			m_Response = response

			If CMessageUtility.IsAck(response, m_MessageNamespace) Then
				'Utility function
				If CMessageUtility.SetAlertSetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Alert) = False Then
					Return False
				End If

				log("GetAlertSetting", True)
			Else
				m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
				GetOpenApiError()
				log("GetAlertSetting", False)
				Me.LastError = ESDKLIBERROR.GET_OPTION
				Return False
			End If

			Return True
		Catch ex As Exception
			log("GetAlertSetting", False)
			Return False
		End Try
	End Function
#End Region

#Region "Status"

	''' <summary>
	''' デバイス情報の取得を行う
	''' </summary>
	Public Function GetDeviceStatus() As Boolean
		' AppReqGetDeviceStatus2 takes no RequestItem; the whole status reply is parsed into
		' AdminDeviceInfo.StatusInfo.
		Dim request As String =
			"<AppReqGetDeviceStatus2>" +
			"<OperatorInfo>" +
			"<AuthKey>" + m_AuthKey + "</AuthKey>" +
			"</OperatorInfo>" +
			"</AppReqGetDeviceStatus2>"
		Dim response As String
		Dim trynum As Integer = 0
		Dim retry As Integer = 0
		Try
			'Request
			myLogger.XmlLog("GetDeviceStatus_In", request)
			' The same API name is used in the request XML root and in this call.
			response = m_Req.Request("AppReqGetDeviceStatus2", trynum, retry, request)
			myLogger.XmlLog("GetDeviceStatus_Out", response)

			m_Response = response

			If CMessageUtility.IsAck(response, m_MessageNamespace) Then
				'Utility function
				If CMessageUtility.SetDeviceStatus(response, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.StatusInfo) = False Then
					' Parse failure returns False without a log entry or LastError change.
					Return False
				End If

				log("GetDeviceStatus", True)
			Else
				m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
				GetOpenApiError()
				log("GetDeviceStatus", False)
				' GET_OPTION is also used for this status read even though it is not a
				' permanent-setting request.
				Me.LastError = ESDKLIBERROR.GET_OPTION
				Return False
			End If

			Return True
		Catch ex As Exception
			log("GetDeviceStatus", False)
			Return False
		End Try
	End Function
#End Region

#Region "System setting"

	''' <summary>
	''' システム設定情報を取得する
	''' </summary>
	Public Function GetSystemSetting() As Boolean
        '<RequestItem>System</RequestItem>
        Dim request As String =
            "<AppReqGetDevicePermanentSetting>" +
            "<OperatorInfo>" +
            "<AuthKey>" + m_AuthKey + "</AuthKey>" +
            "</OperatorInfo>" +
            "<RequestItem>System</RequestItem>" +
            "</AppReqGetDevicePermanentSetting>"
        Dim response As String
		Dim trynum As Integer = 0
		Dim retry As Integer = 0

		Try
			'Request
			myLogger.XmlLog("GetSystemSetting_In", request)
			response = m_Req.Request("AppReqGetDevicePermanentSetting", trynum, retry, request)
			myLogger.XmlLog("GetSystemSetting_Out", response)
			m_Response = response

			If CMessageUtility.IsAck(response, m_MessageNamespace) Then
				'Utility function
				If CMessageUtility.SetSystemSetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting) = False Then
					Return False
				End If

				log("GetSystemSetting", True)
			Else
				m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
				GetOpenApiError()
				log("GetSystemSetting", False)
				' GET_OPTION again marks a refused System read.
				Me.LastError = ESDKLIBERROR.GET_OPTION
				Return False
			End If

			Return True
		Catch ex As Exception
			log("GetSystemSetting", False)
			Return False
		End Try
	End Function

	''' <returns>If success, return True.  If fail, return false </returns>
	Public Function GetUbiquitousPrintSetting() As Boolean
		' UbiquitousPrint is read with the same permanent-setting request as the sections above.
		Dim request As String =
			"<AppReqGetDevicePermanentSetting>" +
			"<OperatorInfo>" +
			"<AuthKey>" + m_AuthKey + "</AuthKey>" +
			"</OperatorInfo>" +
			"<RequestItem>UbiquitousPrint</RequestItem>" +
			"</AppReqGetDevicePermanentSetting>"
		Dim response As String
		Dim trynum As Integer = 0
		Dim retry As Integer = 0

		Try
			'Request
			myLogger.XmlLog("GetUbiquitousPrintSetting_In", request)
			response = m_Req.Request("AppReqGetDevicePermanentSetting", trynum, retry, request)
			myLogger.XmlLog("GetUbiquitousPrintSetting_Out", response)
			m_Response = response

			' The fault check runs first here, and this method makes no log() call on any path.
			If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
				m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
				GetOpenApiError()
				' A fault sets LastError to GET_OPTION before returning False.
				Me.LastError = ESDKLIBERROR.GET_OPTION
				Return False
			End If
			'Utility function
			If CMessageUtility.SetUbiquitousPrintSetting(response, m_MessageNamespace,
                                                         m_targetDevice.DeviceDataB02.DeviceAdminSetting.
                                                         PermanentSetting.UbiquitousPrintSetting) Then
				'do nothing
			Else
				' A parse failure returns False without changing LastError.
				Return False
			End If


			Return True
		Catch ex As Exception

			' Exceptions return False silently, with no log entry.
			Return False
		End Try
	End Function

#End Region

#Region "AppReqGetEnableFunctionInfo"

	Public Function GetEnableFunctionInfo() As Boolean

        ' When the device does not list AppReqGetEnableFunctionInfo in m_SupportApiList, the
        ' method returns True without any request, so EnableFunctionInfo keeps its earlier
        ' contents and callers cannot tell a skipped read from a successful one.
        If Not Me.m_SupportApiList.Contains("AppReqGetEnableFunctionInfo") Then
            '"AppReqGetEnableFunctionInfo" is not supported
            Return True
        End If
        ' The serial number is read from the device model rather than fetched here, so
        ' DeviceGeneralInfo must already be filled before this call or the request carries
        ' whatever value that field holds.
        Dim deviceSerialNumber As String = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.SerialNumber
        Dim request As String =
        "<AppReqGetEnableFunctionInfo>" +
        "<OperatorInfo>" +
            "<AuthKey>" + m_AuthKey + "</AuthKey>" +
        "</OperatorInfo>" +
        "<DeviceSerialNumber>" + deviceSerialNumber + "</DeviceSerialNumber>" +
        "</AppReqGetEnableFunctionInfo>"

        Dim response As String
		Dim trynum As Integer = 0
		Dim retry As Integer = 0

		Try
			'Request
			myLogger.XmlLog("GetEnableFunctionInfo_In", request)
			' The reply is parsed into AdminDeviceInfo.EnableFunctionInfo; like
			' GetUbiquitousPrintSetting, this method writes no log() entry.
			response = m_Req.Request("AppReqGetEnableFunctionInfo", trynum, retry, request)
			myLogger.XmlLog("GetEnableFunctionInfo_Out", response)
			m_Response = response

			If CMessageUtility.IsAck(response, m_MessageNamespace) Then
				'Utility function
				If CMessageUtility.SetEnableFunctionInfo(response, m_MessageNamespace,
                                                         m_targetDevice.AdminDeviceInfo.EnableFunctionInfo) Then
					'do nothing
				Else
					' A parse failure returns False with no LastError change.
					Return False
				End If

			Else
				m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
				GetOpenApiError()
				Me.LastError = ESDKLIBERROR.GET_OPTION
				Return False
			End If

			Return True
		Catch ex As Exception
			' Exceptions are swallowed and reported only as False.
			Return False
		End Try
	End Function

#End Region

#Region "Date and time"

	''' <summary>
	''' 日時設定を取得する
	''' </summary>
	Public Function GetDateTimeSetting() As Boolean
        '<RequestItem>DateTime</RequestItem>
        Dim request As String =
            "<AppReqGetDevicePermanentSetting>" +
            "<OperatorInfo>" +
            "<AuthKey>" + m_AuthKey + "</AuthKey>" +
            "</OperatorInfo>" +
            "<RequestItem>DateTime</RequestItem>" +
            "</AppReqGetDevicePermanentSetting>"
        Dim response As String
		Dim trynum As Integer = 0
		Dim retry As Integer = 0
		Try

			'Request
			myLogger.XmlLog("GetDateTimeSetting_In", request)
			' DateTime is another RequestItem of the shared permanent-setting request.
			response = m_Req.Request("AppReqGetDevicePermanentSetting", trynum, retry, request)
			myLogger.XmlLog("GetDateTimeSetting_Out", response)
			m_Response = response

			If CMessageUtility.IsAck(response, m_MessageNamespace) Then
				'Utility function
				If CMessageUtility.SetDateTimeSetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting) = False Then
					Return False
				End If

				log("GetDateTimeSetting", True)
			Else
				m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
				GetOpenApiError()
				log("GetDateTimeSetting", False)
				' A refused date-time read sets GET_DATETIME, a code of its own.
				Me.LastError = ESDKLIBERROR.GET_DATETIME
				Return False
			End If

			Return True
		Catch ex As Exception
			log("GetDateTimeSetting", False)
			Return False
		End Try
	End Function

#End Region

#Region "OperationLevel"

	Public Function GetOperationLevelSetting() As Boolean
        '<RequestItem>OperationLevel</RequestItem>
        Dim request As String =
            "<AppReqGetDevicePermanentSetting>" +
            "<OperatorInfo>" +
            "<AuthKey>" + m_AuthKey + "</AuthKey>" +
            "</OperatorInfo>" +
            "<RequestItem>OperationLevel</RequestItem>" +
            "</AppReqGetDevicePermanentSetting>"
        Dim response As String
		Dim trynum As Integer = 0
		Dim retry As Integer = 0
		Try
			'Request
			myLogger.XmlLog("GetOperationLevelSetting_In", request)
			' The OperationLevel section is parsed into PermanentSetting.OperationLevel.
			response = m_Req.Request("AppReqGetDevicePermanentSetting", trynum, retry, request)
			myLogger.XmlLog("GetOperationLevelSetting_Out", response)
			m_Response = response

			If CMessageUtility.IsAck(response, m_MessageNamespace) Then
				'Utility function
				If CMessageUtility.SetOperationLevelSetting(response, m_MessageNamespace,
                                                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.
                                                            PermanentSetting.OperationLevel) = False Then
					Return False
				End If

				log("GetOperationLevelSetting", True)
			Else
				m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
				GetOpenApiError()
				log("GetOperationLevelSetting", False)
				' A refused read sets GET_OPERATION_LEVEL rather than GET_OPTION.
				Me.LastError = ESDKLIBERROR.GET_OPERATION_LEVEL
				Return False
			End If

			Return True
		Catch ex As Exception
			log("GetOperationLevelSetting", False)
			Return False
		End Try
	End Function

#End Region

#Region "AppReqGetDevicePartsStatus"

	''' <summary>
	''' 部品状態を取得する
	''' </summary>
	Public Function GetDevicePartsStatus() As Boolean
		'コンテナアプリデバイスの場合に変化がある可能性 2017/08/01　仕様改定依頼書No.038
		'対象デバイスの機種判定
		'本体の部品状態の設定要求
		If GetDevicePartsStatus_FeedTray() = False Then Return False

		' The output-tray query is skipped only for the device kind IsDenebDevice matches; every
		' other device runs it between the feed-tray and ADF queries.
		If m_targetDevice.IsDenebDevice() = False Then
			If GetDevicePartsStatus_OutputTray() = False Then Return False
		End If

		'スキャナの部品状態の設定要求
		If GetDevicePartsStatus_Adf() = False Then Return False
		'スキャナの部品状態の設定要求 仕向け地=USA系 2017/01/25 Add
		If GetDevicePartsStatus_Platen() = False Then Return False

		'キーデバイスの部品状態の設定要求
		If GetDevicePartsStatus_KeyDevice() = False Then Return False

		'HDDの部品状態の設定要求
		If GetDevicePartsStatus_Hdd() = False Then Return False

		'RNDSの部品状態の設定要求
		If GetDevicePartsStatus_Rds() = False Then Return False

		' The sub-queries run in a fixed order: feed tray, output tray, ADF, platen, key device,
		' HDD, RDS. The first one that returns False ends the chain, so the later parts are not
		' queried, and this success entry is logged only when all of them pass.
		log("GetDevicePartsStatus", True)

		Return True
	End Function

	''' <summary>
	''' トレイ状態を取得する
	''' </summary>
	Public Function GetDevicePartsStatus_FeedTray() As Boolean
		'<RequestItem>FeedTray</RequestItem>
		Dim request As String =
			"<AppReqGetDevicePartsStatus>" +
			"<OperatorInfo>" +
			"<AuthKey>" + m_AuthKey + "</AuthKey>" +
			"</OperatorInfo>" +
			"<RequestItem>FeedTray</RequestItem>" +
			"</AppReqGetDevicePartsStatus>"
		Dim response As String
		Dim trynum As Integer = 0
		Dim retry As Integer = 0
		Try
			'Request
			myLogger.XmlLog("GetDevicePartsStatus_FeedTray_In", request)
			' FeedTray is one RequestItem of AppReqGetDevicePartsStatus; the reply fills
			' DevicePartStatus.FeedTrayStatusList.
			response = m_Req.Request("AppReqGetDevicePartsStatus", trynum, retry, request)
			myLogger.XmlLog("GetDevicePartsStatus_FeedTray_Out", response)
			m_Response = response

			If CMessageUtility.IsAck(response, m_MessageNamespace) Then
				'Utility function
				If CMessageUtility.SetDevicePartsStatus_FeedTray(response, m_MessageNamespace,
                                                                 m_targetDevice.AdminDeviceInfo.DevicePartStatus.
                                                                 FeedTrayStatusList) Then
					'do nothing
				Else
					' A parse failure returns False without a log entry, which also stops
					' GetDevicePartsStatus before any later part is queried.
					Return False
				End If

			Else
				m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
				GetOpenApiError()
				' The failure is logged under the parent label GetDevicePartsStatus, so the log
				' does not show which part query failed.
				log("GetDevicePartsStatus", False)
				Me.LastError = ESDKLIBERROR.GET_OPTION
				Return False
			End If

			Return True
		Catch ex As Exception
			' An exception is logged under the same parent label and makes GetDevicePartsStatus
			' stop at its first step.
			log("GetDevicePartsStatus", False)
			Return False
		End Try
	End Function

#End Region

#End Region
End Class
End Namespace
