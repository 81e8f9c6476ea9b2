' Reads administrator-level settings, panel data and the WSDL archive from a connected device over
' the OpenAPI request channel and stores the results in the m_targetDevice data model. Each
' single-request method follows one pattern: build an XML request carrying m_AuthKey, log it, send
' it through m_Req.Request, log the reply and keep it in m_Response. An acknowledged reply is then
' parsed into the model by a CMessageUtility setter; a fault is stored in m_Fault, passed to
' GetOpenApiError and mapped to LastError. GetAdminDataCommon runs many such reads in a fixed
' order, stops at the first False and sets m_IsReadedAdminSet only after all of them pass. The
' icon reads depend on the app and group lists that the setting reads fill first, and GetWsdlInf
' unpacks the device's WSDL archive into a per-device cache folder.
Imports DRADEVIO.OpenAPISDK
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports System.IO
Imports System.Collections.Specialized
Imports ICSharpCode

Namespace SdkLibV71.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "メンバー"

#End Region
#Region "内部メソッド定義"
        ''' <summary>
        ''' Reads the weekly timer from the device's permanent settings and parses it into
        ''' PermanentSetting.WeeklyTimer. It returns True only when the device acknowledges and the
        ''' parse succeeds.
        ''' </summary>
        Public Function GetWeeklyTimerSetting() As Boolean
            ' The request asks for the backup form of the permanent setting and names WeeklyTimer
            ' as its only RequestItem, so the reply carries just that section.
            Dim request As String = String.Format("<AppReqGetDevicePermanentSetting>" +
                                            "<OperatorInfo>" +
                                            "<AuthKey>{0}</AuthKey>" +
                                            "</OperatorInfo>" +
                                            "<BackUp>true</BackUp>" +
                                            "<BackUpPassword>BACKUP_PASSWORD_PLACEHOLDER</BackUpPassword>" +
                                            "<RequestItem>WeeklyTimer</RequestItem>" +
                                            "</AppReqGetDevicePermanentSetting>", m_AuthKey)

            Dim response As String
            Dim connectionId As Integer = 0
            Dim requestId As Integer = 0

            Try
                myLogger.XmlLog("GetWeeklyTimerSetting_In", request)

                ' The same AppReqGetDevicePermanentSetting call also serves GetPanelSetting; only
                ' the RequestItem inside the XML tells the two apart.
                response = m_Req.Request("AppReqGetDevicePermanentSetting", connectionId, requestId, request)

                myLogger.XmlLog("GetWeeklyTimerSetting_Out", response)

                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    ' Success is logged before parsing, so if SetWeeklyTimer fails the log still
                    ' shows success, the method returns False and LastError keeps whatever value
                    ' it had before.
                    log("GetWeeklyTimerSetting", True)
                    Dim ret As Boolean = CMessageUtility.SetWeeklyTimer(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer)
                    If Not ret Then
                        Return False
                    End If
                Else
                    ' The fault must be stored in m_Fault before GetOpenApiError runs, because
                    ' that call works from the fault of this reply.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                    GetOpenApiError()

                    log("GetWeeklyTimerSetting", False)
                    Me.LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetWeeklyTimerSetting", False)

                Return False
            End Try
        End Function

        ''' <summary>
        ''' Builds the working-day calendar for a window of three years starting at the current
        ''' year. It sends one request per month and feeds every reply into the same
        ''' WorkingDaySetting object.
        ''' </summary>
        Public Function GetWorkingDaySetting() As Boolean
            Dim request As String = ""
            Dim response As String
            Dim connectionId As Integer = 0
            Dim requestId As Integer = 0
            Dim iStartYear As Integer = Me.getWorkingDayStartYear
            ' The window is inclusive. For a start year Y the loop covers Y, Y+1 and Y+2, which
            ' makes 3 × 12 = 36 requests.
            Dim iEndYear As Integer = iStartYear + 2

            Try
                ' The list is replaced by a new, empty collection before the loop, so a repeated
                ' call starts from an empty list rather than from the last run's entries.
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList = Nothing
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWorkingDaySettingCollection

                ' The first month that faults or fails to parse ends the whole read, and months
                ' already parsed stay in the list.
                For iYear As Integer = iStartYear To iEndYear
                    For iMonth As Integer = 1 To 12
                        request = ""
                        request = String.Format("<AppReqGetWorkingDaySetting>" +
                                                "<OperatorInfo>" +
                                                "<AuthKey>{0}</AuthKey>" +
                                                "</OperatorInfo>" +
                                                "<Year>{1}</Year>" +
                                                "<Month>{2}</Month>" +
                                                "</AppReqGetWorkingDaySetting>", m_AuthKey, iYear.ToString, iMonth.ToString)

                        myLogger.XmlLog("GetWorkingDaySetting_In", request)

                        response = m_Req.Request("AppReqGetWorkingDaySetting", connectionId, requestId, request)

                        myLogger.XmlLog("GetWorkingDaySetting_Out", response)

                        m_Response = response

                        If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                            ' Each month's reply goes to the same WorkingDaySetting, so the list
                            ' is built up over all 36 replies in year and month order.
                            Dim ret As Boolean = CMessageUtility.SetWorkingDaySetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting)
                            If Not ret Then
                                ' A parse failure returns False without a log entry and without
                                ' setting LastError.
                                Return False
                            End If
                        Else
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                            GetOpenApiError()

                            log("GetWorkingDaySetting", False)
                            Me.LastError = ESDKLIBERROR.GET_WORKINGDAY
                            Return False
                        End If
                    Next
                Next
                ' Success is logged once, only after all 36 months are acknowledged and parsed.
                log("GetWorkingDaySetting", True)
                Return True
            Catch ex As Exception
                log("GetWorkingDaySetting", False)
                Me.LastError = ESDKLIBERROR.GET_WORKINGDAY
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Uses the local system date's year as the first year of the working-day window.
        ''' </summary>
        Protected Function getWorkingDayStartYear() As Integer
            Return Today.Year
        End Function

        ''' <summary>
        ''' Fills the caller's list with the names of the admin reads without running any of them.
        ''' The order mostly follows the executing overload below, but the two sets differ; for
        ''' example, only this list names the icon reads and GetBoxPermanentSetting, and only the
        ''' other overload calls GetAbbrConfiguration.
        ''' </summary>
        Protected Function GetAdminDataCommon(ByRef appNameList As StringCollection) As Boolean
            appNameList.Add("GetSupportMessage")
            appNameList.Add("GetDeviceInfoDetail_FwVersion")
            appNameList.Add("GetDeviceInfo_SupportFunction")
            appNameList.Add("GetDeviceInfo_ExtensionFunction")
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
            appNameList.Add("GetEnableFunctionInfo")
            appNameList.Add("GetEnableFunctionInfo2")
            appNameList.Add("GetDateTimeSetting")
            appNameList.Add("GetDevicePermanentSetting_Security") 'AuthLevel等取得のため追加
            appNameList.Add("GetOperationLevelSetting") 'AuthLevel等取得のため追加
            appNameList.Add("GetBoxConfiguration") 'BoxConfiguration_Userboxtype取得のため追加
            appNameList.Add("GetConsumableList") '消耗品情報のため追加
            appNameList.Add("GetCopyConfiguration") 'Scan to myPortalのため追加
            appNameList.Add("GetDevicePartsStatus") '部品寿命管理（モードアップ状態判定）のため追加
            appNameList.Add("GetPanelSetting") 'ScreenDisplayItem_DeviceFavorite1スクリーニング用
            appNameList.Add("GetOpenapiAppSetting_App") 'モードアップ状態判定（アプリ独自連携）のため追加
            appNameList.Add("GetOpenapiAppIcon_App") 'モードアップ状態判定（アプリ独自連携）のため追加
            appNameList.Add("GetOpenapiAppSetting_Group") 'モードアップ状態判定（アプリ独自連携）のため追加
            appNameList.Add("GetOpenapiAppIcon_GroupList") 'モードアップ状態判定（アプリ独自連携）のため追加
            appNameList.Add("GetOpenapiAppGroupAffiliation") 'モードアップ状態判定（アプリ独自連携）のため追加
            appNameList.Add("GetPanelTopMenu") 'モードアップ状態判定（アプリ独自連携）のため追加
            appNameList.Add("GetOpenapiApplicationEntryList") 'モードアップ状態判定（アプリ独自連携）のため追加
            appNameList.Add("GetStorageInf") ' HDDパスワード取得のため追加
            appNameList.Add("GetDevicePermanentSetting_Tsi") '接続設定のために追加
            appNameList.Add("GetDevicePermanentSetting_ReferLicence") 'コンテンツのエクスポート
            appNameList.Add("GetDevicePermanentSetting_AuthDevice") 'IP/MACアドレスフィルタリング
            ' The VLAN read is listed only if IsVLANEnable is already True when the list is built;
            ' nothing here reads the VLAN support first.
            If m_targetDevice.IsVLANEnable Then appNameList.Add("GetDevicePermanentSetting_AuthDeviceVLAN")
            appNameList.Add("GetDevicePermanentSetting_Fax") 'IFaxなしモデルFAX機能表示判定
            appNameList.Add("GetDevicePermanentSetting_CommonPaperHandling") 'コンマの数判定
            appNameList.Add("GetBoxPermanentSetting") 'ユーザーボックスデータリストアのため
            'bizhub i series コネクション設定のため追加
            appNameList.Add("GetDeviceInfoDetail_SystemConnection")

            ' The flag is set as soon as the names are listed, although none of the reads has run
            ' yet.
            m_IsReadedAdminSet = True

            Return True

        End Function

        ''' <summary>
        ''' Runs the admin reads one after another and returns False at the first one that fails, so
        ''' the reads after it are skipped and the model is only partly filled. Each read sets its
        ''' own LastError and logging.
        ''' </summary>
        Protected Function GetAdminDataCommon() As Boolean
            If Not GetSupportMessage() Then
                Return False
            End If
            If Not GetDeviceInfoDetail_FwVersion() Then
                Return False
            End If
            If Not GetDeviceInfo_SupportFunction() Then
                Return False
            End If
            ' ABBRコンフィギュレーション
            If Not GetAbbrConfiguration() Then
                Return False
            End If
            If Not GetDeviceInfo_ExtensionFunction() Then
                Return False
            End If
            If Not GetDevicePermanentSetting_NetworkFax() Then
                Return False
            End If
            ' IsSupportIfax comes from the GetDeviceInfo_SupportFunction read above, so that read
            ' must stay before this check or the IFax decision reads stale data.
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax Then
                If Not GetDevicePermanentSetting_IFax() Then
                    Return False
                End If
            End If
            If Not GetDeviceInfo_Option() Then
                Return False
            End If
            If Not GetDeviceInfoDetail_MarketArea() Then
                Return False
            End If
            If Not GetDeviceStatus() Then
                Return False
            End If
            If Not GetCounter() Then
                Return False
            End If
            If Not GetAdminPermanentSetting() Then
                Return False
            End If
            If Not GetSystemSetting() Then
                Return False
            End If
            If Not GetUbiquitousPrintSetting() Then
                Return False
            End If
            If Not GetDateTimeSetting() Then
                Return False
            End If
            If Not GetDevicePermanentSetting_Security() Then 'AuthLevel等取得のため追加
                Return False
            End If
            If Not GetOperationLevelSetting() Then 'AuthLevel等取得のため追加
                Return False
            End If
            If Not GetBoxConfiguration() Then 'BoxConfiguration_Userboxtype取得のため追加
                Return False
            End If
            If Not GetConsumableList() Then '消耗品情報のため追加
                Return False
            End If
            If Not GetCopyConfiguration() Then
                Return False
            End If
            If Not GetDevicePartsStatus() Then '部品寿命管理（モードアップ状態判定）のため追加 
                Return False
            End If
            ' The panel settings are read before the OpenAPI app and group reads, whose results
            ' are stored under PermanentSetting.Panel as well.
            If Not GetPanelSetting() Then 'ScreenDisplayItem_DeviceFavorite1スクリーニング用
                Return False
            End If
            ' These reads fill the app list, the group list and the group affiliation. The icon
            ' reads that depend on those lists are not called from here.
            If Not GetOpenapiAppSetting_App() Then 'モードアップ状態判定（アプリ独自連携）のため追加 
                Return False
            End If
            If Not GetOpenapiAppSetting_Group() Then 'モードアップ状態判定（アプリ独自連携）のため追加 
                Return False
            End If
            If Not GetOpenapiAppGroupAffiliation() Then 'モードアップ状態判定（アプリ独自連携）のため追加 
                Return False
            End If
            If Not GetPanelTopMenu() Then 'モードアップ状態判定（アプリ独自連携）のため追加 
                Return False
            End If
            If Not GetOpenapiApplicationEntryList() Then 'モードアップ状態判定（アプリ独自連携）のため追加 
                Return False
            End If
            If Not GetStorageInf() Then
                Return False
            End If

            If Not GetDevicePermanentSetting_Tsi() Then
                Return False
            End If
            If Not GetDevicePermanentSetting_ReferLicence() Then
                Return False
            End If
            If Not GetDevicePermanentSetting_AuthDevice() Then
                Return False
            End If
            ' IsVLANEnable is checked right after this read, so the VLAN filter read below depends
            ' on the value it leaves.
            If Not GetDeviceInfoDetail_SupportVLAN() Then '接続先機器が「VLAN機能をサポートする機種」であるかを確認
                Return False
            End If
            If m_targetDevice.IsVLANEnable Then
                '取得した結果にて、「VLAN機能をサポートする機種」であることが確認できた場合にのみ実行する処理
                If Not GetDevicePermanentSetting_AuthDeviceVLAN() Then 'IP/MACアドレスフィルタリング
                    Return False
                End If
            End If


            If Not GetDevicePermanentSetting_Fax() Then 'IFaxなしモデルFAX機能表示判定
                Return False
            End If
            If Not GetDevicePermanentSetting_CommonPaperHandling() Then 'コンマの数判定
                Return False
            End If

            ' The flag is set only on this path, where every read above has returned True.
            m_IsReadedAdminSet = True

            Return True

        End Function

        ''' <summary>
        ''' Downloads the device's full WSDL set as a zip into a cache folder named after the
        ''' device's host address and unpacks it there. If the device faults or writes no zip, it
        ''' falls back to a zip bundled with the program for one family of devices, or else to a zip
        ''' cached earlier. It finishes by compressing the log folder.
        ''' </summary>
        Protected Function GetWsdlInf() As Boolean
            ' The requested WSDL version is the OpenAPI version in m_OapVersion, and Type All asks
            ' for every definition at once.
            Dim request As String = String.Format("<AppReqGetWsdl>" +
                                                 "<OperatorInfo>" +
                                                 "<AuthKey>{0}</AuthKey>" +
                                                 "</OperatorInfo>" +
                                                 "<Version>" +
                                                 "<Major>{1}</Major>" +
                                                 "<Minor>{2}</Minor>" +
                                                 "</Version>" +
                                                 "<Type>All</Type>" +
                                                 "</AppReqGetWsdl>", m_AuthKey, m_OapVersion.Major,
                                                 m_OapVersion.Minor)
            Dim response As String
            Dim connectionId As Integer = 0
            Dim requestId As Integer = 0
            Dim wsdlFolderPath As String = ""
            ' The host address becomes a folder name, so colons are replaced. For example, a host
            ' value "a:b" gives the folder name "a_b".
            Dim devIpAddr As String = m_DeviceManagementInfo.HostAddress
            '' 2020.11.26 デバイスIDに:があるので_に置き換える
            If devIpAddr.IndexOf(":") > -1 Then
                devIpAddr = Replace(devIpAddr, ":", "_")
            End If
            Dim bret As Boolean = True
            Try
                ' The layout is <WsdlCacheFolderPath>\<host>\WSDL.zip. The parent cache folder is
                ' created before the device folder because the device folder lives inside it.
                wsdlFolderPath = WsdlCacheFolderPath + "\" + devIpAddr
                If Directory.Exists(WsdlCacheFolderPath) = False Then
                    ' キャッシュディレクトリがない場合
                    Directory.CreateDirectory(WsdlCacheFolderPath)
                End If
                If Directory.Exists(wsdlFolderPath) = False Then
                    ' 機器個別のキャッシュディレクトリがない場合
                    Directory.CreateDirectory(wsdlFolderPath)
                End If
                ' WSDL.zipのパスを決定
                Dim zipFilePath As String = wsdlFolderPath + "\WSDL.zip"
                myLogger.XmlLog("GetWsdlInf_In", request)
                ' This overload takes a file path; the response attachment is expected at
                ' zipFilePath, which is why the file is checked right after an acknowledged reply.
                response = m_Req.Request("AppReqGetWsdl", connectionId, requestId, request, zipFilePath, False)
                myLogger.XmlLog("GetWsdlInf_Out", response)

                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    ' An acknowledged reply without the zip file still counts as a failure and
                    ' goes to the fallback below.
                    If File.Exists(zipFilePath) Then
                        ' zipを解凍(上書き可能)
                        CZipUtility.ExtractZip(zipFilePath, wsdlFolderPath)

                        log("GetWsdlInf", True)
                    Else
                        ' LastError is not set on this path; the fallback decides it.
                        bret = False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                    GetOpenApiError()

                    log("GetWsdl", False)
                    ' A device fault sets GET_OPTION here, but the fallback below may reset it to
                    ' NO_ERROR.
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    bret = False
                End If
                ' Reached when the device sent a fault, or acknowledged without writing WSDL.zip.
                ' For IDs listed in DenebRENNEVO1stSysOIDTable, the bundled zip under the data folder
                ' is used. For any other device, zipFilePath still points at the cache. After a
                ' fault, a WSDL.zip left there by an earlier download is extracted instead, and
                ' the call still succeeds.
                If bret = False Then
                    ' WSDL.zipが取得できなかった場合、DenebMLKであれば定義フォルダのzipを解凍
                    ' DenebMLKの場合、PLUGIN定義ファイルから取得したモデル名は「760DEN」だが、実際のzipファイルは「DenebRENNEVO」なので、
                    ' zipファイル取得の際はOIDより決定する

                    Dim sortList As ArrayList = New ArrayList
                    ' If DenebRENNEVO1stSysOIDTable is Nothing, AddRange throws and the Catch returns
                    ' False.
                    sortList.AddRange(DenebRENNEVO1stSysOIDTable)
                    sortList.Sort()
                    ' If SysObjectId is shorter than two characters, Substring throws and the
                    ' Catch returns False.
                    If sortList.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                        ' DenebRENNEVO Phase1の場合
                        zipFilePath = m_DataFolder + "\Define\DenebRENNEVOPh10Plugin\WSDL\wsdl_DenebRENNEVOPh10.zip"

                    End If
                    ' This check applies to whichever path zipFilePath holds now: the bundled
                    ' archive for a table match, or the device's cache file otherwise.
                    If File.Exists(zipFilePath) Then
                        log("GetWsdlInf", True)
                        Me.LastError = ESDKLIBERROR.NO_ERROR
                    Else
                        log("GetWsdl", False)
                        Me.LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If
                    ' zipを解凍(上書き可能)
                    CZipUtility.ExtractZip(zipFilePath, wsdlFolderPath)
                End If

                'SDKLib個別ログの保存先フォルダを圧縮
                CZipUtility.CompressZip(m_LogFolder)

                ' Every path that reaches here returns True, including a fallback that used a
                ' bundled or earlier cached zip.
                Return True
            Catch ex As Exception
                ' Any exception, whether from folder creation, extraction or compression, returns
                ' False without a log entry or a LastError update.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the panel section of the permanent settings into PermanentSetting.Panel. The
        ''' OpenAPI app data that later reads store lives under this Panel object.
        ''' </summary>
        Public Function GetPanelSetting() As Boolean
            Dim request As String = String.Format("<AppReqGetDevicePermanentSetting>" +
                                            "<OperatorInfo>" +
                                            "<AuthKey>{0}</AuthKey>" +
                                            "</OperatorInfo>" +
                                            "<RequestItem>Panel</RequestItem>" +
                                            "</AppReqGetDevicePermanentSetting>", m_AuthKey)

            Dim response As String
            Dim connectionId As Integer = 0
            Dim requestId As Integer = 0

            Try
                myLogger.XmlLog("GetPanelSetting_In", request)

                response = m_Req.Request("AppReqGetDevicePermanentSetting", connectionId, requestId, request)

                myLogger.XmlLog("GetPanelSetting_Out", response)

                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    ' A parse failure returns False without a log entry and without a LastError
                    ' update.
                    Dim ret As Boolean = CMessageUtility.SetPanelSetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel)
                    If Not ret Then
                        Return False
                    End If
                    log("GetPanelSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                    GetOpenApiError()

                    log("GetPanelSetting", False)
                    ' Device faults here are reported as GET_OPTION, the same code used by the
                    ' other panel and OpenAPI readers in this class.
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetPanelSetting", False)

                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the settings of the single OpenAPI application entry and stores them in
        ''' OpenapiAppList. GetOpenapiAppIcon_App relies on that list.
        ''' </summary>
        Public Function GetOpenapiAppSetting_App() As Boolean
            Dim request As String = String.Format("<AppReqGetOpenapiAppSetting>" +
                                            "<OperatorInfo>" +
                                            "<AuthKey>{0}</AuthKey>" +
                                            "</OperatorInfo>" +
                                            "<ApplicationList>App</ApplicationList>" +
                                            "</AppReqGetOpenapiAppSetting>", m_AuthKey)

            Dim response As String
            Dim connectionId As Integer = 0
            Dim requestId As Integer = 0

            Try
                myLogger.XmlLog("GetOpenapiAppSetting_App_In", request)

                response = m_Req.Request("AppReqGetOpenapiAppSetting", connectionId, requestId, request)

                myLogger.XmlLog("GetOpenapiAppSetting_App_Out", response)

                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    ' The parsed entries go into Panel.OpenapiAppSetting.OpenapiAppList; the icon
                    ' read below uses element 0 of this list.
                    Dim ret As Boolean = CMessageUtility.SetOpenapiAppList(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList)
                    If Not ret Then
                        Return False
                    End If
                    log("GetOpenapiAppSetting_App", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                    GetOpenApiError()

                    log("GetOpenapiAppSetting_App", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetOpenapiAppSetting_App", False)

                Return False
            End Try
        End Function

        ''' <summary>
        ''' Downloads the icon of the first OpenAPI application into a temporary file, parses it
        ''' into OpenapiAppList(0) and always tries to delete the file afterwards. It needs
        ''' GetOpenapiAppSetting_App to have filled the list first.
        ''' </summary>
        Public Function GetOpenapiAppIcon_App() As Boolean
            Dim request As String = String.Format("<AppReqGetOpenapiAppIcon>" +
                                            "<OperatorInfo>" +
                                            "<AuthKey>{0}</AuthKey>" +
                                            "</OperatorInfo>" +
                                            "<ApplicationList>App</ApplicationList>" +
                                            "</AppReqGetOpenapiAppIcon>", m_AuthKey)

            Dim response As String
            Dim connectionId As Integer = 0
            Dim requestId As Integer = 0
            Dim iconFilePath As String = String.Empty

            Try
                ' With no icon registered, nothing is requested and the call succeeds. If the list
                ' has no element 0, the access throws and the Catch returns False.
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration Then
                    Return True
                End If

                ' A random number from m_rnd makes the temporary name differ between calls. A
                ' leftover file with the same name is deleted first, so the download does not mix
                ' with old data.
                iconFilePath = String.Format(m_DataFolder + "Icontemp_App_{0}.bin", m_rnd.Next())
                If File.Exists(iconFilePath) Then
                    File.Delete(iconFilePath)
                End If

                myLogger.XmlLog("GetOpenapiAppIcon_App_In", request)

                ' This overload writes the response attachment to iconFilePath, and the icon
                ' parser reads it from there.
                response = m_Req.Request("AppReqGetOpenapiAppIcon", connectionId, requestId, request, iconFilePath, False)

                myLogger.XmlLog("GetOpenapiAppIcon_App_Out", response)

                m_Response = response

                ' The same response is logged a second time under the attachment label.
                myLogger.XmlLog("GetOpenapiAppIcon_App_AttachmentFile", response)

                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    ' The parser gets both the XML reply and the path of the downloaded
                    ' attachment, and it writes into the same list element that the check above
                    ' read.
                    Dim ret As Boolean = CMessageUtility.SetOpenapiIconData_App(response, m_MessageNamespace, iconFilePath, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0))
                    If Not ret Then
                        Return False
                    End If
                    log("AppReqGetOpenapiAppIcon", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                    GetOpenApiError()

                    log("AppReqGetOpenapiAppIcon", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("AppReqGetOpenapiAppIcon", False)

                Return False
            Finally
                ' 一時ファイルを削除
                If iconFilePath IsNot Nothing AndAlso Not "".Equals(iconFilePath) AndAlso File.Exists(iconFilePath) Then
                    ' Errors while deleting the temporary file are ignored so that cleanup never
                    ' changes the method's result.
                    Try
                        File.Delete(iconFilePath)
                    Catch deleteEx As Exception
                    End Try
                End If
            End Try
        End Function

        ''' <summary>
        ''' Reads the OpenAPI application groups into OpenapiAppGroupList.
        ''' GetOpenapiAppIcon_GroupList walks the entries this read produces.
        ''' </summary>
        Public Function GetOpenapiAppSetting_Group() As Boolean
            Dim request As String = String.Format("<AppReqGetOpenapiAppSetting>" +
                                            "<OperatorInfo>" +
                                            "<AuthKey>{0}</AuthKey>" +
                                            "</OperatorInfo>" +
                                            "<ApplicationList>Group</ApplicationList>" +
                                            "</AppReqGetOpenapiAppSetting>", m_AuthKey)

            Dim response As String
            Dim connectionId As Integer = 0
            Dim requestId As Integer = 0

            Try
                ' Request and response are logged under the same label, unlike the _In and _Out
                ' labels used elsewhere.
                myLogger.XmlLog("GetOpenapiAppSetting_Group", request)

                response = m_Req.Request("AppReqGetOpenapiAppSetting", connectionId, requestId, request)

                myLogger.XmlLog("GetOpenapiAppSetting_Group", response)

                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    ' Entries land in OpenapiAppGroupList, which the group icon reads index both
                    ' by position and by each group's Index value.
                    Dim ret As Boolean = CMessageUtility.SetOpenapiAppGroupList(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList)
                    If Not ret Then
                        Return False
                    End If
                    log("GetOpenapiAppSetting_Group", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                    GetOpenApiError()

                    log("GetOpenapiAppSetting_Group", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetOpenapiAppSetting_Group", False)

                Return False
            End Try
        End Function

        ''' <summary>
        ''' Fetches the icons of the groups in positions 0 through 5 of OpenapiAppGroupList. Empty
        ''' slots and groups without a registered icon are skipped, and the first failed fetch ends
        ''' the loop with False.
        ''' </summary>
        Public Function GetOpenapiAppIcon_GroupList() As Boolean
            Dim appGroup As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup

            ' The loop reads six fixed positions. If the list has fewer elements, the indexer
            ' decides what happens, since there is no Try here.
            For iGroup As Integer = 0 To 5
                appGroup = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(iGroup)
                ' The group's own Index value, not the loop position, is passed on, and
                ' GetOpenapiAppIcon_Group maps it back to a position.
                If appGroup IsNot Nothing AndAlso appGroup.IsIconRegistration AndAlso Not GetOpenapiAppIcon_Group(appGroup.Index) Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' Downloads one group's icon to a temporary file and parses it into the group entry at
        ''' position Index − 1. The index is taken as a 1-based string.
        ''' </summary>
        Public Function GetOpenapiAppIcon_Group(ByVal sIndex As String) As Boolean
            Dim request As String = String.Format("<AppReqGetOpenapiAppIcon>" +
                                            "<OperatorInfo>" +
                                            "<AuthKey>{0}</AuthKey>" +
                                            "</OperatorInfo>" +
                                            "<ApplicationList>Group</ApplicationList>" +
                                            "<OpenapiAppGroup>" +
                                            "<Index>{1}</Index>" +
                                            "</OpenapiAppGroup>" +
                                            "</AppReqGetOpenapiAppIcon>", m_AuthKey, sIndex)

            Dim response As String
            Dim connectionId As Integer = 0
            Dim requestId As Integer = 0
            Dim iconFilePath As String = ""
            ' The conversion sits before the Try, so a non-numeric or empty index throws to the
            ' caller instead of returning False.
            Dim iIndex As Integer = Convert.ToInt32(sIndex)

            Try
                ' The file name uses the same Icontemp_App_ prefix as the single-app icon. The
                ' random suffix from m_rnd keeps the names apart, and any leftover file with that
                ' name is deleted first.
                iconFilePath = String.Format(m_DataFolder + "Icontemp_App_{0}.bin", m_rnd.Next())
                If File.Exists(iconFilePath) Then
                    File.Delete(iconFilePath)
                End If

                myLogger.XmlLog("GetOpenapiAppIcon_Group_In", request)

                response = m_Req.Request("AppReqGetOpenapiAppIcon", connectionId, requestId, request, iconFilePath, False)

                myLogger.XmlLog("GetOpenapiAppIcon_Group_Out", response)

                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    ' The position is Index − 1. For example, the group with Index "1" is written
                    ' to position 0; an Index of 0 gives position −1, which throws and ends in the
                    ' Catch.
                    Dim ret As Boolean = CMessageUtility.SetOpenapiIconData_Group(response, m_MessageNamespace, iconFilePath, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(iIndex - 1))
                    If Not ret Then
                        Return False
                    End If
                    log("GetOpenapiAppIcon_Group", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                    GetOpenApiError()

                    log("GetOpenapiAppIcon_Group", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetOpenapiAppIcon_Group", False)

                Return False
            Finally
                ' 一時ファイルを削除
                If iconFilePath IsNot Nothing AndAlso Not "".Equals(iconFilePath) AndAlso File.Exists(iconFilePath) Then
                    Try
                        ' As in the app icon read, delete errors are ignored so that cleanup
                        ' cannot turn success into failure.
                        File.Delete(iconFilePath)
                    Catch deleteEx As Exception
                    End Try
                End If
            End Try
        End Function

        ''' <summary>
        ''' Reads which OpenAPI applications belong to which group and stores the result in
        ''' Panel.GroupAffiliationAppList.
        ''' </summary>
        Public Function GetOpenapiAppGroupAffiliation() As Boolean
            Dim request As String = String.Format("<AppReqGetOpenapiAppGroupAffiliation>" +
                                            "<OperatorInfo>" +
                                            "<AuthKey>{0}</AuthKey>" +
                                            "</OperatorInfo>" +
                                            "</AppReqGetOpenapiAppGroupAffiliation>", m_AuthKey)

            Dim response As String
            Dim connectionId As Integer = 0
            Dim requestId As Integer = 0

            Try
                myLogger.XmlLog("GetOpenapiAppGroupAffiliation", request)

                response = m_Req.Request("AppReqGetOpenapiAppGroupAffiliation", connectionId, requestId, request)

                myLogger.XmlLog("GetOpenapiAppGroupAffiliation", response)

                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    ' The parsed affiliation list is kept apart from OpenapiAppGroupList, directly
                    ' under Panel.
                    Dim ret As Boolean = CMessageUtility.SetGroupAffiliationAppList(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList)
                    If Not ret Then
                        Return False
                    End If
                    ' Entries here are written with the GetOpenapiAppSetting_Group label, so in
                    ' the log they cannot be told apart from that method's entries by label alone.
                    log("GetOpenapiAppSetting_Group", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                    GetOpenApiError()

                    log("GetOpenapiAppSetting_Group", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetOpenapiAppSetting_Group", False)

                Return False
            End Try
        End Function

#End Region
    End Class
End Namespace
