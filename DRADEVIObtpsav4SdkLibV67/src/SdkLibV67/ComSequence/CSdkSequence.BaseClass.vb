' Fetches a device's admin settings through m_Req. Each Get method formats an XML request with
' m_AuthKey, logs it masked, sends it, logs the reply and stores it in m_Response. On an ack the
' reply is parsed by CMessageUtility into m_targetDevice; on a fault m_Fault is filled,
' GetOpenApiError runs and the method returns False. The parameterless GetAdminData and
' GetAdminDataCommon call these in a fixed order, stop at the first False, and set the m_IsReaded
' flags only on full success. Their list overloads only append step names to a StringCollection.
' GetWorkingDaySetting loops over three years of months, and GetWsdlInf caches a WSDL zip per
' host, falling back to a bundled zip chosen by SysObjectId.
Imports DRADEVIO.bt.psa.v4.DataConvertV67
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Logger
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Configuration
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Namespace SdkLibV67.ComSequence
Partial Public MustInherit Class CSdkSequence
#Region "Member"

    '機器情報

    'リクエスト

    'レスポンス

    '認証キー

    'OAP Version

    '最後に処理したリクエストのフォルトオブジェクト

#End Region

    ''' <summary>
    ''' ログ出力用に認証キーを伏せ字にする.
    ''' </summary>
    Private Function MaskSecretForLog(ByVal text As String) As String
        ' Null or empty text is returned as is, and so is any text when no key is set, since
        ' String.Replace throws ArgumentException for an empty search value. Otherwise each
        ' occurrence of the key is replaced by eight asterisks: key "k1" turns
        ' "<AuthKey>k1</AuthKey>" into "<AuthKey>********</AuthKey>".
        If String.IsNullOrEmpty(text) OrElse String.IsNullOrEmpty(m_AuthKey) Then
            Return text
        End If
        Return text.Replace(m_AuthKey, "********")
    End Function

    ''' <summary>
    ''' ネットワーク設定を取得する.
    ''' </summary>
    ''' <returns>実行結果を返す.</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_WindowsNetwork() As Boolean
        ' Here RequestItem precedes OperatorInfo, the reverse of the permanent-setting requests
        ' below; each string is sent exactly as built.
        Dim strRequest As String = String.Format(
                "<AppReqGetDeviceInfoDetail><RequestItem>WindowsNetwork</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        ' These zeros are passed unchanged to m_Req.Request as its mode and compression arguments,
        ' and the same pair is declared locally in every method below.
        Const MODE_NTC_STRING As Integer = 0
        Const COMPRESSIONMODE_NONE As Integer = 0
        Try
            ' Logging happens before the send, so an attempt is recorded even if Request throws.
            myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_In", MaskSecretForLog(strRequest))
            Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", MODE_NTC_STRING, COMPRESSIONMODE_NONE, strRequest)
            myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_Out", strResponse)
            ' m_Response takes the raw reply whether it is an ack or a fault, so it always
            ' reflects the step that ran last.
            m_Response = strResponse

            ' Any reply that IsAck rejects is handled as a fault and parsed for one.
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                ' Req:OK→Res:OK

                '情報を設定
                CMessageUtility.SetDeviceNetworkSetting_WindowsNetwork(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

            Else
                ' Req:OK→Res:NG
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                ' GetOpenApiError is called only once m_Fault holds this reply's fault; this
                ' method sets neither a result log nor LastError on either failure path.
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As Exception
            ' Exceptions from logging, sending or parsing all end as False; if Request itself
            ' threw, m_Response keeps the earlier step's reply.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Admin機能ON時に実行する処理を行う(オーバーロード).
    ''' </summary>
    ''' <param name="appNameList">appNameList</param>
    ''' <returns>実行結果を返す.</returns>
    ''' <remarks></remarks>
    Public Function GetAdminData(ByRef appNameList As System.Collections.Specialized.StringCollection) As Boolean
        'Admin設定は取得しておく
        appNameList.Add("GetDeviceInfoDetail_System") 'GetDeviceInfoDetailのAdmin用

        ' No request is sent here: names are appended to the caller's collection and True is
        ' always returned. The Add calls are outside any Try, so a Nothing collection throws to
        ' the caller.
        appNameList.Add("GetAdminPermanentSetting") 'GetAdminPermanentSetting用
        appNameList.Add("GetDevicePermanentSetting_Scan") 'GetDevicePermanentSetting
        appNameList.Add("GetPowerSetting") 'GetPowerSetting
        appNameList.Add("GetWeeklyTimerSetting") 'GetWeeklyTimerSetting
        appNameList.Add("GetWorkingDaySetting") 'GetWorkingDaySetting
        appNameList.Add("GetDevicePermanentSetting_ReferLicence") 'GetDevicePermanentSetting
        ' The same collection goes to GetNetworkSetting at this point, so whatever it adds sits
        ' between the licence entry and the authentication entries.
        GetNetworkSetting(appNameList)
        appNameList.Add("GetAuthCapability") 'GetAuthCapability
        appNameList.Add("GetDevicePermanentSetting_Authentication") 'GetDevicePermanentSetting
        appNameList.Add("GetDeviceInfoDetail_Ieee8021x") 'GetDeviceInfoDetail
        appNameList.Add("GetDeviceInfoDetail_CertificateVerification") 'GetCertificateVerificationSetting
        appNameList.Add("GetDeviceInfoDetail_Ssdp") 'GetSsdp
        appNameList.Add("GetDeviceInfoDetail_Bmlinks") 'GetDeviceInfoDetail_Bmlinks

        ' Both flags are set as soon as the names are queued, before any device data exists.
        m_IsReadedAdminSet = True
        m_IsReadedNetWorkSet = True

        Return True
    End Function


    ''' <summary>
    ''' Admin機能ON時に実行する処理を行う.
    ''' </summary>
    ''' <returns>実行結果を返す.</returns>
    ''' <remarks></remarks>
    Public Function GetAdminData() As Boolean

        ' Each step must return True before the next runs; the first False ends the fetch. Data
        ' already stored by earlier steps remains in m_targetDevice, and the flags are left as
        ' they were.
        If GetDeviceInfoDetail_System() = False Then
            Return False
        End If

        If GetAdminPermanentSetting() = False Then
            Return False
        End If

        If GetDevicePermanentSetting_Scan() = False Then
            Return False
        End If

        If GetDevicePermanentSetting_Fax() = False Then
            Return False
        End If

        If GetDevicePermanentSetting_CommonPaperHandling() = False Then
            Return False
        End If
        If GetPowerSetting() = False Then
            Return False
        End If

        If GetWeeklyTimerSetting() = False Then
            Return False
        End If

        If GetWorkingDaySetting() = False Then
            Return False
        End If

        If GetDevicePermanentSetting_ReferLicence() = False Then
            Return False
        End If

        ' This is the parameterless GetNetworkSetting, which performs the network fetch rather
        ' than listing names.
        If GetNetworkSetting() = False Then
            Return False
        End If
        If GetPanelSetting() = False Then
            Return False
        End If
        ' After the panel settings come the app list, the app icon and the group settings, all
        ' ahead of the group icon loop.
        If GetOpenapiAppSetting_App() = False Then
            Return False
        End If
        If GetOpenapiAppIcon_App() = False Then
            Return False
        End If
        If GetOpenapiAppSetting_Group() = False Then
            Return False
        End If
        'アイコン画像取得
        For Each group As DataObjectV67.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup In m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
            ' An icon request is sent by Index only for groups whose IsIconRegistration is set;
            ' with no groups the loop does nothing and the sequence goes on.
            If group.IsIconRegistration Then
                If GetOpenapiAppIcon_Group(group.Index) = False Then
                    Return False
                End If
            End If
        Next
        If GetOpenapiAppGroupAffiliation() = False Then
            Return False
        End If
        If GetPanelTopMenu() = False Then
            Return False
        End If

        ' In this method only these last three steps write LastError, replacing what the failing
        ' callee stored; earlier failures keep the callee's value.
        If GetAuthCapability() = False Then
            LastError = ESDKLIBERROR.GETAUTH_CAPA
            Return False
        End If


        If GetDevicePermanentSetting_Authentication() = False Then
            LastError = ESDKLIBERROR.GETAUTH
            Return False
        End If

        'Box用
        If GetBoxPermanentSetting() = False Then
            LastError = ESDKLIBERROR.GET_BOX
            Return False
        End If

        ' Reached only when every step succeeded, so the two flags are never set after a partial
        ' fetch.
        m_IsReadedAdminSet = True
        m_IsReadedNetWorkSet = True

        Return True

    End Function

    ''' <summary>
    ''' 設定から省電力設定を取得する.
    ''' </summary>
    ''' <returns>実行結果を返す.</returns>
    ''' <remarks></remarks>
    Public Function GetPowerSetting() As Boolean
        ' Requests the Power item from the permanent-setting service and parses the ack into
        ' PermanentSetting.Power.
        Dim strRequest As String = String.Format(
                "<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Power</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
        Const MODE_NTC_STRING As Integer = 0
        Const COMPRESSIONMODE_NONE As Integer = 0
        Try
            myLogger.XmlLog("GetPowerSetting_In", MaskSecretForLog(strRequest))
            Dim strResponse As String = m_Req.Request("AppReqGetDevicePermanentSetting", MODE_NTC_STRING, COMPRESSIONMODE_NONE, strRequest)
            myLogger.XmlLog("GetPowerSetting_Out", strResponse)
            m_Response = strResponse

            ' A False from SetPowerSetting on an ack returns with no log and no LastError; only a
            ' device fault records GET_POWER.
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                ' Req:OK→Res:OK

                '情報を設定
                If CMessageUtility.SetPowerSetting(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power) = False Then
                    Return False
                End If

                ' The success log follows successful parsing only.
                log("GetPowerSetting", True)
            Else
                ' Req:OK→Res:NG
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()

                log("GetPowerSetting", False)
                LastError = ESDKLIBERROR.GET_POWER
                Return False
            End If

            Return True
        Catch ex As Exception
            ' On an exception the failure is logged and LastError keeps its earlier value.
            log("GetPowerSetting", False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' 設定からウィークリータイマー設定を取得する.
    ''' </summary>
    ''' <returns>実行結果を返す.</returns>
    ''' <remarks></remarks>
    Public Function GetWeeklyTimerSetting() As Boolean
        ' The WeeklyTimer request includes BackUp and BackUpPassword elements ahead of
        ' RequestItem; the rest matches the Power request.
        Dim strRequest As String = String.Format(
                "<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword><RequestItem>WeeklyTimer</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
        Const MODE_NTC_STRING As Integer = 0
        Const COMPRESSIONMODE_NONE As Integer = 0
        Try
            myLogger.XmlLog("GetWeeklyTimerSetting_In", MaskSecretForLog(strRequest))
            Dim strResponse As String = m_Req.Request("AppReqGetDevicePermanentSetting", MODE_NTC_STRING, COMPRESSIONMODE_NONE, strRequest)
            myLogger.XmlLog("GetWeeklyTimerSetting_Out", strResponse)
            m_Response = strResponse

            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                ' Req:OK→Res:OK

                '情報を設定
                If CMessageUtility.SetWeeklyTimer(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer) = False Then
                    ' A parse failure from SetWeeklyTimer returns before anything is logged.
                    Return False
                End If
                log("GetWeeklyTimerSetting", True)
            Else
                ' Req:OK→Res:NG
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()

                log("GetWeeklyTimerSetting", False)
                ' GET_WEEKLYTIMER is recorded only on a device fault, not on a parse failure or an
                ' exception.
                LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                Return False
            End If

            Return True
        Catch ex As Exception
            ' Exceptions log a failure without changing LastError.
            log("GetWeeklyTimerSetting", False)

            Return False
        End Try

    End Function

    ''' <summary>
    ''' 設定から稼働日設定を取得する.
    ''' </summary>
    ''' <returns>実行結果を返す.</returns>
    ''' <remarks></remarks>
    Public Function GetWorkingDaySetting() As Boolean
        ' y is declared here because it serves as the outer year loop's counter.
        Dim y As Integer
        Dim strRequest As String = ""
        Const MODE_NTC_STRING As Integer = 0
        Const COMPRESSIONMODE_NONE As Integer = 0

        ' Three years inclusive: with start year N, exitY = N + 3 - 1 = N + 2, and a full run
        ' sends 3 × 12 = 36 requests.
        Dim startY As Integer = getWorkingDayStartYear()
        Dim exitY As Integer = startY + 3 - 1
        Try
            ' A new empty collection replaces the list before any request, so it ends up holding
            ' only this run's parsed months. If the run stops early, the months parsed up to that
            ' point remain.
            m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList = Nothing
            m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWorkingDaySettingCollection
            For y = startY To exitY
                For m As Integer = 1 To 12
                    ' Each month gets a freshly formatted request; Year and Month are integer
                    ' text, with months "1" to "12" and no leading zero.
                    strRequest = ""
                    strRequest = String.Format(
                            "<AppReqGetWorkingDaySetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Year>{1}</Year><Month>{2}</Month></AppReqGetWorkingDaySetting>", m_AuthKey, y.ToString, m.ToString)
                    myLogger.XmlLog("GetWorkingDaySetting_In", MaskSecretForLog(strRequest))
                    Dim strResponse As String = m_Req.Request("AppReqGetWorkingDaySetting", MODE_NTC_STRING, COMPRESSIONMODE_NONE, strRequest)
                    myLogger.XmlLog("GetWorkingDaySetting_Out", strResponse)
                    m_Response = strResponse

                    ' All 36 replies must be acks; the first fault stops both loops.
                    If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                        ' Req:OK→Res:OK

                        '情報を設定
                        If CMessageUtility.SetWorkingDaySetting(strResponse, m_MessageNamespace,
                                                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.
                                                                    PermanentSetting.WorkingDaySetting) = False Then
                            ' The whole WorkingDaySetting object is handed to SetWorkingDaySetting
                            ' on each pass; a False returns without logging or setting LastError.
                            Return False
                        End If
                    Else
                        ' Req:OK→Res:NG
                        m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                        GetOpenApiError()

                        log("GetWorkingDaySetting", False)
                        ' A fault is logged and GET_WORKINGDAY is recorded before returning.
                        LastError = ESDKLIBERROR.GET_WORKINGDAY
                        Return False
                    End If
                Next
            Next

            ' One success log is written, after the last month of the third year.
            log("GetWorkingDaySetting", True)
            Return True
        Catch ex As Exception
            log("GetWorkingDaySetting", False)
            ' Here an exception also records GET_WORKINGDAY, which the Power and WeeklyTimer reads
            ' do not do.
            LastError = ESDKLIBERROR.GET_WORKINGDAY
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The start of the three-year window is the current year taken from the local system clock.
    ''' </summary>
    Protected Function getWorkingDayStartYear() As Integer
        Return DateAndTime.Today.Year
    End Function

    ''' <summary>
    ''' 共通のAdmin機能ON時に実行する処理を行う(オーバーロード)
    ''' </summary>
    ''' <param name="appNameList">appNameList(配列用インスタンス)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overloads Function GetAdminDataCommon(ByRef appNameList As System.Collections.Specialized.StringCollection) As Boolean

        'Common
        appNameList.Add("GetSupportMessage") 'GetSupportMessage
        ' This overload only appends names to the caller's collection and always returns True; it
        ' sends nothing.
        appNameList.Add("GetDeviceInfoDetail_FwVersion") 'GetDeviceInfoDetail ROMバージョン情報

        appNameList.Add("GetDeviceInfo_SupportFunction") 'GetDeviceInfo
        appNameList.Add("GetDeviceInfo_ExtensionFunction") 'GetDeviceInfo
        appNameList.Add("GetDevicePermanentSetting_Fax") 'GetDevicePermanentSetting
        appNameList.Add("GetDevicePermanentSetting_NetworkFax") 'GetDevicePermanentSetting
        appNameList.Add("GetDevicePermanentSetting_IFax") 'GetDevicePermanentSetting
        appNameList.Add("GetDeviceInfo_Option") 'GetDeviceInfo
        appNameList.Add("GetDeviceInfoDetail_MarketArea") 'GetDeviceInfoDetail
        appNameList.Add("GetDeviceStatus") 'GetDeviceStatus
        appNameList.Add("GetCounter") 'GetCounter

        ' GetAdminPermanentSetting and GetDeviceInfoDetail_System also appear in GetAdminData's
        ' list, so a collection filled by both overloads contains them twice.
        appNameList.Add("GetAdminPermanentSetting") 'GetAdminPermanentSetting用
        appNameList.Add("GetSystemSetting") 'GetSystemSetting用

        appNameList.Add("GetUbiquitousPrintSetting") 'GetUbiquitousPrintSetting用
        appNameList.Add("GetDeviceInfoDetail_System") 'GetDeviceInfoDetailのAdmin用
        appNameList.Add("GetEnableFunctionInfo") 'GetEnableFunctionInfo用
        appNameList.Add("GetEnableFunctionInfo2") 'GetEnableFunctionInfo用
        appNameList.Add("GetDateTimeSetting") 'GetDateTimeSetting用
        appNameList.Add("GetDevicePermanentSetting_Security") 'GetDevicePermanentSetting用
        appNameList.Add("GetOperationLevelSetting") 'GetOperationLevelSetting用
        appNameList.Add("GetBoxConfiguration") 'GetBoxConfiguration用
        appNameList.Add("GetConsumableList") 'GetConsumableList用
        appNameList.Add("GetCopyConfiguration") 'GetCopyConfiguration用
        appNameList.Add("GetDevicePartsStatus") 'GetDevicePartsStatus用
        appNameList.Add("GetPanelSetting") 'GetPanelSetting用
        appNameList.Add("GetOpenapiAppSetting_App") 'GetOpenapiAppSetting
        appNameList.Add("GetOpenapiAppIcon_App") 'GetOpenapiAppIcon
        appNameList.Add("GetOpenapiAppSetting_Group") 'GetOpenapiAppSetting
        appNameList.Add("GetOpenapiAppIcon_GroupList") 'GetOpenapiAppIcon
        appNameList.Add("GetOpenapiAppGroupAffiliation") 'GetOpenapiAppGroupAffiliation
        appNameList.Add("GetPanelTopMenu") 'GetPanelTopMenu
        appNameList.Add("GetOpenapiApplicationEntryList") 'GetOpenapiApplicationEntryList
        appNameList.Add("GetStorageInf") 'GetStorageInf


        'TSI定期レポート設定用
        appNameList.Add("GetDevicePermanentSetting_Tsi") 'GetDevicePermanentSetting

        '参照ライセンス
        appNameList.Add("GetDevicePermanentSetting_ReferLicence") 'GetDevicePermanentSetting
        '認証デバイス設定
        appNameList.Add("GetDevicePermanentSetting_AuthDevice") 'GetDevicePermanentSetting

        'FAX/共通紙設定 Start
        appNameList.Add("GetDevicePermanentSetting_Fax") 'GetDevicePermanentSetting
        ' GetDevicePermanentSetting_Fax is appended for the second time in this list;
        ' StringCollection keeps duplicates.
        appNameList.Add("GetDevicePermanentSetting_CommonPaperHandling") 'GetDevicePermanentSetting
        'FAX/共通紙設定 End

        'Box用
        appNameList.Add("GetBoxPermanentSetting")
        'App連係 begin
        appNameList.Add("GetDeviceInfoDetail_SystemConnection")
        'App連係 end

        m_IsReadedAdminSet = True

        ' Only m_IsReadedAdminSet is set; the network flag is set only by GetAdminData.
        Return True
    End Function

    ''' <summary>
    ''' 共通のAdmin機能ON時に実行する処理を行う
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overloads Function GetAdminDataCommon() As Boolean

        'Common
        If GetSupportMessage() = False Then
            Return False
        End If
        ' The order is fixed and the first False returns at once; no LastError is assigned here,
        ' so it is whatever the failing step left.
        If GetDeviceInfoDetail_FwVersion() = False Then
            Return False
        End If
        If GetDeviceInfo_SupportFunction() = False Then
            Return False
        End If
        ' GetAbbrConfiguration runs in this sequence though its name is missing from the list
        ' overload.
        If GetAbbrConfiguration() = False Then
            Return False
        End If
        If GetDeviceInfo_ExtensionFunction() = False Then
            Return False
        End If
        If GetDevicePermanentSetting_NetworkFax() = False Then
            Return False
        End If
        ' IFax settings are fetched only when the stored SupportFunction flag reports IFax
        ' support; skipping the step is not a failure.
        If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax Then
            If GetDevicePermanentSetting_IFax() = False Then
                Return False
            End If
        End If
        If GetDeviceInfo_Option() = False Then
            Return False
        End If
        If GetDeviceInfoDetail_MarketArea() = False Then
            Return False
        End If
        If GetDeviceStatus() = False Then
            Return False
        End If
        If GetCounter() = False Then
            Return False
        End If

        If GetAdminPermanentSetting() = False Then
            Return False
        End If
        If GetSystemSetting() = False Then
            Return False
        End If
        If GetUbiquitousPrintSetting() = False Then
            Return False
        End If

        If GetDateTimeSetting() = False Then
            Return False
        End If
        If GetDevicePermanentSetting_Security() = False Then
            Return False
        End If
        If GetOperationLevelSetting() = False Then
            Return False
        End If
        If GetBoxConfiguration() = False Then
            Return False
        End If
        If GetConsumableList() = False Then
            Return False
        End If
        If GetCopyConfiguration() = False Then
            Return False
        End If
        If GetDevicePartsStatus() = False Then
            Return False
        End If

        ' These panel and app steps request no icons, unlike the parameterless GetAdminData.
        If GetPanelSetting() = False Then
            Return False
        End If
        If GetOpenapiAppSetting_App() = False Then
            Return False
        End If
        If GetOpenapiAppSetting_Group() = False Then
            Return False
        End If
        If GetOpenapiAppGroupAffiliation() = False Then
            Return False
        End If
        If GetPanelTopMenu() = False Then
            Return False
        End If
        If GetOpenapiApplicationEntryList() = False Then
            Return False
        End If
        If GetStorageInf() = False Then
            Return False
        End If

        'TSI定期レポート設定
        If GetDevicePermanentSetting_Tsi() = False Then
            Return False
        End If

        '参照ライセンス
        If GetDevicePermanentSetting_ReferLicence() = False Then
            Return False
        End If

        '認証デバイス
        If GetDevicePermanentSetting_AuthDevice() = False Then
            Return False
        End If

        'FAX/共通紙設定　start
        If GetDevicePermanentSetting_Fax() = False Then
            Return False
        End If
        If GetDevicePermanentSetting_CommonPaperHandling() = False Then
            Return False
        End If
        'FAX/共通紙設定　end

        m_IsReadedAdminSet = True

        ' The admin flag is set only after the whole sequence succeeded.
        Return True
    End Function

    ''' <summary>
    ''' WSDL関連情報を取得する.
    ''' </summary>
    ''' <returns>実行結果を返す.</returns>
    ''' <remarks></remarks>
    Protected Function GetWsdlInf() As Boolean
        ' The request asks for WSDL type All for the Major and Minor values held in m_OapVersion.
        Dim strRequest As String = String.Format(
                "<AppReqGetWsdl><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Version><Major>{1}</Major><Minor>{2}</Minor></Version><Type>All</Type></AppReqGetWsdl>", m_AuthKey, m_OapVersion.Major, m_OapVersion.Minor)
        Const MODE_NTC_STRING As Integer = 0
        Const COMPRESSIONMODE_NONE As Integer = 0

        Dim strFolder As String = ""
        ' Colons become underscores so the host can name a folder, e.g. "fe80::1" becomes
        ' "fe80__1". This runs before the Try, so a Nothing HostAddress throws to the caller
        ' rather than returning False.
        Dim StrHostAddress As String = m_DeviceManagementInfo.HostAddress
        If StrHostAddress.IndexOf(":") > -1 Then
            StrHostAddress = Replace(StrHostAddress, ":", "_")
        End If
        Dim result As Boolean = True
        Try
            ' Files go under WsdlCacheFolderPath\<host>\; the root and the host folder are created
            ' when missing, and existing folders are reused.
            strFolder = WsdlCacheFolderPath + "\" + StrHostAddress
            If System.IO.Directory.Exists(WsdlCacheFolderPath) = False Then
                System.IO.Directory.CreateDirectory(WsdlCacheFolderPath)
            End If
            If System.IO.Directory.Exists(strFolder) = False Then
                System.IO.Directory.CreateDirectory(strFolder)
            End If
            Dim strFilePath As String = strFolder + "\" + "WSDL.zip"
            myLogger.XmlLog("GetWsdlInf_In", MaskSecretForLog(strRequest))
            ' strFilePath is passed as the destination for the zip payload, and whether the file
            ' exists afterwards decides success.
            Dim strResponse As String = m_Req.Request("AppReqGetWsdl", MODE_NTC_STRING, COMPRESSIONMODE_NONE, strRequest, strFilePath, False)
            myLogger.XmlLog("GetWsdlInf_Out", strResponse)
            m_Response = strResponse

            ' An ack with the file present extracts it into the host folder. An ack without the
            ' file sets result False and takes the fallback with m_Fault and LastError unchanged.
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                If System.IO.File.Exists(strFilePath) = True Then
                    CZipUtility.ExtractZip(strFilePath, strFolder)
                    log("GetWsdlInf", True)
                Else
                    result = False
                End If
            Else
                ' Req:OK→Res:NG
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                ' After a fault GET_OPTION is recorded, and the bundled-zip fallback is still
                ' attempted.
                GetOpenApiError()

                log("GetWsdl", False)
                LastError = ESDKLIBERROR.GET_OPTION
                result = False

            End If
            ' The fallback copies the SysObjectId tables into ArrayLists; sorting has no effect on
            ' Contains, which checks elements one by one.
            If result = False Then
                Dim al1stSysOIDTable As New ArrayList
                Dim al3rdSysOIDTable As New ArrayList
                Dim allTsys1stSysOIDTable As New ArrayList
                Dim mnvsbkSys1stSysOIDTable As New ArrayList
                Dim zeusszx01SysOIDTable As New ArrayList
                Dim zeussbkSys1stSysOIDTable As New ArrayList
                al1stSysOIDTable.AddRange(ZuesS1stSysOIDTable)
                al3rdSysOIDTable.AddRange(Welsadex2ndSysOIDTable)
                allTsys1stSysOIDTable.AddRange(HeliosL1stSysOIDTable)
                mnvsbkSys1stSysOIDTable.AddRange(MinervaDRAVATRO1stSysOIDTable)
                zeusszx01SysOIDTable.AddRange(ZeusSZX01stSysOIDTable)
                zeussbkSys1stSysOIDTable.AddRange(ZeusDRAVATRO1stSysOIDTable)
                al1stSysOIDTable.Sort()
                al3rdSysOIDTable.Sort()
                allTsys1stSysOIDTable.Sort()
                zeusszx01SysOIDTable.Sort()
                zeussbkSys1stSysOIDTable.Sort()

                If zeussbkSys1stSysOIDTable.Contains(
                    m_DeviceManagementInfo.
                        SysObjectId.
                        Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                    strFilePath = m_DataFolder + "\Define\ZeusDRAVATROPh10Plugin\WSDL\wsdl_ZeusDRAVATROPh10.zip"
                Else
                    If zeusszx01SysOIDTable.Contains(
                    m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                        strFilePath = m_DataFolder + "\Define\ZeusDRAVATROPh10Plugin\WSDL\wsdl_ZeusSZX0Ph10.zip"
                    Else
                        If mnvsbkSys1stSysOIDTable.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                            strFilePath = m_DataFolder + "\Define\ZeusDRAVATROPh10Plugin\WSDL\wsdl_MnvDRAVATROPh10.zip"
                        Else
                            If allTsys1stSysOIDTable.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                                strFilePath = m_DataFolder + "\Define\ZeusDRAVATROPh10Plugin\WSDL\wsdl_GarladorLPh20.zip"
                            Else
                                If al1stSysOIDTable.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                                    strFilePath = m_DataFolder + "\Define\ZeusDRAVATROPh10Plugin\WSDL\wsdl_ZeusSPh20.zip"
                                Else
                                    ' Any SysObjectId not found in the tables above gets the Welsadex
                                    ' zip.
                                    strFilePath = m_DataFolder + "\Define\ZeusDRAVATROPh10Plugin\WSDL\wsdl_WelsadexPh20.zip"
                                End If
                            End If
                        End If
                    End If
                End If


                ' If the bundled zip exists, LastError becomes NO_ERROR, replacing any GET_OPTION
                ' from the fault branch. If it is missing, the method returns False and the log
                ' folder is not compressed.
                If System.IO.File.Exists(strFilePath) = True Then
                    log("GetWsdlInf", True)
                    LastError = ESDKLIBERROR.NO_ERROR
                Else
                    log("GetWsdl", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                ' The bundled zip is extracted into the same host folder that a zip from the
                ' device would use.
                CZipUtility.ExtractZip(strFilePath, strFolder)
            End If
            Dim logFolderName As String = m_LogFolder

            ' Either success path compresses the log folder before returning True.
            CZipUtility.CompressZip(logFolderName)
            Return True
        Catch ex As Exception
            ' An exception ends in False with no log line and LastError unchanged.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' 設定からPanel設定関連情報を取得する.
    ''' </summary>
    ''' <returns>実行結果を返す.</returns>
    ''' <remarks></remarks>
    Public Function GetPanelSetting() As Boolean
        ' Requests the Panel item; the ack is parsed into PermanentSetting.Panel, which the
        ' app-setting reads below fill further.
        Dim strRequest As String = String.Format(
                "<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Panel</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
        Const MODE_NTC_STRING As Integer = 0
        Const COMPRESSIONMODE_NONE As Integer = 0
        Try
            myLogger.XmlLog("GetPanelSetting_In", MaskSecretForLog(strRequest))
            Dim strResponse As String = m_Req.Request("AppReqGetDevicePermanentSetting", MODE_NTC_STRING, COMPRESSIONMODE_NONE, strRequest)
            myLogger.XmlLog("GetPanelSetting_Out", strResponse)
            m_Response = strResponse

            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                ' Req:OK→Res:OK

                '情報を設定
                If CMessageUtility.SetPanelSetting(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel) = False Then
                    ' If parsing fails, False is returned with no log and no LastError.
                    Return False
                End If

                log("GetPanelSetting", True)
            Else
                ' Req:OK→Res:NG
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()

                log("GetPanelSetting", False)
                ' A device fault here records GET_OPTION, the code also used by GetWsdlInf and
                ' GetOpenapiAppSetting_App.
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            Return True
        Catch ex As Exception
            log("GetPanelSetting", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fetches the App application list into Panel.OpenapiAppSetting.OpenapiAppList; both
    ''' parameterless admin sequences run it right after GetPanelSetting.
    ''' </summary>
    Public Function GetOpenapiAppSetting_App() As Boolean
        Dim strRequest As String = String.Format(
                "<AppReqGetOpenapiAppSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ApplicationList>App</ApplicationList></AppReqGetOpenapiAppSetting>", m_AuthKey)
        Const MODE_NTC_STRING As Integer = 0
        Const COMPRESSIONMODE_NONE As Integer = 0
        Try
            myLogger.XmlLog("GetOpenapiAppSetting_App_In", MaskSecretForLog(strRequest))
            Dim strResponse As String = m_Req.Request("AppReqGetOpenapiAppSetting", MODE_NTC_STRING, COMPRESSIONMODE_NONE, strRequest)
            myLogger.XmlLog("GetOpenapiAppSetting_App_Out", strResponse)
            m_Response = strResponse

            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                ' Req:OK→Res:OK

                '情報を設定
                If CMessageUtility.SetOpenapiAppList(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList) = False Then
                    ' A False from SetOpenapiAppList on an ack returns before any log line.
                    Return False
                End If

                log("GetOpenapiAppSetting_App", True)
            Else
                ' Req:OK→Res:NG
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()

                log("GetOpenapiAppSetting_App", False)
                ' GET_OPTION is recorded only for a device fault; the exception path below logs
                ' and leaves LastError untouched.
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            Return True
        Catch ex As Exception
            log("GetOpenapiAppSetting_App", False)
            Return False
        End Try

    End Function


End Class
End Namespace
