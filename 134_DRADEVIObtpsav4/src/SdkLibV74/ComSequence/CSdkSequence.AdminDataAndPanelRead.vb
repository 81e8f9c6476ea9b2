' Reads administrator-level settings, panel settings and app-launcher data from a device by
' building OpenAPI request XML, sending it through m_Req.Request, and copying each acknowledged
' reply into m_targetDevice.DeviceDataB02 through CMessageUtility setters. Every reader follows
' the same path: log the request, send it, log the reply, keep it in m_Response, then either parse
' an acknowledged reply or fill m_Fault, call GetOpenApiError, set LastError and return False.
' GetAdminDataCommon() chains the readers in a fixed order and stops at the first failure, because
' some later steps use values read earlier, such as the IFax support flag and the VLAN flag.
' GetWsdlInf downloads a WSDL archive into a per-host cache folder and falls back to a bundled
' archive when the download does not produce a file. The icon readers save attachments to randomly
' named temporary files and delete them in a Finally block.
Imports System.Collections.Specialized
Imports System.IO
Imports System.Management
Imports System.Net.Sockets
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.AppPermission
Imports DRADEVIO.bt.psa.v4.DataObjectV74.CommonDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV74.CommonDefine.WorkSwitch
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Comparer
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Status
Imports DRADEVIO.bt.psa.v4.DataObjectV74.OpenAPIMessage.SupportedMessage
Imports DRADEVIO.bt.psa.v4.DataObjectV74.OpenAPIMessage.SupportedMessage.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.OpenAPIMessage.SupportedSdk
Imports DRADEVIO.bt.psa.v4.DataObjectV74.OpenAPIMessage.SupportedSdk.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.OpenAPIMessage.SupportedSdkExtension
Imports DRADEVIO.bt.psa.v4.DataObjectV74.OpenAPIMessage.SupportedSdkExtension.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.Helpers
Imports ICSharpCode
Namespace SdkLibV74.ComSequence
Partial Public MustInherit Class CSdkSequence
#Region "Member"

#End Region

#Region "Function"

    ''' <summary>
    '''A read process of a cummer setup information using AppReqGetDevicePermanentSetting_request.
    '''Perform SetWeeklyTimer after confirming the return code using AppReqGetDevicePermanentSetting_response.
    ''' </summary>
    ''' <returns>True:succeeded/False:failed</returns>
    Public Function GetWeeklyTimerSetting() As Boolean
        Dim ret As String
        ' The request sets RequestItem to WeeklyTimer, so the reply carries only the weekly timer
        ' part of the permanent settings, along with the backup flag and password fields written
        ' literally here.
        Dim Request As String = String.Format("<AppReqGetDevicePermanentSetting>" &
                                               "<OperatorInfo>" &
                                               "<AuthKey>{0}</AuthKey>" &
                                               "</OperatorInfo>" &
                                               "<BackUp>true</BackUp>" &
                                               "<BackUpPassword>BACKUP_PASSWORD_PLACEHOLDER</BackUpPassword>" &
                                               "<RequestItem>WeeklyTimer</RequestItem>" &
                                               "</AppReqGetDevicePermanentSetting>", m_AuthKey)
        ' Zero is passed for both timeout and port, so whatever m_Req.Request does with zero
        ' decides the actual values; every reader in this file does the same.
        Dim Timeout As Integer = 0
        Dim Port As Integer = 0
        Try

            myLogger.XmlLog("GetWeeklyTimerSetting_In", Request)
            ret = m_Req.Request("AppReqGetDevicePermanentSetting", Timeout, Port, Request)
            myLogger.XmlLog("GetWeeklyTimerSetting_Out", ret)

            ' The raw reply is kept in m_Response before it is checked, so callers can inspect it
            ' after either success or failure.
            m_Response = ret

            ' Only an acknowledged reply is parsed; any other reply is treated as a fault message.
            If CMessageUtility.IsAck(ret, m_MessageNamespace) = True Then
                log("GetWeeklyTimerSetting", True)
                ' A parse failure returns False without setting LastError or logging a failure,
                ' which differs from the fault branch below.
                If CMessageUtility.SetWeeklyTimer(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer) = False Then Return False
            Else
                ' m_Fault is filled before GetOpenApiError runs, and this order is the same in
                ' every reader.
                m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                GetOpenApiError()
                log("GetWeeklyTimerSetting", False)
                LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                Return False
            End If
            Return True

        Catch ex As Exception
            ' The exception path logs the failure but leaves LastError unchanged, unlike
            ' GetWorkingDaySetting.
            log("GetWeeklyTimerSetting", False)
            Return False
        End Try

    End Function

    ''' <summary>
    '''A read process of working days setup information using AppReqGetWorkingDaySetting_request.
    '''Perform SetWorkingDaySetting after confirming the return code using AppReqGetWorkingDaySetting_response.
    ''' </summary>
    ''' <returns>True:succeeded/False:failed</returns>
    Public Function GetWorkingDaySetting() As Boolean
        Dim ret As String
        Dim Request As String = ""
        Dim Timeout As Integer = 0
        Dim Port As Integer = 0
        ' The start year comes from the local clock through getWorkingDayStartYear, and endYear
        ' covers three calendar years in all: a start year Y gives Y through Y+2, which is 3 × 12
        ' = 36 requests.
        Dim startYear As Integer = getWorkingDayStartYear()
        Dim endYear As Integer = startYear + 3 - 1


        Try
            ' The working-day list is replaced with a new empty collection before any request is
            ' sent, so every call rebuilds it from scratch instead of building on a list from an
            ' earlier read.
            m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList = Nothing

            m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList = New CWorkingDaySettingCollection()

            ' One request is sent per month, in order, from January of the start year to December
            ' of the end year.
            For year As Integer = startYear To endYear
                For month As Integer = 1 To 12
                    Request = ""
                    Request = String.Format("<AppReqGetWorkingDaySetting>" &
                                                           "<OperatorInfo>" &
                                                           "<AuthKey>{0}</AuthKey>" &
                                                           "</OperatorInfo>" &
                                                           "<Year>{1}</Year>" &
                                                           "<Month>{2}</Month>" &
                                                           "</AppReqGetWorkingDaySetting>", m_AuthKey, year.ToString, month.ToString)

                    myLogger.XmlLog("GetWorkingDaySetting_In", Request)
                    ret = m_Req.Request("AppReqGetWorkingDaySetting", Timeout, Port, Request)
                    myLogger.XmlLog("GetWorkingDaySetting_Out", ret)

                    m_Response = ret

                    If CMessageUtility.IsAck(ret, m_MessageNamespace) = True Then
                        ' Each month's reply is parsed into the same WorkingDaySetting object that
                        ' holds the new collection, and a parse failure stops the loop at once.
                        If CMessageUtility.SetWorkingDaySetting(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting) = False Then Return False
                    Else
                        m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                        GetOpenApiError()
                        log("GetWorkingDaySetting", False)
                        LastError = ESDKLIBERROR.GET_WORKINGDAY
                        ' A fault in any month ends the whole read, so months already parsed stay
                        ' in the list while later months are never requested.
                        Return False
                    End If
                Next

            Next
            ' Success is logged once, only after all 36 monthly replies were acknowledged and
            ' parsed.
            log("GetWorkingDaySetting", True)
            Return True

        Catch ex As Exception
            log("GetWorkingDaySetting", False)
            ' Unlike the weekly timer reader, an exception here also records GET_WORKINGDAY in
            ' LastError.
            LastError = ESDKLIBERROR.GET_WORKINGDAY
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns the year of the current local date; GetWorkingDaySetting counts its three-year
    ''' window from this value.
    ''' </summary>
    Protected Function getWorkingDayStartYear() As Integer
        Return Today.Year
    End Function

#Region "管理者取得項目"

    ''' <summary>
    ''' 取得する項目の名前をリストに追加する
    ''' </summary>
    Protected Function GetAdminDataCommon(ByRef appNameList As StringCollection) As Boolean

        ' Only names are collected here; none of the readers is called, and the caller decides
        ' what to do with the list.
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

        appNameList.Add("GetDevicePermanentSetting_Tsi")
        appNameList.Add("GetDevicePermanentSetting_ReferLicence")
        appNameList.Add("GetDevicePermanentSetting_AuthDevice")

        ' VLAN情報を取得するかどうかを判定する'
        If m_targetDevice.IsVLANEnable Then
            ' The VLAN name is added only when the device is already flagged as VLAN-enabled, so
            ' that flag must be set before this method runs.
            appNameList.Add("GetDevicePermanentSetting_AuthDeviceVLAN")
        End If

        appNameList.Add("GetDevicePermanentSetting_Fax")
        appNameList.Add("GetDevicePermanentSetting_CommonPaperHandling")

        appNameList.Add("GetBoxPermanentSetting")

        'ネットワーク設定を取得する
        appNameList.Add("GetDeviceInfoDetail_SystemConnection")

        ' The flag is set as soon as the names are collected, the same flag the sequential
        ' overload sets after every read has succeeded.
        m_IsReadedAdminSet = True
        Return True

    End Function


    ''' <summary>
    ''' 管理者設定値の取得を行う
    ''' </summary>
    Protected Function GetAdminDataCommon() As Boolean
        ' The readers run in sequence and the first one to return False ends the chain, leaving
        ' the settings of the earlier steps filled and the later ones untouched.
        If GetSupportMessage() = False Then Return False
        If GetDeviceInfoDetail_FwVersion() = False Then Return False
        If GetDeviceInfo_SupportFunction() = False Then Return False


        ' アドレス帳を取得する
        'メソッド名>AppReqGetAbbrConfiguration
        If GetAbbrConfiguration() = False Then Return False


        If GetDeviceInfo_ExtensionFunction() = False Then Return False

        'メソッド名>AppReqGetDevicePermanentSetting_Fax
        If GetDevicePermanentSetting_NetworkFax() = False Then Return False

        ' Ifax情報を取得する
        'メソッド名>AppReqGetDevicePermanentSetting_Ifax
        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax Then
            ' The IFax read depends on the support-function data loaded by
            ' GetDeviceInfo_SupportFunction earlier in this chain, so that call must stay ahead of
            ' this check.
            If GetDevicePermanentSetting_IFax() = False Then Return False
        End If

        'メソッド名>AppReqGetDeviceInfo_Response
        If GetDeviceInfo_Option() = False Then Return False

        If GetDeviceInfoDetail_MarketArea() = False Then Return False

        ' メソッド名>AppReqGetDeviceStatus
        If GetDeviceStatus() = False Then Return False

        ' メソッド名>AppReqGetCounter
        If GetCounter() = False Then Return False
        ' メソッド名>AppReqGetAdminPermanentSetting
        If GetAdminPermanentSetting() = False Then Return False
        ' メソッド名>AppReqGetSystemSetting
        If GetSystemSetting() = False Then Return False

        ' メソッド名>AppReqGetUbiquitousPrintSetting
        If GetUbiquitousPrintSetting() = False Then Return False

        ' メソッド名>AppReqGetDateTimeSetting
        If GetDateTimeSetting() = False Then Return False

        ' Security and operation-level settings are read after the general settings and before the
        ' box configuration; the chain keeps this order.
        If GetDevicePermanentSetting_Security() = False Then Return False
        If GetOperationLevelSetting() = False Then Return False

        If GetBoxConfiguration() = False Then Return False


        ' 消耗品情報を取得する
        If GetConsumableList() = False Then
            Return False
        End If

        If GetCopyConfiguration() = False Then Return False

        If GetDevicePartsStatus() = False Then Return False

        ' Panel settings are read before the app list and group reads, which write into objects
        ' under the same Panel node.
        If GetPanelSetting() = False Then Return False


        ' App settings and group settings are loaded here, but the icon readers are not part of
        ' this chain.
        If GetOpenapiAppSetting_App() = False Then Return False

        If GetOpenapiAppSetting_Group() = False Then Return False

        If GetOpenapiAppGroupAffiliation() = False Then Return False

        ' メソッド名>AppReqGetPanelTopMenu
        If GetPanelTopMenu() = False Then Return False
        ' アプリケーション一覧の取得
        If GetOpenapiApplicationEntryList() = False Then
            Return False
        End If

        ' ディスクの使用状況を取得する
        If GetStorageInf() = False Then Return False

        ' TSI情報を取得する
        If GetDevicePermanentSetting_Tsi() = False Then Return False
        If GetDevicePermanentSetting_ReferLicence() = False Then Return False

        ' The auth-device settings are read before the VLAN support check, which comes next and
        ' sets the flag that decides whether VLAN settings are read.
        If GetDevicePermanentSetting_AuthDevice() = False Then Return False

        ' VLANサポート判定を行い保持しておく
        If GetDeviceInfoDetail_SupportVLAN() = False Then Return False

        ' VLAN情報を取得する
        If m_targetDevice.IsVLANEnable AndAlso GetDevicePermanentSetting_AuthDeviceVLAN() = False Then Return False


        ' メソッド名>AppReqGetDevicePermanentSetting
        If GetDevicePermanentSetting_Fax() = False Then Return False


        ' This is the last read; the admin-read flag below is set only when every earlier step
        ' succeeded.
        If GetDevicePermanentSetting_CommonPaperHandling() = False Then Return False

        ' Reaching this line means the whole chain succeeded, so the flag marks a complete read.
        m_IsReadedAdminSet = True

        Return True

    End Function
#End Region


    ''' <summary>
    ''' WSDLの取得を行う
    ''' </summary>
    Protected Function GetWsdlInf() As Boolean

        Dim ret As String
        ' The request asks for every WSDL type (Type All) for the major and minor version held in
        ' m_OapVersion.
        Dim Request As String = String.Format("<AppReqGetWsdl>" &
                                               "<OperatorInfo>" &
                                               "<AuthKey>{0}</AuthKey>" &
                                               "</OperatorInfo>" &
                                               "<Version>" &
                                               "<Major>{1}</Major>" &
                                               "<Minor>{2}</Minor>" &
                                               "</Version>" &
                                               "<Type>All</Type>" &
                                               "</AppReqGetWsdl>", m_AuthKey, m_OapVersion.Major, m_OapVersion.Minor)
        Dim Timeout As Integer = 0
        Dim Port As Integer = 0
        Dim sWsdlCacheFolderPath As String = ""
        ' The host address becomes part of a folder name, so colons are replaced with underscores
        ' because Windows does not allow them in paths; a host written as a:b:c becomes a_b_c.
        Dim targetIpAddress As String = m_DeviceManagementInfo.HostAddress
        If targetIpAddress.IndexOf(":") > -1 Then
            targetIpAddress = Replace(targetIpAddress, ":", "_")
        End If
        Dim isSuccess As Boolean = True

        Try
            ' The cache is laid out as one subfolder per host under WsdlCacheFolderPath, and the
            ' parent is created before the subfolder.
            sWsdlCacheFolderPath = WsdlCacheFolderPath & "\" & targetIpAddress
            If Directory.Exists(WsdlCacheFolderPath) = False Then Directory.CreateDirectory(WsdlCacheFolderPath)

            If Directory.Exists(sWsdlCacheFolderPath) = False Then Directory.CreateDirectory(sWsdlCacheFolderPath)
            ' The downloaded archive is always written as WSDL.zip inside the host folder, so each
            ' download overwrites the previous file.
            Dim zipPath As String = sWsdlCacheFolderPath & "\WSDL.zip"
            myLogger.XmlLog("GetWsdlInf_In", Request)
            ' This overload passes zipPath so the reply's attachment is saved to that file, and
            ' success is judged afterwards by whether the file exists.
            ret = m_Req.Request("AppReqGetWsdl", Timeout, Port, Request, zipPath, False)
            myLogger.XmlLog("GetWsdlInf_Out", ret)
            m_Response = ret
            ' An acknowledged reply alone is not enough: the archive must also exist on disk
            ' before it is extracted into the host folder.
            If CMessageUtility.IsAck(ret, m_MessageNamespace) = True Then
                'zipファイルは保存された判定
                If File.Exists(zipPath) = True Then
                    'zipファイルを解凍する
                    CZipUtility.ExtractZip(zipPath, sWsdlCacheFolderPath)
                    ' After extraction the method goes on to log compression, since isSuccess
                    ' stays True.
                    log("GetWsdlInf", True)
                Else
                    isSuccess = False
                End If
            Else
                ' A fault does not end the method here; it only clears isSuccess so that the
                ' bundled fallback archive is tried below.
                m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                GetOpenApiError()
                log("GetWsdl", False)
                ' LastError is set to GET_OPTION here and may be reset to NO_ERROR below if a
                ' bundled archive is found.
                LastError = ESDKLIBERROR.GET_OPTION
                isSuccess = False
            End If

            ' The fallback runs after either a fault reply or a missing archive file, and picks a
            ' bundled archive from the device's sysObjectId.
            If isSuccess = False Then

                ' The three lists are filled from three sysObjectId tables and sorted; Contains
                ' below scans each list item by item, so the sort does not change which entry
                ' matches.
                Dim WsdlList As ArrayList = New ArrayList()
                Dim EagleWsdlList As ArrayList = New ArrayList()
                Dim SparrowWsdlList As ArrayList = New ArrayList()
                WsdlList.AddRange(EagleSysOIDTable)
                EagleWsdlList.AddRange(Sparrow1stSysOIDTable)
                SparrowWsdlList.AddRange(DenebRENNEVO1stSysOIDTable)
                WsdlList.Sort()
                EagleWsdlList.Sort()
                SparrowWsdlList.Sort()
                ' The device ID is compared with its last two characters removed; a 10-character
                ' ID is compared by its first 8 characters, and an ID shorter than two characters
                ' throws, which the outer Catch turns into False.
                Dim deviceSysOid As String = m_DeviceManagementInfo.SysObjectId

                ' The lists are checked in order and the first match wins.
                If WsdlList.Contains(deviceSysOid.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then

                    zipPath = m_DataFolder + "\Define\EagleHPh10Plugin\WSDL\wsdl_EagleHPh10.zip"

                ElseIf EagleWsdlList.Contains(deviceSysOid.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then

                    ' A match in the second list is the only case that picks a different bundled
                    ' archive from the others.
                    zipPath = m_DataFolder + "\Define\SparrowPh20Plugin\WSDL\wsdl_SparrowPh20.zip"

                ElseIf SparrowWsdlList.Contains(deviceSysOid.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then

                    ' A match in the third list uses the same archive as the first list.
                    zipPath = m_DataFolder + "\Define\EagleHPh10Plugin\WSDL\wsdl_EagleHPh10.zip"

                Else
                    ' A device found in no list also gets the same archive as the first list, so
                    ' the fallback always names a file.
                    zipPath = m_DataFolder + "\Define\EagleHPh10Plugin\WSDL\wsdl_EagleHPh10.zip"
                End If

                ' The chosen bundled archive must exist under m_DataFolder; if it does, the
                ' earlier fault is cleared from LastError.
                If File.Exists(zipPath) = True Then
                    log("GetWsdlInf", True)
                    LastError = ESDKLIBERROR.NO_ERROR
                Else
                    log("GetWsdl", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    ' Without a bundled archive the method returns False before the log folder is
                    ' compressed.
                    Return False
                End If

                'zipファイルを解凍する
                CZipUtility.ExtractZip(zipPath, sWsdlCacheFolderPath)
            End If

            'アナライザーログファイルを圧縮する
            Call CZipUtility.CompressZip(m_LogFolder)

            ' True is returned after either a downloaded or a bundled archive was extracted and
            ' the log folder was compressed.
            Return True

        Catch ex As Exception
            ' Any exception, including a failure while creating folders or extracting, returns
            ' False without logging or setting LastError.
            Return False

        End Try
    End Function


    ''' <summary>
    '''A read process of a panel setting information using AppReqGetDevicePermanentSetting_request.
    ''' </summary>
    ''' <returns>True:succeeded/False:failed</returns>
    Public Function GetPanelSetting() As Boolean
        Dim ret As String
        ' RequestItem Panel limits the reply to the panel section of the permanent settings.
        Dim Request As String = String.Format("<AppReqGetDevicePermanentSetting>" &
                                               "<OperatorInfo>" &
                                               "<AuthKey>{0}</AuthKey>" &
                                               "</OperatorInfo>" &
                                               "<RequestItem>Panel</RequestItem>" &
                                               "</AppReqGetDevicePermanentSetting>", m_AuthKey)
        Dim Timeout As Integer = 0
        Dim Port As Integer = 0
        Try

            myLogger.XmlLog("GetPanelSetting_In", Request)
            ret = m_Req.Request("AppReqGetDevicePermanentSetting", Timeout, Port, Request)
            myLogger.XmlLog("GetPanelSetting_Out", ret)

            m_Response = ret

            If CMessageUtility.IsAck(ret, m_MessageNamespace) = True Then
                ' The reply is parsed into the Panel node, which also holds the OpenapiAppSetting
                ' object that the app and group readers fill later.
                If CMessageUtility.SetPanelSetting(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel) = False Then Return False
                log("GetPanelSetting", True)
            Else
                m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                GetOpenApiError()
                log("GetPanelSetting", False)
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
    '''Read the setting information of external system collaboration function using AppReqGetOpenapiAppSetting_request, 
    '''and execute SetOpenapiAppList.
    ''' </summary>
    ''' <returns>True:succeeded/False:failed</returns>
    Public Function GetOpenapiAppSetting_App() As Boolean
        Dim ret As String
        ' ApplicationList App requests the single-app settings; GetOpenapiAppSetting_Group sends
        ' the same message with Group instead.
        Dim Request As String = String.Format("<AppReqGetOpenapiAppSetting>" &
                                               "<OperatorInfo>" &
                                               "<AuthKey>{0}</AuthKey>" &
                                               "</OperatorInfo>" &
                                               "<ApplicationList>App</ApplicationList>" &
                                               "</AppReqGetOpenapiAppSetting>", m_AuthKey)
        Dim Timeout As Integer = 0
        Dim Port As Integer = 0
        Try

            myLogger.XmlLog("GetOpenapiAppSetting_App_In", Request)
            ret = m_Req.Request("AppReqGetOpenapiAppSetting", Timeout, Port, Request)
            myLogger.XmlLog("GetOpenapiAppSetting_App_Out", ret)

            m_Response = ret

            If CMessageUtility.IsAck(ret, m_MessageNamespace) = True Then
                ' The parsed app entries go into OpenapiAppList, and GetOpenapiAppIcon_App later
                ' reads entry 0 of this list.
                If CMessageUtility.SetOpenapiAppList(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList) = False Then Return False
                log("GetOpenapiAppSetting_App", True)
            Else
                m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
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
    ''' If an icon is registered, it acquires the icon data as an attachment file
    ''' and sets it with SetOpenapiIconData_App.
    ''' </summary>
    ''' <returns>True:succeeded/False:failed</returns>
    Public Function GetOpenapiAppIcon_App() As Boolean
        Dim ret As String
        Dim Request As String = String.Format("<AppReqGetOpenapiAppIcon>" &
                                               "<OperatorInfo>" &
                                               "<AuthKey>{0}</AuthKey>" &
                                               "</OperatorInfo>" &
                                               "<ApplicationList>App</ApplicationList>" &
                                               "</AppReqGetOpenapiAppIcon>", m_AuthKey)
        Dim Timeout As Integer = 0
        Dim Port As Integer = 0
        Dim saveFileName As String = String.Empty
        Try
            ' This reader uses only the first app entry, and when that entry has no registered
            ' icon it returns True without sending a request, so GetOpenapiAppSetting_App must
            ' have filled the list first.
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration = False Then
                Return True
            End If

            ' The temporary file name is appended directly to m_DataFolder, so that folder path
            ' must end with a separator for the file to land inside it; m_rnd.Next supplies a
            ' random suffix.
            saveFileName = String.Format(m_DataFolder & "Icontemp_App_{0}.bin", m_rnd.Next)
            ' Any leftover file with the same name is removed first, so that an existing file is
            ' never taken for the new attachment.
            If File.Exists(saveFileName) = True Then
                File.Delete(saveFileName)
            End If


            myLogger.XmlLog("GetOpenapiAppIcon_App_In", Request)
            ' The icon arrives as an attachment, which this overload saves to saveFileName.
            ret = m_Req.Request("AppReqGetOpenapiAppIcon", Timeout, Port, Request, saveFileName, False)
            myLogger.XmlLog("GetOpenapiAppIcon_App_Out", ret)
            m_Response = ret

            myLogger.XmlLog("GetOpenapiAppIcon_App_AttachmentFile", ret)


            If CMessageUtility.IsAck(ret, m_MessageNamespace) = True Then

                ' The icon data is parsed from the saved file into app entry 0, the same entry
                ' checked above.
                If CMessageUtility.SetOpenapiIconData_App(ret, m_MessageNamespace, saveFileName, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0)) = False Then Return False
                log("AppReqGetOpenapiAppIcon", True)
            Else
                m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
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
            ' Cleanup runs on every exit path, including the early return for an unregistered
            ' icon, where the file was never created and File.Exists is simply False.
            If (Not saveFileName Is Nothing) AndAlso (Not "".Equals(saveFileName)) Then
                If File.Exists(saveFileName) = True Then
                    Try
                        ' A failure to delete the temporary file is ignored, so it cannot replace
                        ' the method's result.
                        File.Delete(saveFileName)
                    Catch ex As Exception
                    End Try
                End If
            End If
        End Try
    End Function


    ''' <summary>
    '''Read the setting information of external system collaboration function using AppReqGetOpenapiAppSetting_request, 
    '''and execute SetOpenapiAppGroupList.
    ''' </summary>
    ''' <returns>True:succeeded/False:failed</returns>
    Public Function GetOpenapiAppSetting_Group() As Boolean
        Dim ret As String
        Dim Request As String = String.Format("<AppReqGetOpenapiAppSetting>" &
                                               "<OperatorInfo>" &
                                               "<AuthKey>{0}</AuthKey>" &
                                               "</OperatorInfo>" &
                                               "<ApplicationList>Group</ApplicationList>" &
                                               "</AppReqGetOpenapiAppSetting>", m_AuthKey)
        Dim Timeout As Integer = 0
        Dim Port As Integer = 0
        Try

            myLogger.XmlLog("GetOpenapiAppSetting_Group", Request)
            ret = m_Req.Request("AppReqGetOpenapiAppSetting", Timeout, Port, Request)
            myLogger.XmlLog("GetOpenapiAppSetting_Group", ret)

            m_Response = ret

            If CMessageUtility.IsAck(ret, m_MessageNamespace) = True Then
                ' The group entries parsed here are the ones GetOpenapiAppIcon_GroupList walks
                ' through by position.
                If CMessageUtility.SetOpenapiAppGroupList(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList) = False Then Return False
                log("GetOpenapiAppSetting_Group", True)
            Else
                m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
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
    ''' アプリグループ一覧のアイコンを取得する
    ''' </summary>
    Public Function GetOpenapiAppIcon_GroupList() As Boolean
        ' Positions 0 through 5 are checked, six group slots in all.
        For i As Integer = 0 To 5
            Dim appGroup As COpenapiAppGroup = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(i)
            ' Empty slots are skipped, and only groups with a registered icon cause a request.
            If IsNothing(appGroup) = False Then
                ' アイコンを取得する
                If appGroup.IsIconRegistration Then
                    ' The group's own Index string is passed, not the loop position; the icon
                    ' reader turns it into a list position, and the first failure stops the
                    ' remaining groups.
                    If GetOpenapiAppIcon_Group(appGroup.Index) = False Then
                        Return False
                    End If
                End If
            End If
        Next

        ' True also results when no group has an icon, because then no request is sent.
        Return True
    End Function

    ''' <summary>
    ''' 指定Indexのアイコンを取得する
    ''' </summary>
    Public Function GetOpenapiAppIcon_Group(ByVal sIndex As String) As Boolean
        Dim ret As String
        ' The group icon request names one group by its Index inside OpenapiAppGroup.
        Dim Request As String = String.Format("<AppReqGetOpenapiAppIcon>" &
                                               "<OperatorInfo>" &
                                               "<AuthKey>{0}</AuthKey>" &
                                               "</OperatorInfo>" &
                                               "<ApplicationList>Group</ApplicationList>" &
                                               "<OpenapiAppGroup>" &
                                               "<Index>{1}</Index>" &
                                               "</OpenapiAppGroup>" &
                                               "</AppReqGetOpenapiAppIcon>", m_AuthKey, sIndex)

        Dim Timeout As Integer = 0
        Dim Port As Integer = 0
        Dim saveFileName As String = ""
        ' The conversion happens before the Try block, so an Index that is not a number throws to
        ' the caller instead of returning False.
        Dim iIndex As Integer = Convert.ToInt32(sIndex)
        Try
            ' The temporary file uses the same naming scheme as the app icon reader, with its own
            ' random suffix from m_rnd.
            saveFileName = String.Format(m_DataFolder & "Icontemp_App_{0}.bin", m_rnd.Next)
            If File.Exists(saveFileName) = True Then
                File.Delete(saveFileName)
            End If

            myLogger.XmlLog("GetOpenapiAppIcon_Group_In", Request)
            ret = m_Req.Request("AppReqGetOpenapiAppIcon", Timeout, Port, Request, saveFileName, False)
            myLogger.XmlLog("GetOpenapiAppIcon_Group_Out", ret)
            m_Response = ret
            If CMessageUtility.IsAck(ret, m_MessageNamespace) = True Then
                ' Group indexes start at 1, so Index 3 is stored in list position 2 (iIndex - 1).
                If CMessageUtility.SetOpenapiIconData_Group(ret, m_MessageNamespace, saveFileName, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(iIndex - 1)) = False Then Return False
                log("GetOpenapiAppIcon_Group", True)
            Else
                m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                GetOpenApiError()
                log("GetOpenapiAppIcon_Group", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            Return True

        Catch ex As Exception
            log("GetOpenapiAppIcon_Group", False)
            Return False
        Finally
            ' As in the app icon reader, the temporary attachment is deleted on every exit path
            ' and delete errors are ignored.
            If (Not saveFileName Is Nothing) AndAlso (Not "".Equals(saveFileName)) Then
                If File.Exists(saveFileName) = True Then
                    Try
                        File.Delete(saveFileName)
                    Catch ex As Exception
                    End Try
                End If
            End If
        End Try
    End Function

#End Region

End Class

End Namespace
