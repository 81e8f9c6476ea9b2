' Reads device administration settings over the OpenAPI request channel in m_Req and copies each
' reply into the device data model held in m_targetDevice. Each reader builds an XML request
' carrying m_AuthKey and logs it with the key masked. It then sends the request and keeps the raw
' reply in m_Response. An acknowledged reply is parsed into one branch of
' DeviceDataB02.DeviceAdminSetting; otherwise the fault goes into m_Fault and a code into
' LastError. GetAdminDataCommon chains many readers in a fixed order and stops at the first False,
' and the icon readers index into the app and group lists that the setting readers fill earlier.
' GetWsdlInf caches the device's WSDL archive per host address and falls back to a bundled archive
' when the device supplies none.
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.OpenAPISDK
Imports BASEDataModels = DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports System.Runtime.InteropServices
Namespace SdkLibV55.ComSequence
    Partial Public MustInherit Class CSdkSequence

        '=========================================================================
        ' Description   : 操作対象の機器
        '=========================================================================

        '=========================================================================
        ' Description   : デバイス管理情報
        '=========================================================================

        '=========================================================================
        ' Description   : OpenAPIデータ全体、セッション管理用
        '=========================================================================

        '=========================================================================
        ' Description   : OpenAPIのレスポンスデータ（XML文字列）
        '=========================================================================

        '=========================================================================
        ' Description   : 認証キー
        '=========================================================================

        '=========================================================================
        ' Description   : OpenAPIのバージョン
        '=========================================================================

        '=========================================================================
        ' Description   : 名前空間
        '=========================================================================

        '=========================================================================
        ' Description   : エラー情報
        '=========================================================================

        '=========================================================================
        ' Description   : ログフォルダ
        '=========================================================================

        '=========================================================================
        ' Description   : データフォルダ
        '=========================================================================

        '=========================================================================
        ' Description   : ログ管理
        '=========================================================================

        '=========================================================================
        ' Description   : ランダム
        '=========================================================================

        '=========================================================================
        ' Description   : 対象SysOIDテーブル
        '=========================================================================


#Region "Provider - Admin Setting"

        '=========================================================================
        ' Name          : AppReqGetDevicePermanentSetting/Power
        ' Description   : OpenAPI 機器管理設定テーブル[電源スケジュール 情報(週間)]を取得する
        ' Parameter     : Nothing
        ' Return        : Boolean   True:      成功
        '                           False:     失敗
        '-------------------------------------------------------------------------
        ' History       : 2010/12/08 Create
        '         　    : 2011/06/09 取得時の異常処理で、ログをとる処理を書き加えました。
        '=========================================================================
        Public Function GetPowerSetting() As Boolean

            '<summary> 要求情報解析結果文字列宣言
            Dim sRequest As String

            '<summary> OpenAPIのレスポンスデータ（XML文字列）取得
            Dim strReturnValue As String

            '<summary> Power
            sRequest = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                     "<OperatorInfo>" & _
                                       "<AuthKey>{0}</AuthKey>" & _
                                     "</OperatorInfo>" & _
                                     "<RequestItem>Power</RequestItem>" & _
                                     "</AppReqGetDevicePermanentSetting>", m_AuthKey)

            ' Both transaction ids start at zero and are passed to Request; their values after the
            ' call are not read anywhere in this method.
            Dim iSendTransId As Integer = 0
            Dim iReceiveTransId As Integer = 0

            Try
                ' The logged copy replaces the exact AuthKey element that String.Format produced
                ' with asterisks, so the key is kept out of the XML log while the rest of the
                ' request is recorded verbatim.
                myLogger.XmlLog("GetPowerSetting_In", Replace(sRequest, "<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>****</AuthKey>"))

                ' Power, WeeklyTimer and Panel are all fetched through the single operation
                ' AppReqGetDevicePermanentSetting; only the RequestItem element in the body
                ' selects which permanent-setting table comes back.
                strReturnValue = m_Req.Request("AppReqGetDevicePermanentSetting", iSendTransId, iReceiveTransId, sRequest)

                myLogger.XmlLog("GetPowerSetting_Out", strReturnValue)

                ' m_Response holds the raw reply of this call, fault or not, until the next reader
                ' overwrites it.
                m_Response = strReturnValue

                ' IsAck decides success from the reply XML in m_MessageNamespace; only an
                ' acknowledged reply is parsed into the device model.
                If Utility.CMessageUtility.IsAck(strReturnValue, m_MessageNamespace) Then
                    ' The parsed values are written into PermanentSetting.Power of the target
                    ' device.
                    If Not Utility.CMessageUtility.SetPowerSetting(strReturnValue, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power) Then
                        ' A parse failure returns False with no log entry and without touching
                        ' LastError, so LastError still shows whatever an earlier call left there.
                        Return False
                    Else
                        ' Success is logged only after parsing has succeeded.
                        log("GetPowerSetting", True)
                    End If
                Else
                    ' The fault is extracted from the same reply before GetOpenApiError is called,
                    ' so that routine works on the new m_Fault; LastError then gets the
                    ' power-specific code.
                    m_Fault = Utility.CMessageUtility.GetFault(strReturnValue, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetPowerSetting", False)
                    LastError = ESDKLIBERROR.GET_POWER
                    Return False
                End If

                Return True

            Catch ex As Exception

                ' Any exception, whether from Request or from a null along the device-model path,
                ' ends as False with a failure log entry; LastError and m_Fault are left as they
                ' were.
                log("GetPowerSetting", False)
                Return False

            End Try

        End Function

        '=========================================================================
        ' Name          : AppReqGetDevicePermanentSetting/WeeklyTimer
        ' Description   : OpenAPI 機器管理設定テーブル[週間タイマーコピー 情報]を取得する
        ' Parameter     : Nothing
        ' Return        : Boolean               True:      成功
        '                                       False:     失敗
        '-------------------------------------------------------------------------
        ' History       : 2010/12/13 Create
        '         　    : 2011/06/09 取得時の異常処理で、ログをとる処理を書き加えました。
        '=========================================================================
        Public Function GetWeeklyTimerSetting() As Boolean

            '<summary> 要求情報解析結果文字列宣言
            Dim sRequest As String

            '<summary> OpenAPIのレスポンスデータ（XML文字列）取得
            Dim strReturnValue As String

            '<summary> WeeklyTimer
            sRequest = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                    "<OperatorInfo>" & _
                                      "<AuthKey>{0}</AuthKey>" & _
                                    "</OperatorInfo>" & _
                                    "<BackUp>true</BackUp>" & _
                                    "<BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>" & _
                                    "<RequestItem>WeeklyTimer</RequestItem>" & _
                                    "</AppReqGetDevicePermanentSetting>", m_AuthKey)

            Dim iSendTransId As Integer = 0
            Dim iReceiveTransId As Integer = 0

            Try
                myLogger.XmlLog("GetWeeklyTimerSetting_In", Replace(sRequest, "<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>****</AuthKey>"))

                ' Same operation as GetPowerSetting, but this body also carries the BackUp
                ' elements along with RequestItem WeeklyTimer.
                strReturnValue = m_Req.Request("AppReqGetDevicePermanentSetting", iSendTransId, iReceiveTransId, sRequest)

                myLogger.XmlLog("GetWeeklyTimerSetting_Out", strReturnValue)

                m_Response = strReturnValue

                If Utility.CMessageUtility.IsAck(strReturnValue, m_MessageNamespace) Then
                    ' Success is logged before SetWeeklyTimer runs, so an acknowledged reply that
                    ' then fails to parse leaves a success entry in the log while the method
                    ' returns False.
                    log("GetWeeklyTimerSetting", True)
                    If Not Utility.CMessageUtility.SetWeeklyTimer(strReturnValue, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer) Then
                        Return False
                    End If

                Else
                    m_Fault = Utility.CMessageUtility.GetFault(strReturnValue, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetWeeklyTimerSetting", False)
                    ' The weekly-timer code differs from the power code, which lets a caller tell
                    ' which reader produced the fault.
                    LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                    Return False
                End If

                Return True

            Catch ex As Exception

                ' As in the other readers, an exception returns False without setting LastError.
                log("GetWeeklyTimerSetting", False)
                Return False

            End Try

        End Function

        '=========================================================================
        ' Name          : AppReqGetWorkingDaySetting
        ' Description   : OpenAPI 機器管理設定テーブル[稼働日設定情報(週間)]を取得する
        ' Parameter     : Nothing 
        ' Return        : Boolean               True:      成功
        '                                       False:     失敗
        '-------------------------------------------------------------------------
        ' History       : 2010/12/13 Create
        '         　    : 2011/06/09 第一引数を定数に変更
        '         　    : 2011/08/15 稼働日設定のCollectionが取得できるたびに作り直されるように修正
        '=========================================================================
        Public Function GetWorkingDaySetting() As Boolean
            '<summary> OpenAPIのレスポンスデータ（XML文字列）取得
            Dim strReturnValue As String

            ' 稼働日設定格納CollectionのNew
            Dim sWorkingDay As String = ""
            Dim iSendTransId As Integer = 0
            Dim iReceiveTransId As Integer = 0

            '■稼動日設定最大比較情報の格納
            Dim iStartYear As Integer = getWorkingDayStartYear()
            ' Three consecutive years are read: with start year Y the outer loop covers Y, Y+1 and
            ' Y+2, and with twelve months each that makes 36 requests in one call.
            Dim iEndYear As Integer = iStartYear + 3 - 1


            Try

                '■稼動日設定格納CollectionのNew
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList = Nothing
                ' The list is replaced with a fresh collection before any request, so results from
                ' an earlier call are discarded; if a later month fails, the new collection keeps
                ' only the months parsed before the failure.
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWorkingDaySettingCollection()

                '■開始年から終了年でループ
                For i As Integer = iStartYear To iEndYear

                    '■開始月から終了月でループ
                    For j As Integer = 1 To 12

                        ' 要求情報解析結果文字列宣言
                        sWorkingDay = ""

                        ' Smallタイプ取得要求文字列作成
                        sWorkingDay = String.Format("<AppReqGetWorkingDaySetting>" & _
                                                    "<OperatorInfo>" & _
                                                    "<AuthKey>{0}</AuthKey>" & _
                                                    "</OperatorInfo>" & _
                                                    "<Year>{1}</Year>" & _
                                                    "<Month>{2}</Month>" & _
                                                    "</AppReqGetWorkingDaySetting>", m_AuthKey, i.ToString(), j.ToString())

                        ' The masked logging happens once per monthly request, giving up to 36
                        ' In/Out pairs in the log.
                        myLogger.XmlLog("GetWorkingDaySetting_In", Replace(sWorkingDay, "<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>****</AuthKey>"))

                        ' Every month is a separate request; Year and Month go out as plain
                        ' decimal text from ToString, so January is sent as 1, not 01.
                        strReturnValue = m_Req.Request("AppReqGetWorkingDaySetting", iSendTransId, iReceiveTransId, sWorkingDay)

                        myLogger.XmlLog("GetWorkingDaySetting_Out", strReturnValue)

                        m_Response = strReturnValue

                        If Utility.CMessageUtility.IsAck(strReturnValue, m_MessageNamespace) Then
                            ' The same WorkingDaySetting object, whose list was reset once before
                            ' the loop, is handed to the parser for every month.
                            If Not Utility.CMessageUtility.SetWorkingDaySetting(strReturnValue, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting) Then
                                ' A parse failure in any month abandons the remaining months at
                                ' once and returns False without a log entry or LastError.
                                Return False
                            End If
                        Else

                            m_Fault = Utility.CMessageUtility.GetFault(strReturnValue, m_MessageNamespace)
                            GetOpenApiError()
                            log("GetWorkingDaySetting", False)
                            LastError = ESDKLIBERROR.GET_WORKINGDAY
                            ' A fault for any month ends the whole read; no later month is
                            ' requested.
                            Return False

                        End If

                    Next

                Next

                ' Success is logged once, and only after all 36 months were acknowledged and
                ' parsed.
                log("GetWorkingDaySetting", True)

                Return True

            Catch ex As Exception

                log("GetWorkingDaySetting", False)
                ' Unlike the other readers here, the exception path of this method also sets
                ' LastError, using the working-day code.
                LastError = ESDKLIBERROR.GET_WORKINGDAY
                Return False

            End Try

        End Function

        ''' <summary>
        ''' Supplies the first year of the three-year window read by GetWorkingDaySetting; it
        ''' returns the year of the local computer's current date (Today), not a date taken from the
        ''' device.
        ''' </summary>
        Protected Function getWorkingDayStartYear() As Integer

            Return Today.Year

        End Function

        ''' <summary>
        ''' This overload sends no requests: it appends reader names to the caller's collection and
        ''' then sets m_IsReadedAdminSet. The collection is appended to, not cleared, so calling it
        ''' twice adds every name twice.
        ''' </summary>
        Protected Function GetAdminDataCommon(ByRef appNameList As Specialized.StringCollection) As Boolean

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
            appNameList.Add("GetDevicePermanentSetting_Security")
            appNameList.Add("GetOperationLevelSetting")

            '2010'3'19 追加'
            appNameList.Add("GetBoxConfiguration")
            appNameList.Add("GetConsumableList")
            appNameList.Add("GetCopyConfiguration")
            appNameList.Add("GetDevicePartsStatus")
            appNameList.Add("GetPanelSetting")
            appNameList.Add("GetOpenapiAppSetting_App")
            appNameList.Add("GetOpenapiAppIcon_App")
            appNameList.Add("GetOpenapiAppSetting_Group")
            appNameList.Add("GetOpenapiAppIcon_GroupList")
            appNameList.Add("GetOpenapiAppGroupAffiliation")
            appNameList.Add("GetPanelTopMenu")
            appNameList.Add("GetOpenapiApplicationEntryList")
            appNameList.Add("GetStorageInf")

            ' ADD 2010/12/11 SPP No.10 Start ---------------------------------------------------------
            appNameList.Add("GetDevicePermanentSetting_Tsi")
            ' ADD 2010/12/11 SPP No.10 End -----------------------------------------------------------

            ' ADD 2010/12/12 SPP No.6 Start ----------------------------------------------------------
            appNameList.Add("GetDevicePermanentSetting_ReferLicence")
            ' ADD 2010/12/12 SPP No.6 End ------------------------------------------------------------

            ' ADD 2010/12/13 SPP No.5 Start ----------------------------------------------------------
            appNameList.Add("GetDevicePermanentSetting_AuthDevice")
            ' ADD 2010/12/13 SPP No.5 End ------------------------------------------------------------
         
            appNameList.Add("GetDevicePermanentSetting_Fax")
            ' This name list and the call chain in the parameterless overload are kept separately
            ' and do not match entry for entry; editing one has no effect on the other.
            appNameList.Add("GetBoxPermanentSetting")

            ' ADD 2010/12/13 SPP No.39 Start ----------------------------------------------------------
            appNameList.Add("GetDeviceInfoDetail_SystemConnection")
            ' ADD 2010/12/13 SPP No.39 End ------------------------------------------------------------

            m_IsReadedAdminSet = True

            ' The return value is always True and says nothing about the device.
            Return True

        End Function

        ''' <summary>
        ''' Reads the full admin data set by calling the readers one by one in a fixed order. It
        ''' returns False at the first reader that fails, so later readers are not called and the
        ''' data model stays partly filled.
        ''' </summary>
        Protected Function GetAdminDataCommon() As Boolean

            ' 型式および機器の型式依存情報の取得+ライセンス管理テーブルの取得
            If Me.GetSupportMessage() = False Then
                ' GetSupportMessage runs first, and each following reader runs only if every
                ' reader before it returned True.
                Return False
            End If

            ' ファームウェアバージョンの取得
            If (Me.GetDeviceInfoDetail_FwVersion() = False) Then
                Return False
            End If

            '　機能サポート情報の取得
            If (Me.GetDeviceInfo_SupportFunction() = False) Then
                Return False
            End If

            '短縮宛先設定の取得
            If Not Me.GetAbbrConfiguration Then
                Return False
            End If

            '　拡張機能情報の取得
            If (Me.GetDeviceInfo_ExtensionFunction() = False) Then
                Return False
            End If

            ' ネットワークFAX設定の取得
            If Me.GetDevicePermanentSetting_NetworkFax() = False Then
                Return False
            End If

            'Ifax取得
            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax Then
                ' IFax settings are fetched only when the device data reports IFax support. This
                ' check comes after GetDeviceInfo_SupportFunction in the chain, so moving the IFax
                ' step ahead of that call would test the flag before that reader has run.
                If Me.GetDevicePermanentSetting_IFax() = False Then
                    Return False
                End If
            End If


            ' オプション情報の取得
            If (Me.GetDeviceInfo_Option() = False) Then
                Return False
            End If

            ' MarketArea情報の取得
            If Me.GetDeviceInfoDetail_MarketArea = False Then
                Return False
            End If

            ' 現在の動作ステートの取得
            If (Me.GetDeviceStatus() = False) Then
                Return False
            End If

            '　各集計カウンタ情報の取得
            If (Me.GetCounter() = False) Then
                Return False
            End If

            ' サービス設定値の取得
            If (Me.GetAdminPermanentSetting() = False) Then
                Return False
            End If

            ' 使用言語の取得
            If (Me.GetSystemSetting() = False) Then
                Return False
            End If

            ' 印刷許可情報の取得

            If (Me.GetUbiquitousPrintSetting() = False) Then
                Return False
            End If

            '日付・時刻指定の取得
            If Me.GetDateTimeSetting = False Then
                Return False
            End If

            'ネットワークセキュリティ設定
            If Me.GetDevicePermanentSetting_Security = False Then
                Return False
            End If

            '・システム設定情報の取得
            If Me.GetOperationLevelSetting = False Then
                Return False
            End If

            ' ADD 2010/3/19 OpenAPI personal box start

            'Box設定情報の取得
            If Me.GetBoxConfiguration = False Then
                Return False
            End If

            ' 消耗品リストの取得
            If Me.GetConsumableList = False Then
                Return False
            End If

            'コピー設定の取得
            If Me.GetCopyConfiguration = False Then
                Return False
            End If

            'デバイス部品ステータス設定の取得
            If Me.GetDevicePartsStatus = False Then
                Return False
            End If

            ' パネルデフォルト設定取得
            If Me.GetPanelSetting = False Then
                Return False
            End If

            ' Openapiアプリケーション設定(App)取得
            If Me.GetOpenapiAppSetting_App = False Then
                ' The application and group settings are read here, before the group affiliation
                ' and top menu; they fill OpenapiAppList and OpenapiAppGroupList, which the icon
                ' readers in this file index into.
                Return False
            End If

            'Openapiアプリケーション設定(Group)取得
            If Me.GetOpenapiAppSetting_Group = False Then
                Return False
            End If

            ' Openapiアプリケーションのグループ所属型取得
            If Me.GetOpenapiAppGroupAffiliation = False Then
                Return False
            End If

            'パネルトップメニュー設定
            If Me.GetPanelTopMenu = False Then
                Return False
            End If

            'OpenAPIアプリケーション設定登録情報の取得
            If Me.GetOpenapiApplicationEntryList = False Then
                Return False
            End If

            ' 記憶部情報の取得
            If Me.GetStorageInf = False Then
                Return False
            End If

            'ファイル送信(Tsi)設定の取得
            If Me.GetDevicePermanentSetting_Tsi = False Then
                Return False
            End If

            ' ADD 2010/12/12 SPP No.6 Start ----------------------------------------------------------
            'ライセンス設定の取得
            If Me.GetDevicePermanentSetting_ReferLicence = False Then
                Return False
            End If
            ' ADD 2010/12/12 SPP No.6 End ------------------------------------------------------------

            ' ADD 2010/12/13 SPP No.5 Start ----------------------------------------------------------
            '認証連携(AuthDevice)設定の取得
            If Me.GetDevicePermanentSetting_AuthDevice = False Then
                Return False
            End If
            ' ADD 2010/12/13 SPP No.5 End ------------------------------------------------------------

            'FAX設定の取得
            If Me.GetDevicePermanentSetting_Fax = False Then
                Return False
            End If

            ' Reached only when every reader in the chain returned True, so the flag is never set
            ' after a partial read.
            m_IsReadedAdminSet = True

            Return True

        End Function

        ''' <summary>
        ''' Fetches the device's WSDL archive into a per-host cache folder and extracts it there;
        ''' when the device faults or no file arrives, a bundled archive chosen by SysObjectId is
        ''' extracted into the same folder instead.
        ''' </summary>
        Protected Function GetWsdlInf() As Boolean

            '<summary> OpenAPIのレスポンスデータ（XML文字列）
            Dim strReturnValue As String

            '<summary> WSDLの要求情報
            Dim sRequest As String

            Dim iSendTransId As Integer
            Dim iReceiveTransId As Integer

            Dim sDestFolderPath As String

            Dim sDestZipFile As String

            Dim rtAddress As String

            ' The request states the OpenAPI version from m_OapVersion and asks for Type All.
            sRequest = String.Format("<AppReqGetWsdl>" & _
                                        "<OperatorInfo>" & _
                                        "<AuthKey>{0}</AuthKey>" & _
                                        "</OperatorInfo>" & _
                                        "<Version>" & _
                                        "<Major>{1}</Major>" & _
                                        "<Minor>{2}</Minor>" & _
                                        "</Version>" & _
                                        "<Type>All</Type>" & _
                                    "</AppReqGetWsdl>", m_AuthKey, m_OapVersion.Major, m_OapVersion.Minor)


            iSendTransId = 0
            iReceiveTransId = 0

            sDestFolderPath = ""

            rtAddress = m_DeviceManagementInfo.HostAddress

            '2011/07/08 IPv6
            If rtAddress.IndexOf(":") > -1 Then
                ' Colons become underscores so that an IPv6 host address can serve as a folder
                ' name; an address with two colons yields a name with two underscores, and an IPv4
                ' address passes through unchanged.
                rtAddress = Replace(rtAddress, ":", "_")
            End If

            ' ret starts True and is cleared either by a fault or when no downloaded file is
            ' found; a False value sends control into the bundled-archive path.
            Dim ret As Boolean = True

            Try

                ' The cache holds one subfolder per host under WsdlCacheFolderPath; the parent and
                ' the host folder are created if absent, before any file is written there.
                sDestFolderPath = Me.WsdlCacheFolderPath & "\" & rtAddress

                ' ディレクトリの存在チェック
                If Not Directory.Exists(Me.WsdlCacheFolderPath) Then
                    Directory.CreateDirectory(Me.WsdlCacheFolderPath)
                End If

                If Not Directory.Exists(sDestFolderPath) Then
                    Directory.CreateDirectory(sDestFolderPath)
                End If

                ' The archive name is fixed, so each host folder holds a single WSDL.zip.
                sDestZipFile = sDestFolderPath & "\WSDL.zip"
                myLogger.XmlLog("GetWsdlInf_In", Replace(sRequest, "<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>****</AuthKey>"))
                ' This Request overload is also given the zip path and False as the attachment
                ' destination; whether a file actually arrived is checked with File.Exists below,
                ' not taken from the ack.
                strReturnValue = m_Req.Request("AppReqGetWsdl", iSendTransId, iReceiveTransId, sRequest, sDestZipFile, False)
                myLogger.XmlLog("GetWsdlInf_Out", strReturnValue)

                m_Response = strReturnValue
                If Utility.CMessageUtility.IsAck(strReturnValue, m_MessageNamespace) Then
                    ' An acknowledged reply with no file on disk still counts as a failure and
                    ' leads to the bundled-archive path.
                    If File.Exists(sDestZipFile) Then
                        Utility.CZipUtility.ExtractZip(sDestZipFile, sDestFolderPath)

                        log("GetWsdlInf", True)

                    Else
                        ret = False
                    End If
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(strReturnValue, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetWsdl", False)

                    ' The fault path records GET_OPTION, the same code that the panel and
                    ' OpenAPI-app readers in this file use.
                    LastError = ESDKLIBERROR.GET_OPTION

                    ret = False
                End If

                If Not ret Then
                    Dim strTargetOIDTable As New ArrayList

                    strTargetOIDTable.AddRange(Me.TargetSysOIDTable)
                    strTargetOIDTable.Sort()

                    ' The device's SysObjectId minus its last two characters is looked up in
                    ' TargetSysOIDTable to choose between the two bundled archives under
                    ' m_DataFolder. An id shorter than two characters makes Substring throw, and
                    ' the Catch then returns False.
                    If strTargetOIDTable.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                        sDestZipFile = m_DataFolder & "\Define\MnvZsPh50Plugin\WSDL\wsdl_midevanCD.zip"
                    Else
                        sDestZipFile = m_DataFolder & "\Define\MnvZsPh50Plugin\WSDL\wsdl_zuscd.zip"
                    End If


                    ' When the bundled archive exists, LastError is reset to NO_ERROR, overriding
                    ' any code set by a fault above, and success is logged; m_Fault keeps the
                    ' fault details.
                    If File.Exists(sDestZipFile) Then
                        log("GetWsdlInf", True)
                        LastError = ESDKLIBERROR.NO_ERROR
                    Else
                        log("GetWsdl", False)

                        LastError = ESDKLIBERROR.GET_OPTION

                        ' Only when neither a download nor a bundled archive is available does the
                        ' method return False from this path.
                        Return False
                    End If

                    ' The bundled archive is extracted into the same per-host folder a downloaded
                    ' one would use, so later users of the cache find the files in one place.
                    Utility.CZipUtility.ExtractZip(sDestZipFile, sDestFolderPath)

                End If

                ' The log folder is compressed on both the download and the fallback path before
                ' True is returned.
                Call Utility.CZipUtility.CompressZip(m_LogFolder)

                Return True

            Catch ex As Exception

                ' Exceptions, including those from folder creation or extraction, return False
                ' with no log entry and no change to LastError.
                Return False

            End Try

        End Function


        '=========================================================================
        ' Name          : AppReqGetDevicePermanentSetting/Panel
        ' Description   : OpenAPI 機器管理設定テーブル[各種デフォルト 情報]を取得する
        ' Parameter     : Nothing
        ' Return        : Boolean   True:      成功
        '                           False:     失敗
        '-------------------------------------------------------------------------
        ' History       : 2010/03/19 OPENAPI動作チェック用
        '                 2011/06/10 第1引数の定数化
        '=========================================================================
        Public Function GetPanelSetting() As Boolean

            '<summary> 要求情報解析結果文字列宣言
            Dim sRequest As String

            '<summary> OpenAPIのレスポンスデータ（XML文字列）取得
            Dim strReturnValue As String

            '<summary> Panel
            sRequest = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                     "<OperatorInfo>" & _
                                       "<AuthKey>{0}</AuthKey>" & _
                                     "</OperatorInfo>" & _
                                     "<RequestItem>Panel</RequestItem>" & _
                                     "</AppReqGetDevicePermanentSetting>", m_AuthKey)

            Dim iSendTransId As Integer = 0
            Dim iReceiveTransId As Integer = 0

            Try

                myLogger.XmlLog("GetPanelSetting_In", Replace(sRequest, "<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>****</AuthKey>"))

                ' Same operation as the power and weekly-timer readers with RequestItem Panel; the
                ' result goes into PermanentSetting.Panel, whose OpenapiAppSetting branch the
                ' OpenAPI-app readers fill afterwards.
                strReturnValue = m_Req.Request("AppReqGetDevicePermanentSetting", iSendTransId, iReceiveTransId, sRequest)

                myLogger.XmlLog("GetPanelSetting_Out", strReturnValue)

                m_Response = strReturnValue

                If Utility.CMessageUtility.IsAck(strReturnValue, m_MessageNamespace) Then
                    If Not Utility.CMessageUtility.SetPanelSetting(strReturnValue, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel) Then
                        Return False
                    Else
                        log("GetPanelSetting", True)
                    End If
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(strReturnValue, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetPanelSetting", False)
                    ' Panel faults are recorded under GET_OPTION.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True

            Catch ex As Exception
                log("GetPanelSetting", False)
                Return False
            End Try

        End Function

        '=========================================================================
        ' Name          : AppReqGetOpenapiAppSetting
        ' Description   : OpenAPI [Openapiアプリケーション設定(App)]を取得する
        ' Parameter     : Nothing 
        ' Return        : Boolean   True:      成功
        '                           False:     失敗
        '-------------------------------------------------------------------------
        ' History       : 2010/03/19 OpenAPI動作チェック用
        '                 2011/06/10 第1引数の定数化
        '=========================================================================
        Public Function GetOpenapiAppSetting_App() As Boolean

            '<summary> 要求情報解析結果文字列宣言
            Dim sRequest As String

            '<summary> OpenAPIのレスポンスデータ（XML文字列）取得
            Dim strReturnValue As String

            ' ApplicationList App asks for the application entries; GetOpenapiAppSetting_Group
            ' sends the same operation with Group instead.
            sRequest = String.Format("<AppReqGetOpenapiAppSetting>" & _
                                     "<OperatorInfo>" & _
                                       "<AuthKey>{0}</AuthKey>" & _
                                     "</OperatorInfo>" & _
                                     "<ApplicationList>App</ApplicationList>" & _
                                     "</AppReqGetOpenapiAppSetting>", m_AuthKey)


            Dim iSendTransId As Integer = 0
            Dim iReceiveTransId As Integer = 0

            Try

                myLogger.XmlLog("GetOpenapiAppSetting_App_In", Replace(sRequest, "<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>****</AuthKey>"))

                strReturnValue = m_Req.Request("AppReqGetOpenapiAppSetting", iSendTransId, iReceiveTransId, sRequest)

                myLogger.XmlLog("GetOpenapiAppSetting_App_Out", strReturnValue)

                m_Response = strReturnValue

                If Utility.CMessageUtility.IsAck(strReturnValue, m_MessageNamespace) Then
                    ' The parsed entries go into OpenapiAppList, whose first element
                    ' GetOpenapiAppIcon_App reads later to decide whether an icon exists.
                    If Not Utility.CMessageUtility.SetOpenapiAppList(strReturnValue, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList) Then
                        Return False
                    Else
                        log("GetOpenapiAppSetting_App", True)
                    End If
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(strReturnValue, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetOpenapiAppSetting_App", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True

            Catch ex As Exception
                log("GetOpenapiAppSetting_App", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Fetches the icon of the first OpenAPI application entry as a file attachment, hands the
        ''' reply and file to SetOpenapiIconData_App, and removes the temporary file on the way out.
        ''' </summary>
        Public Function GetOpenapiAppIcon_App() As Boolean

            '<summary> 要求情報解析結果文字列宣言
            Dim sRequest As String

            '<summary> OpenAPIのレスポンスデータ（XML文字列）取得
            Dim strReturnValue As String

            sRequest = String.Format("<AppReqGetOpenapiAppIcon>" & _
                                     "<OperatorInfo>" & _
                                       "<AuthKey>{0}</AuthKey>" & _
                                     "</OperatorInfo>" & _
                                     "<ApplicationList>App</ApplicationList>" & _
                                     "</AppReqGetOpenapiAppIcon>", m_AuthKey)


            Dim iSendTransId As Integer = 0
            Dim iReceiveTransId As Integer = 0

            Dim strIconFilePath As String = String.Empty


            Try

                ' Only the entry at position 0 is checked; without a registered icon the method
                ' returns True with no request, and the Finally block sees an empty path and
                ' deletes nothing. An exception while reading that entry goes to the Catch and
                ' returns False.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration = False Then
                    Return True
                End If

                ' The temporary name is m_DataFolder followed directly by Icontemp_App_, a number
                ' from m_rnd and .bin, e.g. Icontemp_App_12345.bin; no separator is inserted, so
                ' m_DataFolder must end with one for the file to land inside that folder.
                strIconFilePath = String.Format(m_DataFolder & "Icontemp_App_{0}.bin", m_rnd.Next)
                ' A leftover file with the same name is removed first so the download starts with
                ' no file at that path.
                If File.Exists(strIconFilePath) Then
                    System.IO.File.Delete(strIconFilePath)
                End If

                myLogger.XmlLog("GetOpenapiAppIcon_App_In", Replace(sRequest, "<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>****</AuthKey>"))

                ' Request is given strIconFilePath as the attachment destination, and that same
                ' path is passed to the parser below along with the reply XML.
                strReturnValue = m_Req.Request("AppReqGetOpenapiAppIcon", iSendTransId, iReceiveTransId, sRequest, strIconFilePath, False)

                myLogger.XmlLog("GetOpenapiAppIcon_App_Out", strReturnValue)

                m_Response = strReturnValue

                ' The reply XML is logged a second time under an attachment label; the icon file
                ' contents are not passed to the logger.
                myLogger.XmlLog("GetOpenapiAppIcon_App_AttachmentFile", strReturnValue)

                If Utility.CMessageUtility.IsAck(strReturnValue, m_MessageNamespace) Then
                    If Not Utility.CMessageUtility. _
                        SetOpenapiIconData_App(strReturnValue, _
                                               m_MessageNamespace, _
                                               strIconFilePath, _
                                               m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0)) Then
                        Return False
                    Else
                        ' Log entries in this method use the OpenAPI operation name rather than
                        ' the method name.
                        log("AppReqGetOpenapiAppIcon", True)
                    End If
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(strReturnValue, m_MessageNamespace)
                    GetOpenApiError()
                    log("AppReqGetOpenapiAppIcon", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True

            Catch ex As Exception
                log("AppReqGetOpenapiAppIcon", False)
                Return False
            Finally


                ' The Finally runs on every exit, including the early Return True and every Return
                ' inside the Try, so the temporary icon file is removed whenever it exists; a
                ' failing delete is swallowed so cleanup cannot replace the method's result with
                ' an exception.
                If Not strIconFilePath Is Nothing AndAlso _
                   Not String.Equals(strIconFilePath, "") AndAlso _
                   File.Exists(strIconFilePath) Then

                    Try
                        File.Delete(strIconFilePath)
                    Catch ex As Exception
                        'do nothing
                    End Try

                End If
            End Try

        End Function

        '=========================================================================
        ' Name          : AppReqGetOpenapiAppSetting グループ取得
        ' Description   : OpenAPI [Openapiアプリケーション設定(Group)]を取得する
        ' Parameter     : Nothing
        ' Return        : Boolean   True:      成功
        '                           False:     失敗
        '-------------------------------------------------------------------------
        ' History       : 2010/03/19 OpenAPI動作チェック用
        '                 2011/06/10 第1引数の定数化
        '=========================================================================
        Public Function GetOpenapiAppSetting_Group() As Boolean

            '<summary> 要求情報解析結果文字列宣言
            Dim sRequest As String

            '<summary> OpenAPIのレスポンスデータ（XML文字列）取得
            Dim strReturnValue As String

            sRequest = String.Format("<AppReqGetOpenapiAppSetting>" & _
                                     "<OperatorInfo>" & _
                                       "<AuthKey>{0}</AuthKey>" & _
                                     "</OperatorInfo>" & _
                                     "<ApplicationList>Group</ApplicationList>" & _
                                     "</AppReqGetOpenapiAppSetting>", m_AuthKey)

            Dim iSendTransId As Integer = 0
            Dim iReceiveTransId As Integer = 0

            Try
                ' Request and reply are logged under the same label here, without the _In and _Out
                ' suffixes the other readers use.
                myLogger.XmlLog("GetOpenapiAppSetting_Group", Replace(sRequest, "<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>****</AuthKey>"))

                strReturnValue = m_Req.Request("AppReqGetOpenapiAppSetting", iSendTransId, iReceiveTransId, sRequest)

                myLogger.XmlLog("GetOpenapiAppSetting_Group", strReturnValue)

                m_Response = strReturnValue

                If Utility.CMessageUtility.IsAck(strReturnValue, m_MessageNamespace) Then
                    ' The parsed groups go into OpenapiAppGroupList, which
                    ' GetOpenapiAppIcon_GroupList walks afterwards.
                    If Not Utility.CMessageUtility.SetOpenapiAppGroupList(strReturnValue, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList) Then
                        Return False
                    Else
                        log("GetOpenapiAppSetting_Group", True)
                    End If
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(strReturnValue, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetOpenapiAppSetting_Group", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True

            Catch ex As Exception
                log("GetOpenapiAppSetting_Group", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Fetches icons for the groups that have one by calling GetOpenapiAppIcon_Group once per
        ''' such group; it returns False at the first failed fetch, so groups after it get no icon.
        ''' </summary>
        Public Function GetOpenapiAppIcon_GroupList() As Boolean

            Dim oGroupList As Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup

            ' Slots 0 through 5 are visited, six in all; an empty slot is skipped, not treated as
            ' an error.
            For i As Integer = 0 To 5

                oGroupList = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(i)

                If oGroupList Is Nothing Then
                    Continue For
                End If

                If oGroupList.IsIconRegistration Then

                    ' The group's own Index value is passed, not the loop counter;
                    ' GetOpenapiAppIcon_Group subtracts one from it to find the slot again, so
                    ' Index is expected to be the slot position plus one, e.g. slot 2 carries
                    ' Index 3.
                    If Not GetOpenapiAppIcon_Group(oGroupList.Index) Then
                        Return False
                    End If

                End If

            Next

            ' Also True when no group has a registered icon or every slot is empty, in which case
            ' no request is sent.
            Return True

        End Function

        Public Function GetOpenapiAppIcon_Group(ByVal sIndex As String) As Boolean

            '<summary> 要求情報解析結果文字列宣言
            Dim sRequest As String

            '<summary> OpenAPIのレスポンスデータ（XML文字列）取得
            Dim strReturnValue As String

            ' The group is named in the request by its Index text exactly as received.
            sRequest = String.Format("<AppReqGetOpenapiAppIcon>" & _
                                    "<OperatorInfo>" & _
                                      "<AuthKey>{0}</AuthKey>" & _
                                    "</OperatorInfo>" & _
                                        "<ApplicationList>Group</ApplicationList>" & _
                                        "<OpenapiAppGroup>" & _
                                            "<Index>{1}</Index>" & _
                                        "</OpenapiAppGroup>" & _
                                    "</AppReqGetOpenapiAppIcon>", _
                                    m_AuthKey, _
                                    sIndex)

            Dim iSendTransId As Integer = 0
            Dim iReceiveTransId As Integer = 0

            Dim strIconFilePath As String = ""

            ' The conversion happens before the Try, so a non-numeric sIndex raises an exception
            ' to the caller instead of returning False, and no temporary file has been created
            ' yet.
            Dim iIndex As Integer = Convert.ToInt32(sIndex)

            Try
                ' The temporary name uses the same Icontemp_App_ prefix, random suffix and plain
                ' concatenation with m_DataFolder as GetOpenapiAppIcon_App.
                strIconFilePath = String.Format(m_DataFolder & "Icontemp_App_{0}.bin", m_rnd.Next)
                If File.Exists(strIconFilePath) Then
                    System.IO.File.Delete(strIconFilePath)
                End If

                myLogger.XmlLog("GetOpenapiAppIcon_Group_In", Replace(sRequest, "<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>****</AuthKey>"))

                strReturnValue = m_Req.Request("AppReqGetOpenapiAppIcon", iSendTransId, iReceiveTransId, sRequest, strIconFilePath, False)

                myLogger.XmlLog("GetOpenapiAppIcon_Group_Out", strReturnValue)

                m_Response = strReturnValue

                If Utility.CMessageUtility.IsAck(strReturnValue, m_MessageNamespace) Then
                    ' The parsed icon is stored in the group at slot iIndex minus one, so Index 1
                    ' maps to slot 0.
                    If Not Utility.CMessageUtility. _
                        SetOpenapiIconData_Group(strReturnValue, _
                                                 m_MessageNamespace, _
                                                 strIconFilePath, _
                                                 m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(iIndex - 1)) Then
                        Return False
                    Else
                        log("GetOpenapiAppIcon_Group", True)

                    End If
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(strReturnValue, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetOpenapiAppIcon_Group", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    ' Group icon faults are recorded under GET_OPTION and stop
                    ' GetOpenapiAppIcon_GroupList at this group.
                    Return False
                End If

                Return True

            Catch ex As Exception
                log("GetOpenapiAppIcon_Group", False)
                Return False
            Finally

                ' Cleanup works as in GetOpenapiAppIcon_App: the temporary file is deleted on
                ' every exit if it exists, and delete errors are ignored.
                If Not strIconFilePath Is Nothing AndAlso _
                   Not String.Equals(strIconFilePath, "") AndAlso _
                   File.Exists(strIconFilePath) Then

                    Try
                        File.Delete(strIconFilePath)
                    Catch ex As Exception
                        'do nothing
                    End Try

                End If

            End Try

        End Function


#End Region

    End Class
End Namespace
