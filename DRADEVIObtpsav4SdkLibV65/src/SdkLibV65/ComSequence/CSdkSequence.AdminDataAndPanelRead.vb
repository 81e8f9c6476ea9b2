' Reads administrator settings and operator-panel data from a device and stores them in the device
' object m_targetDevice. Each request method builds an XML request carrying m_AuthKey and sends it
' through m_Req. It logs the request with the key masked and keeps the raw reply in m_Response.
' When the reply is an acknowledgement, a CMessageUtility setter parses it into the device data;
' otherwise the fault goes into m_Fault and a LastError code is set. GetAdminDataCommon() runs
' most readers in a fixed order and stops at the first failure. GetWsdlInf downloads a WSDL
' archive into a per-host cache folder and, when that fails, uses a bundled archive chosen by the
' device's SysObjectId. The icon readers need the app and group lists that the setting readers
' fill first.
#Region "Imports"
Imports System.Collections
Imports System.IO
Imports System.Resources
Imports System.Security.Permissions
Imports System.Threading
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DeviceInitial
Imports DRADEVIO.bt.psa.v4.DeviceSetting
Imports DRADEVIO.bt.psa.v4.SdkLibV65.SequenceResult
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports CardPluginLibrary
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.Utility.CommonConst
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Logger
#End Region

Namespace SdkLibV65.ComSequence
	Partial Public MustInherit Class CSdkSequence
#Region "フィールド"

#End Region
#Region "プロパティ"

#End Region

#Region "メソッド"
#Region "メソッド：SDK　FW(パブリック)"
		''' <summary>
		'''  勤務設定を取得します。
		''' </summary>
		Public Function GetWorkingDaySetting() As Boolean

			Dim sReq As String = ""
			' Passed unchanged to every monthly request.
			Dim retryCount As Integer = 0
			Dim timeout As Integer = 0

			' The window covers three calendar years: for a start year N, endYear is N + 2, giving
			' 3 × 12 = 36 requests per call.
			Dim startYear = getWorkingDayStartYear()
			Dim endYear = startYear + 3 - 1

			Try

				' The list is replaced by a new empty collection, so entries from an earlier call
				' do not stay and each call starts its 36-month read from empty.
				m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList = Nothing	'クリア用
				m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWorkingDaySettingCollection


				' The year loop is outer, so months go out in calendar order: every month of N,
				' then every month of N + 1, and so on.
				For targetYear As Integer = startYear To endYear
					For targetMonth As Integer = 1 To 12
						'パラメータ設定
						sReq = ""
						' Year and month are written with plain ToString, so month 3 is sent as
						' "3" with no leading zero.
						sReq = String.Format("<AppReqGetWorkingDaySetting>" & _
													"<OperatorInfo>" & _
														"<AuthKey>{0}</AuthKey>" & _
													"</OperatorInfo>" & _
													"<Year>{1}</Year>" & _
													"<Month>{2}</Month>" & _
												 "</AppReqGetWorkingDaySetting>", _
												 Me.m_AuthKey, targetYear.ToString(), targetMonth.ToString())

						' Only the outgoing request is masked; the reply logged just below is
						' written as received.
						Me.myLogger.XmlLog("GetWorkingDaySetting_In", MaskAuthKeyForLog(sReq))
						'送信
						Dim bRes As String = Me.m_Req.Request("AppReqGetWorkingDaySetting", _
													  retryCount, _
													  timeout, _
													  sReq)
						Me.myLogger.XmlLog("GetWorkingDaySetting_Out", bRes)
						' This is overwritten on each pass, so after a failure it holds the reply
						' for the month that failed.
						Me.m_Response = bRes


						'受信XMLのチェック
						If (CMessageUtility.IsAck(bRes, Me.m_MessageNamespace)) Then
							'レスポンス結果格納
							If (CMessageUtility.SetWorkingDaySetting(bRes, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting) = False) Then
								'レスポンスエラー
								Return False
							End If
						Else
							'Fault解析
							Me.m_Fault = CMessageUtility.GetFault(bRes, Me.m_MessageNamespace)
							' Runs after m_Fault is set from this reply, so the error it reports
							' belongs to the failing month.
							GetOpenApiError()

							Me.log("GetWorkingDaySetting", False)
							Me.LastError = ESDKLIBERROR.GET_WORKINGDAY

							' A fault for one month ends the whole read, and the remaining months
							' are not requested.
							Return False
						End If
					Next
				Next

				' Success is logged once, only after all 36 monthly replies were acknowledged and
				' parsed.
				Me.log("GetWorkingDaySetting", True)

			Catch ex As Exception

				' Any exception in the loop, including one from the collection reset or a setter,
				' ends here with the same error code as a device fault.
				Me.log("GetWorkingDaySetting", False)
				Me.LastError = ESDKLIBERROR.GET_WORKINGDAY

				Return False
			End Try


			Return True
		End Function
#End Region
#Region "メソッド：SDK　FW(プロテクテッド)"
		''' <summary>
		''' 勤務設定の開始年を取得する
		''' </summary>
		''' <returns>開始年を返却します.</returns>
		''' <remarks></remarks>
		Protected Function getWorkingDayStartYear() As Integer
			' The start year comes from the local clock of the machine running this code, not from
			' the device.
			Return Today.Year
		End Function

#End Region
#Region "メソッド：イベント"
		''' <summary>
		''' 管理情報を取得する設定項目を取得します.
		''' </summary>
		''' <param name="appNameList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Protected Function GetAdminDataCommon(ByRef appNameList As Specialized.StringCollection) As Boolean

			' This overload sends nothing to the device; it only appends step names to the
			' caller's collection, and StringCollection keeps duplicates.
			appNameList.Add("GetSupportMessage")
            appNameList.Add("GetDeviceInfoDetail_FwVersion")
            appNameList.Add("GetDeviceInfo_SupportFunction")
			appNameList.Add("GetDeviceInfo_ExtensionFunction")
			' This name is added here and again near the end of the list, so the collection holds
			' it twice.
			appNameList.Add("GetDevicePermanentSetting_Fax")
			appNameList.Add("GetDevicePermanentSetting_NetworkFax")
			appNameList.Add("GetDevicePermanentSetting_IFax")
			appNameList.Add("GetDeviceInfo_Option")
			appNameList.Add("GetDeviceInfoDetail_MarketArea")
			appNameList.Add("GetDeviceStatus")
			appNameList.Add("GetCounter")
			appNameList.Add("GetAdminPermanentSetting")
			appNameList.Add("GetSystemSetting")
			appNameList.Add("GetUbiquitousPrintSetting")
            appNameList.Add("GetDeviceInfoDetail_System")
            ' These two names and the icon names below appear only in this list and are not called
            ' by the parameterless overload, which in turn calls GetAbbrConfiguration, a name this
            ' list lacks.
            appNameList.Add("GetEnableFunctionInfo")
            appNameList.Add("GetEnableFunctionInfo2")
            appNameList.Add("GetDateTimeSetting")
            appNameList.Add("GetDevicePermanentSetting_Security")
            appNameList.Add("GetOperationLevelSetting")
            ' Used for Copy Restriction feature
            appNameList.Add("GetBoxConfiguration")
            appNameList.Add("GetConsumableList")
            appNameList.Add("GetCopyConfiguration")
            appNameList.Add("GetDevicePartsStatus")

            'ビューメニュー一覧/パネルタブ
            appNameList.Add("GetPanelSetting")
            'パネルタブ > OpenAPIアプリ単体設定
            appNameList.Add("GetOpenapiAppSetting_App")
            'パネルタブ > OpenAPIアプリアイコン
            appNameList.Add("GetOpenapiAppIcon_App")
            'パネルタブ > アプリグループ設定
            appNameList.Add("GetOpenapiAppSetting_Group")
            'パネルタブ > OpenAPIアプリアイコン
            appNameList.Add("GetOpenapiAppIcon_GroupList")
            'パネルタブ > アプリグループ所属
            appNameList.Add("GetOpenapiAppGroupAffiliation")
            'パネルタブ > パネル項目設定
            appNameList.Add("GetPanelTopMenu")
            'パネルタブ > 表示設定
            appNameList.Add("GetOpenapiApplicationEntryList")
            'ストレージ情報
            appNameList.Add("GetStorageInf")
            'TSI設定
            appNameList.Add("GetDevicePermanentSetting_Tsi")
            'Refer Licence設定
            appNameList.Add("GetDevicePermanentSetting_ReferLicence")
            'Auth Device設定
            appNameList.Add("GetDevicePermanentSetting_AuthDevice")
            ' Machine Fax設定
            appNameList.Add("GetDevicePermanentSetting_Fax")
            ' Common paper handling設定
            appNameList.Add("GetDevicePermanentSetting_CommonPaperHandling")
            ' Box設定
            appNameList.Add("GetBoxPermanentSetting")
            ' System/Connection
            appNameList.Add("GetDeviceInfoDetail_SystemConnection")

            ' The flag is set as soon as the names are listed, although no data has been read from
            ' the device yet.
            m_IsReadedAdminSet = True
			Return True
		End Function
		''' <summary>
		''' 管理情報を取得するイベントを実行します.
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Protected Function GetAdminDataCommon() As Boolean
			' Each step returns False at its first failure, so later steps are skipped and
			' m_IsReadedAdminSet is left unchanged.
			If (GetSupportMessage() = False) Then
				Return False
			End If

			If (GetDeviceInfoDetail_FwVersion() = False) Then
				Return False
			End If

			' This must run before the IFax check below, which reads IsSupportIfax from the
			' support-function data this call stores.
			If (GetDeviceInfo_SupportFunction() = False) Then
				Return False
			End If


			'宛先登録対応
			If (GetAbbrConfiguration() = False) Then
				Return False
			End If

			If (GetDeviceInfo_ExtensionFunction() = False) Then
				Return False
			End If

            If (GetDevicePermanentSetting_NetworkFax() = False) Then
                Return False
            End If

            ' The IFax setting is only requested when the device reports IFax support; otherwise
            ' the step is skipped, not failed.
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax Then
                If (GetDevicePermanentSetting_IFax() = False) Then
                    Return False
                End If
            End If

			If (GetDeviceInfo_Option() = False) Then
				Return False
			End If

			If (GetDeviceInfoDetail_MarketArea() = False) Then
				Return False
			End If

			If (GetDeviceStatus() = False) Then
				Return False
			End If

			If (GetCounter() = False) Then
				Return False
			End If

			If (GetAdminPermanentSetting() = False) Then
				Return False
			End If


			If (GetSystemSetting() = False) Then
				Return False
			End If

			If (GetUbiquitousPrintSetting() = False) Then
				Return False
			End If

            If (GetDateTimeSetting() = False) Then
                Return False
            End If

            If (GetDevicePermanentSetting_Security() = False) Then
                Return False
            End If

            If (GetOperationLevelSetting() = False) Then
                Return False
            End If

            ' Get Box Configuration for Copy Restriction feature
            If (GetBoxConfiguration() = False) Then
                Return False
            End If
            ' Get Consumable List for Copy Restriction feature
            If (GetConsumableList() = False) Then
                Return False
            End If

            ' Get Copy Configuration
            If (GetCopyConfiguration() = False) Then
                Return False
            End If

            If (GetDevicePartsStatus() = False) Then
                Return False
            End If

            'ビューメニュー一覧/パネルタブ
            If (GetPanelSetting() = False) Then
                Return False
            End If

            'パネルタブ > OpenAPIアプリ単体設定
            If (GetOpenapiAppSetting_App() = False) Then
                Return False
            End If

            'パネルタブ > アプリグループ設定
            If (GetOpenapiAppSetting_Group() = False) Then
                Return False
            End If

            'パネルタブ > アプリグループ所属
            If (GetOpenapiAppGroupAffiliation() = False) Then
                Return False
            End If

            'パネルタブ > パネル項目設定
            If (GetPanelTopMenu() = False) Then
                Return False
            End If

            'パネルタブ > 表示設定
            If (GetOpenapiApplicationEntryList() = False) Then
                Return False
            End If

            'ストレージ情報
            If (GetStorageInf() = False) Then
                Return False
            End If

            'TSI設定
            If (GetDevicePermanentSetting_Tsi() = False) Then
                Return False
            End If

            'Refer Licence設定
            If (GetDevicePermanentSetting_ReferLicence() = False) Then
                Return False
            End If

            'Auth Device設定
            If (GetDevicePermanentSetting_AuthDevice() = False) Then
                Return False
            End If

			If (GetDevicePermanentSetting_Fax() = False) Then
				Return False
			End If

			If (GetDevicePermanentSetting_CommonPaperHandling() = False) Then
				Return False
			End If

            ' Reached only when every step above returned True.
            m_IsReadedAdminSet = True

            Return True
        End Function

		''' <summary>
		''' WSDL情報を取得するイベントを実行します.
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Protected Function GetWsdlInf() As Boolean
			' Tracks whether the downloaded archive can be used; a False value sends control to
			' the bundled-archive fallback.
			Dim bRes As Boolean
			'パラメータ設定
			Dim sReq As String = String.Format("<AppReqGetWsdl>" & _
											"<OperatorInfo>" & _
												"<AuthKey>{0}</AuthKey>" & _
											"</OperatorInfo>" & _
											"<Version>" & _
												"<Major>{1}</Major>" & _
												"<Minor>{2}</Minor>" & _
											"</Version>" & _
											"<Type>{3}</Type>" & _
										"</AppReqGetWsdl>", _
										 Me.m_AuthKey, CType(Me.m_OapVersion, DataModels.Version).Major, CType(Me.m_OapVersion, DataModels.Version).Minor, "All")

			Dim retryCount As Integer = 0
			Dim timeout As Integer = 0
			Dim WsdlFolder As String = ""
			' The host address becomes a folder name under the WSDL cache.
			Dim hostTmp As String = m_DeviceManagementInfo.HostAddress
			Dim FileName As String

			' Colons are replaced because they cannot appear in a Windows folder name; a host
			' written as a:b gives the folder a_b.
			If (hostTmp.IndexOf(":") > -1) Then
				hostTmp = Replace(hostTmp, ":", "_")
			End If


			bRes = True

			Try
				'WSDLのあるフォルダ
				WsdlFolder = Me.WsdlCacheFolderPath + "\" + hostTmp

				'フォルダがなければ作成
				If (Directory.Exists(Me.WsdlCacheFolderPath) = False) Then
					' The cache root is created first, then the per-host folder inside it.
					Directory.CreateDirectory(Me.WsdlCacheFolderPath)
				End If
				If (Directory.Exists(WsdlFolder) = False) Then
					Directory.CreateDirectory(WsdlFolder)
				End If

				'パス格納
				FileName = WsdlFolder + "\WSDL.zip"

				' The archive path is fixed per host, so each download replaces the previous
				' WSDL.zip for that host.
				Me.myLogger.XmlLog("GetWsdlInf_In", MaskAuthKeyForLog(sReq))
				'WSDLファイル受信を実行します.
				Dim bRes2 As String = Me.m_Req.Request("AppReqGetWsdl", _
										 retryCount, _
										 timeout, _
										 sReq, _
										 FileName, False)
				Me.myLogger.XmlLog("GetWsdlInf_Out", bRes2)
				' The reply is kept even when the fallback later succeeds.
				Me.m_Response = bRes2

				'受信XMLのチェック
				If (CMessageUtility.IsAck(bRes2, Me.m_MessageNamespace)) Then
					'WSDLファイル格納
					If File.Exists(FileName) Then
						'ダウンロードに成功した場合の処理
						CZipUtility.ExtractZip(FileName, WsdlFolder)
						Me.log("GetWsdlInf", True)
					Else
						' An acknowledged reply with no archive at the path counts as a failed
						' download and goes to the fallback, but m_Fault and LastError are not set
						' on this path.
						bRes = False
					End If
				Else
					'Fault解析
					Me.m_Fault = CMessageUtility.GetFault(bRes2, Me.m_MessageNamespace)
					GetOpenApiError()
					Me.log("GetWsdl", False)
					' A WSDL fault reuses the GET_OPTION error code; the fallback below resets it
					' to NO_ERROR if a bundled archive is found.
					Me.LastError = ESDKLIBERROR.GET_OPTION
					bRes = False
				End If

				'ダウンロードに失敗した場合の処理
				If (bRes = False) Then
					' Each ID table is copied into an ArrayList so the device's ID can be tested
					' with Contains.
					Dim Zeus_S_RevSysOIDArrayList As ArrayList = New ArrayList()
					Dim Welsadex_RevSysOIDArrayList As ArrayList = New ArrayList()
					Dim Helios_L_RevSysOIDArrayList As ArrayList = New ArrayList()
					Dim Minerva_DRAVATRO_1stSysOIDArrayList As ArrayList = New ArrayList()
					Dim Zeus_SZX01_1stSysOIDArrayList As ArrayList = New ArrayList()

					Zeus_S_RevSysOIDArrayList.AddRange(ZuesS1stSysOIDTable)
					Welsadex_RevSysOIDArrayList.AddRange(Welsadex2ndSysOIDTable)
					Helios_L_RevSysOIDArrayList.AddRange(HeliosL1stSysOIDTable)
					Minerva_DRAVATRO_1stSysOIDArrayList.AddRange(MinervaDRAVATRO1stSysOIDTable)
					Zeus_SZX01_1stSysOIDArrayList.AddRange(ZeusSZX01stSysOIDTable)

					' Contains scans an ArrayList linearly, so sorting does not change which table
					' matches.
					Zeus_S_RevSysOIDArrayList.Sort()
					Welsadex_RevSysOIDArrayList.Sort()
					Helios_L_RevSysOIDArrayList.Sort()
					Zeus_SZX01_1stSysOIDArrayList.Sort()

					' The last two characters of SysObjectId are dropped before lookup; an ID of
					' 20 characters is compared by its first 18. The tables are tried in this
					' order and the first match picks the archive. An ID shorter than two
					' characters makes Substring throw, which ends in the Catch and returns False.
					If (Zeus_SZX01_1stSysOIDArrayList.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) = True) Then
						' Every bundled archive, for any device family, is read from the same
						' plugin WSDL folder.
						FileName = m_DataFolder + "\Define\ZeusSZX0Ph10Plugin\WSDL\wsdl_ZeusSZX0Ph10.zip" '古いWSDL
					ElseIf (Minerva_DRAVATRO_1stSysOIDArrayList.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) = True) Then
						FileName = m_DataFolder + "\Define\ZeusSZX0Ph10Plugin\WSDL\wsdl_MnvDRAVATROPh10.zip" '古いWSDL
					ElseIf (Helios_L_RevSysOIDArrayList.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) = True) Then
						FileName = m_DataFolder + "\Define\ZeusSZX0Ph10Plugin\WSDL\wsdl_GarladorLPh20.zip" '古いWSDL
					ElseIf (Zeus_S_RevSysOIDArrayList.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) = True) Then
						FileName = m_DataFolder + "\Define\ZeusSZX0Ph10Plugin\WSDL\wsdl_ZeusSPh20.zip" '古いWSDL
					Else
						' The result of this Contains call is not used. Every ID that matched none
						' of the tables above, including one in no table at all, gets the Welsadex
						' archive.
						Welsadex_RevSysOIDArrayList.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2))
						FileName = m_DataFolder + "\Define\ZeusSZX0Ph10Plugin\WSDL\wsdl_WelsadexPh20.zip" '古いWSDL
					End If

					' When a bundled archive exists, LastError is cleared to NO_ERROR even though
					' the download failure was logged above.
					If File.Exists(FileName) Then
						Me.log("GetWsdlInf", True)
						LastError = ESDKLIBERROR.NO_ERROR
					Else
						'失敗
						Me.log("GetWsdl", False)
						Me.LastError = ESDKLIBERROR.GET_OPTION
						' Returns without extracting anything, so the host folder keeps whatever
						' an earlier call left there.
						Return False
					End If

					' The bundled archive goes into the same per-host folder a download would have
					' used.
					CZipUtility.ExtractZip(FileName, WsdlFolder)
				End If

				' The log folder is compressed on every path that gets here, whether the WSDL came
				' from the device or from the bundled archive.
				CZipUtility.CompressZip(Me.m_LogFolder)

				' An exception anywhere in the method returns False without logging or setting
				' LastError.
				Return True
			Catch ex As Exception
				'失敗
				Return False
			End Try
		End Function

#End Region


#Region "パネルタブ"
		' <summary>
		' パネル設定を取得します。
		' </summary>
		' <returns></returns>
		Public Function GetPanelSetting() As Boolean
			'パラメータ設定
			Dim sReq As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
												"<OperatorInfo>" & _
													"<AuthKey>{0}</AuthKey>" & _
												"</OperatorInfo>" & _
												"<RequestItem>{1}</RequestItem>" & _
											  "</AppReqGetDevicePermanentSetting>", _
											  Me.m_AuthKey, "Panel")
			' Same request pattern as the other readers: the reply is parsed into
			' PermanentSetting.Panel on acknowledgement, and otherwise the fault is recorded.
			Dim retryCount As Integer = 0
			Dim timeout As Integer = 0
			Dim bRes As String

			Try
                Me.myLogger.XmlLog("GetPanelSetting_In", MaskAuthKeyForLog(sReq))
				' Reuses the permanent-setting request, narrowed to the Panel item by RequestItem.
				bRes = Me.m_Req.Request("AppReqGetDevicePermanentSetting", retryCount, timeout, sReq)
                Me.myLogger.XmlLog("GetPanelSetting_Out", bRes)
				Me.m_Response = bRes

                If (CMessageUtility.IsAck(bRes, Me.m_MessageNamespace)) Then
                    'レスポンス結果格納
                    If (CMessageUtility.SetPanelSetting(bRes, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel) = False) Then
                        'レスポンスエラー
                        Return False
                    End If
                    log("GetPanelSetting", True)
                Else
					'Fault解析
					Me.m_Fault = CMessageUtility.GetFault(bRes, Me.m_MessageNamespace)
					GetOpenApiError()
					Me.log("GetPanelSetting", False)
					' Panel faults use the GET_OPTION error code, like the other panel-tab
					' readers.
					Me.LastError = ESDKLIBERROR.GET_OPTION
					Return False
				End If
				Return True

			Catch ex As Exception
				' Exceptions are logged but leave LastError unchanged.
				Me.log("GetPanelSetting", False)
				Return False
			End Try

		End Function
		''' <summary>
		''' OpenAPIアプリ単体設定を取得します。
		''' </summary>
		''' <returns></returns>
		Public Function GetOpenapiAppSetting_App() As Boolean
			Dim sReq As String
			'パラメータ設定
			sReq = String.Format("<AppReqGetOpenapiAppSetting>" & _
											"<OperatorInfo>" & _
												"<AuthKey>{0}</AuthKey>" & _
											"</OperatorInfo>" & _
											"<ApplicationList>{1}</ApplicationList>" & _
										"</AppReqGetOpenapiAppSetting>", _
										 Me.m_AuthKey, "App")
			Dim retryCount As Integer = 0
			Dim timeout As Integer = 0

			Try
                Me.myLogger.XmlLog("GetOpenapiAppSetting_App_In", MaskAuthKeyForLog(sReq))
				' The same request name serves the group reader; only ApplicationList ("App" here,
				' "Group" there) selects what the device returns.
				Dim bRes As String = Me.m_Req.Request("AppReqGetOpenapiAppSetting", retryCount, timeout, sReq)
                Me.myLogger.XmlLog("GetOpenapiAppSetting_App_Out", bRes)
				Me.m_Response = bRes

				'応答XMLのチェック
                If (CMessageUtility.IsAck(bRes, Me.m_MessageNamespace)) Then
                    'レスポンス結果格納
                    If (CMessageUtility.SetOpenapiAppList(bRes, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList) = False) Then
                        'レスポンスエラー
                        Return False
                    End If
                    ' The parsed result is written to the OpenapiAppList that the app icon reader
                    ' later reads element 0 from.
                    log("GetOpenapiAppSetting_App", True)
                Else
                    'Fault解析
                    Me.m_Fault = CMessageUtility.GetFault(bRes, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("GetOpenapiAppSetting_App", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                Me.log("GetOpenapiAppSetting_App", False)
                Return False
            End Try
        End Function
#End Region


#Region "OpenAPIアプリアイコン"
        ''' <summary>
        ''' OpenAPIアプリアイコンを取得します。
        ''' </summary>
        ''' <returns></returns>
        Public Function GetOpenapiAppIcon_App() As Boolean
            'パラメータ設定
            Dim sReq As String = String.Format("<AppReqGetOpenapiAppIcon>" & _
                                            "<OperatorInfo>" & _
                                                "<AuthKey>{0}</AuthKey>" & _
                                            "</OperatorInfo>" & _
                                            "<ApplicationList>{1}</ApplicationList>" & _
                                        "</AppReqGetOpenapiAppIcon>", _
                                         Me.m_AuthKey, "App")

            Dim retryCount As Integer = 0
            Dim timeout As Integer = 0
            Dim FileName As String = String.Empty


            Try
                ' Only element 0 of the app list is checked, and GetOpenapiAppSetting_App must
                ' have filled it first. When it has no registered icon, the method returns True
                ' without a request.
                If Not Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration Then
                    Return True
                End If

                ' A random number from m_rnd goes into the temp file name. m_DataFolder is joined
                ' here with no separator, unlike the bundled-archive paths, which start with a
                ' backslash.
                FileName = String.Format(Me.m_DataFolder + "Icontemp_App_{0}.bin", Me.m_rnd.Next()) '格納パス

                ' A leftover file with the same name is removed so the existence of the file after
                ' the request reflects only this reply.
                If (IO.File.Exists(FileName)) Then
                    IO.File.Delete(FileName)
                End If

                Me.myLogger.XmlLog("GetOpenapiAppIcon_App_In", MaskAuthKeyForLog(sReq))
                ' The file path is passed with the request, and the setter below reads the icon
                ' data from that path.
                Dim bRes As String = Me.m_Req.Request("AppReqGetOpenapiAppIcon", retryCount, timeout, sReq, FileName, False)
                Me.myLogger.XmlLog("GetOpenapiAppIcon_App_Out", bRes)
                Me.m_Response = bRes

                ' Logs the same reply text a second time under an attachment label; the binary
                ' file itself is not logged.
                Me.myLogger.XmlLog("GetOpenapiAppIcon_App_AttachmentFile", bRes)
                '応答XMLのチェック
                If (CMessageUtility.IsAck(bRes, Me.m_MessageNamespace)) Then
                    'レスポンス結果格納
                    If (CMessageUtility.SetOpenapiIconData_App(bRes, Me.m_MessageNamespace, _
                        FileName, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0)) = False) Then
                        'レスポンスエラー
                        Return False
                    End If
                    log("AppReqGetOpenapiAppIcon", True)
                    'OK
                Else
                    'Fault解析
                    Me.m_Fault = CMessageUtility.GetFault(bRes, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("AppReqGetOpenapiAppIcon", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    'デフォルトのまま
                    Return False
                End If

                Return True
            Catch ex As Exception
                Me.log("AppReqGetOpenapiAppIcon", False)

                'デフォルトのまま
                Return False
            Finally
                ' The temp file is removed on every exit. On the early return above FileName is
                ' still String.Empty, so the check skips it, and a failed delete is ignored so it
                ' cannot hide the method's result.
                If Not FileName Is Nothing AndAlso Not "".Equals(FileName) Then
                    If (IO.File.Exists(FileName)) Then
                        'ファイル削除
                        Try
                            IO.File.Delete(FileName)
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End Try
        End Function
        ''' <summary>
        ''' アプリグループ設定を取得します。
        ''' </summary>
        ''' <returns></returns>
        Public Function GetOpenapiAppSetting_Group() As Boolean
            Dim sReq As String
            'パラメータ設定
            sReq = String.Format("<AppReqGetOpenapiAppSetting>" & _
                                            "<OperatorInfo>" & _
                                                "<AuthKey>{0}</AuthKey>" & _
                                            "</OperatorInfo>" & _
                                            "<ApplicationList>{1}</ApplicationList>" & _
                                        "</AppReqGetOpenapiAppSetting>", _
                                         Me.m_AuthKey, "Group")
            Dim retryCount As Integer = 0
            Dim timeout As Integer = 0

            Try
                Me.myLogger.XmlLog("GetOpenapiAppSetting_Group", MaskAuthKeyForLog(sReq))
                ' The parsed groups fill OpenapiAppGroupList, which the group icon reader walks by
                ' index.
                Dim bRes As String = Me.m_Req.Request("AppReqGetOpenapiAppSetting", retryCount, timeout, sReq)
                Me.myLogger.XmlLog("GetOpenapiAppSetting_Group", bRes)
                Me.m_Response = bRes

                '応答XMLのチェック
				If (CMessageUtility.IsAck(bRes, Me.m_MessageNamespace)) Then
					'レスポンス結果格納
					If (CMessageUtility.SetOpenapiAppGroupList(bRes, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList) = False) Then
						'レスポンスエラー
						Return False
					End If
					log("GetOpenapiAppSetting_Group", True)
				Else
					'Fault解析
					Me.m_Fault = CMessageUtility.GetFault(bRes, Me.m_MessageNamespace)
					GetOpenApiError()
					Me.log("GetOpenapiAppSetting_Group", False)
					Me.LastError = ESDKLIBERROR.GET_OPTION
					Return False
				End If
				Return True
			Catch ex As Exception
				Me.log("GetOpenapiAppSetting_Group", False)

				Return False
			End Try
        End Function
#End Region


#Region "アプリグループアイコン"
		''' <summary>
		''' OpenAPIアプリアイコンを取得します。
		''' </summary>
		''' <returns></returns>
		Public Function GetOpenapiAppIcon_GroupList() As Boolean
			' Walks positions 0 to 5, so the group list must have at least six entries, filled by
			' GetOpenapiAppSetting_Group.
			Dim cOpenapiAppGroup As DataObjectV65.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup

			'アイコンの取得
			For i As Integer = 0 To 5
				cOpenapiAppGroup = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(i)
				' Empty positions and groups without a registered icon are skipped, and the first
				' failing icon request stops the walk.
				If ((cOpenapiAppGroup Is Nothing = False) AndAlso (cOpenapiAppGroup.IsIconRegistration = True)) Then
					'アイコン取得
					If (Me.GetOpenapiAppIcon_Group(cOpenapiAppGroup.Index) = False) Then
						Return False
					End If
				End If
			Next
			Return True
		End Function
		''' <summary>
		''' Fetches one group's icon by its index string and stores it in the group list entry at
		''' that index minus one.
		''' </summary>
		Public Function GetOpenapiAppIcon_Group(ByVal sIndex As String) As Boolean
			Dim sReq As String
			'パラメータ設定
			sReq = String.Format("<AppReqGetOpenapiAppIcon>" & _
									"<OperatorInfo>" & _
										"<AuthKey>{0}</AuthKey>" & _
									"</OperatorInfo>" & _
									"<ApplicationList>{1}</ApplicationList>" & _
									"<OpenapiAppGroup>" & _
										"<Index>{2}</Index>" & _
									"</OpenapiAppGroup>" & _
								"</AppReqGetOpenapiAppIcon>", _
								m_AuthKey, "Group", sIndex)
			Dim retryCount As Integer = 0
			Dim timeout As Integer = 0
            Dim FileName As String = ""
            Dim nIndex As Integer

    		' Conversion runs before the Try, so a non-numeric sIndex raises a FormatException to
    		' the caller instead of returning False.
    		nIndex = Convert.ToInt32(sIndex)
			Try
				' Uses the same Icontemp_App_ prefix as the app icon reader; the random suffix
				' keeps the names apart.
				FileName = String.Format(m_DataFolder + "Icontemp_App_{0}.bin", Me.m_rnd.Next()) '格納パス

				If (IO.File.Exists(FileName)) Then
					'既存のファイルを削除する
					IO.File.Delete(FileName)
				End If


                Me.myLogger.XmlLog("GetOpenapiAppIcon_Group_In", MaskAuthKeyForLog(sReq))
                ' The icon is written to entry nIndex - 1, so indexes are treated as 1-based:
                ' Index "3" updates list position 2.
                Dim bRes As String = Me.m_Req.Request("AppReqGetOpenapiAppIcon", retryCount, timeout, sReq, FileName, False)
                Me.myLogger.XmlLog("GetOpenapiAppIcon_Group_Out", bRes)
                Me.m_Response = bRes

                '応答XMLのチェック
                If (CMessageUtility.IsAck(bRes, Me.m_MessageNamespace)) Then
					'レスポンス結果格納
					If (CMessageUtility.SetOpenapiIconData_Group(bRes, Me.m_MessageNamespace, FileName, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(nIndex - 1)) = False) Then
						'レスポンスエラー
						Return False
					End If
					log("GetOpenapiAppIcon_Group", True)
				Else
					'Fault解析
					Me.m_Fault = CMessageUtility.GetFault(bRes, Me.m_MessageNamespace)
					GetOpenApiError()
					Me.log("GetOpenapiAppIcon_Group", False)

					Me.LastError = ESDKLIBERROR.GET_OPTION
					'デフォルトのまま
					Return False
				End If

				Return True
			Catch ex As Exception
				Me.log("GetOpenapiAppIcon_Group", False)

				'デフォルトのまま
				Return False
			Finally
				' Same cleanup as the app icon reader: the temp file is deleted on every exit and
				' delete errors are swallowed.
				If Not FileName Is Nothing AndAlso Not "".Equals(FileName) Then
					If (IO.File.Exists(FileName)) Then
						'ファイル削除
						Try
							IO.File.Delete(FileName)
						Catch ex As Exception
						End Try
					End If
				End If
			End Try
		End Function
#End Region


#Region "アプリグループ所属"
		''' <summary>
		''' アプリグループ所属を取得します。
		''' </summary>
		''' <returns></returns>
		Public Function GetOpenapiAppGroupAffiliation() As Boolean
            'パラメータ設定
            Dim sReq As String = String.Format("<AppReqGetOpenapiAppGroupAffiliation>" & _
                                            "<OperatorInfo>" & _
                                                "<AuthKey>{0}</AuthKey>" & _
                                            "</OperatorInfo>" & _
                                        "</AppReqGetOpenapiAppGroupAffiliation>", _
                                         Me.m_AuthKey)
            ' The request carries only the auth key, so the device returns every group affiliation
            ' at once.
            Dim retryCount As Integer = 0
			Dim timeout As Integer = 0

			Try
                Me.myLogger.XmlLog("GetOpenapiAppGroupAffiliation", MaskAuthKeyForLog(sReq))
				' The parsed result goes to Panel.GroupAffiliationAppList rather than into the
				' group list itself.
				Dim bRes As String = Me.m_Req.Request("AppReqGetOpenapiAppGroupAffiliation", retryCount, timeout, sReq)
                Me.myLogger.XmlLog("GetOpenapiAppGroupAffiliation", bRes)
				Me.m_Response = bRes

				'応答XMLのチェック
                If (CMessageUtility.IsAck(bRes, Me.m_MessageNamespace)) Then
                    'レスポンス結果格納
                    If (CMessageUtility.SetGroupAffiliationAppList(bRes, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList) = False) Then
                        'レスポンスエラー
                        Return False
                    End If
                    ' Success and failure here are logged under the GetOpenapiAppSetting_Group
                    ' name, so log entries from this method read as that step.
                    log("GetOpenapiAppSetting_Group", True)
                Else
					'Fault解析
					Me.m_Fault = CMessageUtility.GetFault(bRes, Me.m_MessageNamespace)
					GetOpenApiError()
					Me.log("GetOpenapiAppSetting_Group", False)

					Me.LastError = ESDKLIBERROR.GET_OPTION
					Return False
				End If
				Return True
			Catch ex As Exception
				Me.log("GetOpenapiAppSetting_Group", False)

				Return False
			End Try
		End Function

#End Region

#End Region
	End Class
End Namespace
