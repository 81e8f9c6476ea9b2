' Reads administrative, panel and application settings from a connected device over an XML
' request/reply protocol, and stores the parsed results under
' m_targetDevice.DeviceDataB02.DeviceAdminSetting. Most request methods follow the same path:
' build the request from m_AuthKey, log it, send it through m_Req.Request, keep the raw reply in
' m_Response, and test it with CMessageUtility.IsAck. An ack is parsed into the device data
' object; a fault is stored in m_Fault, GetOpenApiError is called, LastError is set and False is
' returned. GetAdminDataCommon runs many of these reads in a fixed order and stops at the first
' failure, while its overload only lists step names. Icon reads depend on lists filled by earlier
' setting reads, and GetWsdlInf caches the device's WSDL files in a per-device folder, falling
' back to a bundled zip.
Option Strict On

Imports System.IO
Imports System.Collections.Generic
Imports System.Collections.Specialized
Imports System.Xml
Imports System.Text.RegularExpressions

Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Namespace SdkLibV53.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region " Private Members "

#End Region

#Region " Protected Members "

#End Region

#Region " GetDevicePermanentSetting "

#Region " GetWeeklyTimerSetting "
        ''' <summary>
        ''' Requests the WeeklyTimer permanent-setting item with BackUp set to true and parses it
        ''' into PermanentSetting.WeeklyTimer. It returns True only when the reply is an ack and
        ''' SetWeeklyTimer succeeds; a parse failure returns False without touching LastError.
        ''' </summary>
        Public Function GetWeeklyTimerSetting() As Boolean

            Dim myFunctionName As String = "GetWeeklyTimerSetting"

            Dim requestItem As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                                      "<OperatorInfo>" & _
                                                      "<AuthKey>{0}</AuthKey>" & _
                                                      "</OperatorInfo>" & _
                                                      "<BackUp>true</BackUp>" & _
                                                      "<BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" & _
                                                      "<RequestItem>WeeklyTimer</RequestItem>" & _
                                                      "</AppReqGetDevicePermanentSetting>" _
                                                      , m_AuthKey _
                                                      )
            ' Both values are passed unchanged to m_Req.Request, as in every request method in
            ' this class.
            Dim openapiTimeout As Integer = 0
            Dim openapiRetryCount As Integer = 0

            Dim responseXml As String
            Try

                myLogger.XmlLog(myFunctionName & "_In", requestItem)
                responseXml = m_Req.Request("AppReqGetDevicePermanentSetting", openapiTimeout, openapiRetryCount, requestItem)
                myLogger.XmlLog(myFunctionName & "_Out", responseXml)

                ' m_Response holds only the latest raw reply; every request method overwrites it,
                ' so after a sequence it reflects the last call made.
                m_Response = responseXml

                ' Success is logged as soon as the ack is seen, before the reply is parsed, so the
                ' log can show success even when SetWeeklyTimer then fails.
                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) = True Then

                    log(myFunctionName, True)

                    'parse xml
                    If CMessageUtility.SetWeeklyTimer(responseXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer) = False Then
                        Return False
                    End If

                Else
                    '異常時Fault情報取得
                    m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                    ' The fault is stored in m_Fault before GetOpenApiError runs, the same order
                    ' used on every fault path in this class.
                    GetOpenApiError()

                    log(myFunctionName, False)
                    LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                    Return False
                End If

            Catch ex As Exception
                'エラー処理
                log(myFunctionName, False)
                ' The exception path logs failure and returns False but leaves LastError as it
                ' was, unlike the fault path above.
                Return False
            End Try
            Return True
        End Function

#End Region

#Region " GetWorkingDaySetting"
        ''' <summary>
        ''' Fetches working-day settings one month at a time for three consecutive years starting at
        ''' getWorkingDayStartYear. That makes 36 requests in all, and it stops at the first fault,
        ''' parse failure or exception.
        ''' </summary>
        Public Function GetWorkingDaySetting() As Boolean

            Dim myFunctionName As String = "GetWorkingDaySetting"

            'request target
            Dim requestItem As String = ""

            Dim openapiTimeout As Integer = 0
            Dim openapiRetryCount As Integer = 0

            Dim year As Integer
            Dim year_From As Integer = getWorkingDayStartYear()
            ' The loop bounds are inclusive, so a start year Y covers Y, Y+1 and Y+2; 3 years
            ' times 12 months gives 36 requests.
            Dim year_To As Integer = year_From + 2

            Dim responseXml As String
            Try

                'Working Day Setting
                'To maintain integrity of data clear the WorkingDaySettingList and create a new collection
                'Clearing the existing setting avoid duplicate if the data is fetched few times from the same connected device

                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList = Nothing
                ' Because the list is replaced before the loop, a failure partway through leaves
                ' it holding only the months parsed so far, not the data from an earlier call.
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWorkingDaySettingCollection()

                For year = year_From To year_To

                    Dim month As Integer
                    For month = 1 To 12

                        ' Year and month are written as plain integers, so March becomes
                        ' <Month>3</Month> with no zero padding.
                        requestItem = ""
                        requestItem = String.Format("<AppReqGetWorkingDaySetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Year>{1}</Year><Month>{2}</Month></AppReqGetWorkingDaySetting>", m_AuthKey, year.ToString, month.ToString)
                        myLogger.XmlLog(myFunctionName & "_In", requestItem)
                        responseXml = m_Req.Request("AppReqGetWorkingDaySetting", openapiTimeout, openapiRetryCount, requestItem)
                        myLogger.XmlLog(myFunctionName & "_Out", responseXml)

                        'Request()に渡したXML文字列はできる限り内容に変更
                        'を加えず、保持しておく事が望ましい
                        m_Response = responseXml

                        ' Each month's reply is parsed into the WorkingDaySetting parent object,
                        ' not the list itself; SetWorkingDaySetting is what adds to the fresh
                        ' list.
                        If CMessageUtility.IsAck(responseXml, m_MessageNamespace) = True Then

                            'parse xml
                            If CMessageUtility.SetWorkingDaySetting(responseXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting) = False Then
                                Return False
                            End If

                        Else
                            '異常時Fault情報取得
                            m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                            GetOpenApiError()

                            log(myFunctionName, False)
                            LastError = ESDKLIBERROR.GET_WORKINGDAY
                            Return False
                        End If

                    Next
                Next

                ' Success is logged only after all 36 months have been read and parsed.
                log(myFunctionName, True)

            Catch ex As Exception
                'エラー処理
                log(myFunctionName, False)
                ' Unlike GetWeeklyTimerSetting, the exception path here also sets LastError to
                ' GET_WORKINGDAY.
                LastError = ESDKLIBERROR.GET_WORKINGDAY
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' The start year comes from the local system date's year, so the 36-month window moves
        ''' forward when the calendar year changes.
        ''' </summary>
        Protected Function getWorkingDayStartYear() As Integer
            Return Today.Year
        End Function
#End Region

#End Region

#Region " CommonRoutine "
#Region " GetAdminDataCommon "
        ''' <summary>
        ''' Sends no requests; it only appends step names to appNameList in run order and then marks
        ''' admin data as read. The list is not the same as the steps run by the parameterless
        ''' overload: it adds icon, system, enable-function, box permanent and system-connection
        ''' steps, omits GetAbbrConfiguration, and adds GetDevicePermanentSetting_Fax both early and
        ''' near the end. appNameList must already exist, because it is only appended to.
        ''' </summary>
        Protected Function GetAdminDataCommon(ByRef appNameList As StringCollection) As Boolean

            appNameList.Add("GetSupportMessage")

            'システム状態を取得する前にファーム情報のGetを行っておく必要あり
            appNameList.Add("GetDeviceInfoDetail_FwVersion")

            appNameList.Add("GetDeviceInfo_SupportFunction")

            appNameList.Add("GetDeviceInfo_ExtensionFunction")
            appNameList.Add("GetDevicePermanentSetting_Fax")

            appNameList.Add("GetDevicePermanentSetting_NetworkFax")
            ' The IFax step is always listed here, whereas the executing overload runs it only
            ' when the device reports IFax support.
            appNameList.Add("GetDevicePermanentSetting_IFax")

            appNameList.Add("GetDeviceInfo_Option")
            appNameList.Add("GetDeviceInfoDetail_MarketArea")
            appNameList.Add("GetDeviceStatus")
            appNameList.Add("GetCounter")

            appNameList.Add("GetAdminPermanentSetting")

            appNameList.Add("GetSystemSetting")

            appNameList.Add("GetDeviceInfoDetail_System")

            'Enable/DisableFunctionSetting
            appNameList.Add("GetEnableFunctionInfo")
            appNameList.Add("GetEnableFunctionInfo2")

            appNameList.Add("GetDateTimeSetting")

            ''' Security関連
            appNameList.Add("GetDevicePermanentSetting_Security")
            appNameList.Add("GetOperationLevelSetting")
            ''' Box関連
            appNameList.Add("GetBoxConfiguration")

            ''' consumable関連
            appNameList.Add("GetConsumableList")

            ''' Copy関連
            appNameList.Add("GetCopyConfiguration")

            ''' Parts関連
            appNameList.Add("GetDevicePartsStatus")

            ''' パネルセッティング関連
            appNameList.Add("GetPanelSetting")

            ''アプリ関連 
            appNameList.Add("GetOpenapiAppSetting_App")
            ' Each icon step is listed right after the settings step for the same list, because
            ' the icon methods read entries that the settings methods fill.
            appNameList.Add("GetOpenapiAppIcon_App")
            appNameList.Add("GetOpenapiAppSetting_Group")
            appNameList.Add("GetOpenapiAppIcon_GroupList")

            appNameList.Add("GetOpenapiAppGroupAffiliation")

            '' トップメニュー
            appNameList.Add("GetPanelTopMenu")

            '' アプリケーションエントリリスト
            appNameList.Add("GetOpenapiApplicationEntryList")
            '' アドレス帳・記録メディア設定
            appNameList.Add("GetStorageInf")

            appNameList.Add("GetDevicePermanentSetting_Tsi")
            appNameList.Add("GetDevicePermanentSetting_ReferLicence")

            'ICカード認証機能の取得
            appNameList.Add("GetDevicePermanentSetting_AuthDevice")
            'ＦＡＸの取得
            appNameList.Add("GetDevicePermanentSetting_Fax")
            appNameList.Add("GetBoxPermanentSetting")
            appNameList.Add("GetDeviceInfoDetail_SystemConnection")

            ' The flag is set once the name list is built, even though no device data has been
            ' read at this point.
            m_IsReadedAdminSet = True
            Return True
        End Function

        ''' <summary>
        ''' Runs the admin-data reads directly in a fixed order and returns False at the first
        ''' failing step. Data from the steps that already succeeded stays in m_targetDevice, and
        ''' m_IsReadedAdminSet is left unchanged on failure. The icon steps, GetOpenapiAppIcon_App
        ''' and GetOpenapiAppIcon_GroupList, are not called here.
        ''' </summary>
        Protected Function GetAdminDataCommon() As Boolean

            'GetSupportMessage
            If Me.GetSupportMessage = False Then
                Return False
            End If

            'システム状態を取得する前にファーム情報のGetを行っておく必要あり
            If Me.GetDeviceInfoDetail_FwVersion = False Then
                Return False
            End If

            If Me.GetDeviceInfo_SupportFunction = False Then
                Return False
            End If

            If Me.GetAbbrConfiguration = False Then
                Return False
            End If

            If Me.GetDeviceInfo_ExtensionFunction = False Then
                Return False
            End If

            If Me.GetDevicePermanentSetting_NetworkFax = False Then
                Return False
            End If

            ' IsSupportIfax is read from DeviceDetailInfo.SupportFunction; when it is false, the
            ' IFax request is skipped instead of counted as a failure.
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax Then
                If Me.GetDevicePermanentSetting_IFax = False Then
                    Return False
                End If
            End If

            If Me.GetDeviceInfo_Option = False Then
                Return False
            End If

            If Me.GetDeviceInfoDetail_MarketArea = False Then
                Return False
            End If

            If Me.GetDeviceStatus = False Then
                Return False
            End If

            'COUNTER取得
            If Me.GetCounter = False Then
                Return False
            End If

            'AdminSettingの取得
            If Me.GetAdminPermanentSetting = False Then
                Return False
            End If

            'SystemSettingの取得
            If Me.GetSystemSetting = False Then
                Return False
            End If

            If Me.GetDateTimeSetting = False Then
                'エラー処理
                Return False
            End If

            If Me.GetDevicePermanentSetting_Security = False Then
                'エラー処理
                Return False
            End If

            If Me.GetOperationLevelSetting = False Then
                Return False
            End If

            ''' BOX関連
            If Me.GetBoxConfiguration = False Then
                Return False
            End If

            ''' Consumable関連
            If Me.GetConsumableList = False Then
                Return False
            End If

            '' Copy関連 
            If Me.GetCopyConfiguration = False Then
                Return False
            End If

            ''Parts関連
            If Me.GetDevicePartsStatus = False Then
                Return False
            End If

            ''パネル関連
            If Me.GetPanelSetting = False Then
                ' Panel settings are read before the app-setting and affiliation reads below,
                ' which write into sub-objects of the same Panel object.
                Return False
            End If

            ''アプリケーション関連　Start
            If Me.GetOpenapiAppSetting_App = False Then
                Return False
            End If

            ' The group list filled here is what GetOpenapiAppIcon_GroupList later walks.
            If Me.GetOpenapiAppSetting_Group = False Then
                Return False
            End If
            'アプリグループ所属情報取得
            If Me.GetOpenapiAppGroupAffiliation() = False Then
                Return False
            End If
            ''アプリケーション関連　End

            If Me.GetPanelTopMenu = False Then
                Return False
            End If

            'Openapi起動エントリリスト
            If Me.GetOpenapiApplicationEntryList = False Then
                Return False
            End If

            'アドレス帳・記録メディア設定
            If Me.GetStorageInf = False Then
                Return False
            End If

            If Me.GetDevicePermanentSetting_Tsi = False Then
                Return False
            End If

            If Me.GetDevicePermanentSetting_ReferLicence = False Then
                Return False
            End If

            'ICカード認証機能の取得
            If Me.GetDevicePermanentSetting_AuthDevice = False Then
                Return False
            End If

            'ＦＡＸの取得
            If Me.GetDevicePermanentSetting_Fax() = False Then
                Return False
            End If

            ' Reached only when every step above returned True.
            m_IsReadedAdminSet = True
            Return True
        End Function
#End Region

#End Region

#Region " GetDeviceInfo "

#Region "GetWsdlInf"
        ''' <summary>
        ''' 対象機の対応WSDLファイル群を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetWsdlInf() As Boolean

            ' Downloads the device's WSDL archive into WsdlCacheFolderPath\<address>\WSDL.zip and
            ' extracts it there. If the download fails or no file arrives, it extracts a bundled
            ' default zip chosen by SysObjectId instead. In both cases it then compresses
            ' m_LogFolder.
            Dim myFunctionName As String = "GetWsdlInf"

            Dim deviceAddress As String
            Dim blnRet As Boolean
            Dim requestItem As String = _
             String.Format("<AppReqGetWsdl>" & _
                     "<OperatorInfo>" & _
                     "<AuthKey>{0}</AuthKey>" & _
                     "</OperatorInfo>" & _
                     "<Version>" & _
                     "<Major>{1}</Major>" & _
                     "<Minor>{2}</Minor>" & _
                     "</Version>" & _
                     "<Type>All</Type>" & _
                     "</AppReqGetWsdl>" _
                     , m_AuthKey, m_OapVersion.Major, m_OapVersion.Minor)
            Dim openapiTimeout As Integer = 0
            Dim openapiRetryCount As Integer = 0

            Dim responseXml As String

            Dim wsdlFolderPath As String = ""
            Dim zipFilePath As String

            deviceAddress = m_DeviceManagementInfo.HostAddress
            ' Colons are not allowed in Windows folder names, so an address such as host:8080
            ' becomes host_8080 before it is used as the cache subfolder.
            If (deviceAddress.IndexOf(":") > -1) Then
                deviceAddress = Replace(deviceAddress, ":", "_")
            End If
            blnRet = True

            Try
                'Directory作成
                wsdlFolderPath = WsdlCacheFolderPath & "\" & deviceAddress
                ' The parent cache folder and the per-device subfolder are each created only when
                ' missing, so repeated calls reuse the same folder.
                If Directory.Exists(WsdlCacheFolderPath) = False Then
                    Directory.CreateDirectory(WsdlCacheFolderPath)
                End If

                If Directory.Exists(wsdlFolderPath) = False Then
                    Directory.CreateDirectory(wsdlFolderPath)
                End If

                'zip File取得
                zipFilePath = wsdlFolderPath & "\" & "WSDL.zip"
                myLogger.XmlLog(myFunctionName & "_In", requestItem)
                ' The reply's attachment is written to zipFilePath, which is checked for existence
                ' below.
                responseXml = m_Req.Request("AppReqGetWsdl", openapiTimeout, openapiRetryCount, requestItem, zipFilePath, False)
                myLogger.XmlLog(myFunctionName & "_Out", responseXml)

                'Requestに渡したXML文字列はできる限り内容に変更
                'を加えず、保持しておく事が望ましい
                m_Response = responseXml

                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) = True Then

                    ' An ack with no zip file on disk is treated the same as a fault, and the
                    ' bundled default is used.
                    If File.Exists(zipFilePath) = True Then
                        'Zip解凍
                        CZipUtility.ExtractZip(zipFilePath, wsdlFolderPath)
                        log(myFunctionName, True)
                    Else
                        blnRet = False
                    End If
                Else
                    '異常時Fault情報取得
                    m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetWsdl", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    ' LastError is set to GET_OPTION here, but the fallback below resets it to
                    ' NO_ERROR if a default zip exists.
                    blnRet = False
                End If

                'GetWsdlInfに失敗した場合は、デフォルトファイルを使用する
                If blnRet = False Then
                    Dim arrTargetOID As New ArrayList
                    arrTargetOID.AddRange(TargetSysOIDTable)
                    arrTargetOID.Sort()
                    If arrTargetOID.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                        zipFilePath = m_DataFolder & "\Define\MnvZsPh30Plugin\WSDL\wsdl_midevan.zip"
                    Else
                        zipFilePath = m_DataFolder & "\Define\MnvZsPh30Plugin\WSDL\wsdl_Mn2Zmlk.zip"
                    End If

                    ' When the chosen default zip is missing, the method fails with GET_OPTION and
                    ' skips log compression.
                    If File.Exists(zipFilePath) = True Then
                        log(myFunctionName, True)
                        ' Clearing LastError makes a successful fallback look to callers like a
                        ' normal success.
                        LastError = ESDKLIBERROR.NO_ERROR
                    Else
                        log("GetWsdl", False)
                        LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If
                    'Zip解凍
                    CZipUtility.ExtractZip(zipFilePath, wsdlFolderPath)
                End If


                ' The log folder is compressed on both the downloaded and the fallback path, but
                ' not after an early Return False or an exception.
                CZipUtility.CompressZip(m_LogFolder)
                Return True

            Catch ex As Exception
                'エラー処理
                Return False
            End Try

        End Function
#End Region

#End Region

#Region "GetDevicePermanentSetting"

#Region "GetPanelSetting"
        ''' <summary>
        ''' Requests the Panel permanent-setting item and parses it into PermanentSetting.Panel. A
        ''' fault sets LastError to GET_OPTION, the same code used by the application and icon reads
        ''' below.
        ''' </summary>
        Public Function GetPanelSetting() As Boolean

            Dim myFunctionName As String = "GetPanelSetting"

            Dim requestItem As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                                      "<OperatorInfo>" & _
                                                      "<AuthKey>{0}</AuthKey>" & _
                                                      "</OperatorInfo>" & _
                                                      "<RequestItem>Panel</RequestItem>" & _
                                                      "</AppReqGetDevicePermanentSetting>" _
                                                      , m_AuthKey _
                                                      )
            Dim openapiTimeout As Integer = 0
            Dim openapiRetryCount As Integer = 0

            Dim responseXml As String
            Try

                myLogger.XmlLog(myFunctionName & "_In", requestItem)
                responseXml = m_Req.Request("AppReqGetDevicePermanentSetting", openapiTimeout, openapiRetryCount, requestItem)
                myLogger.XmlLog(myFunctionName & "_Out", responseXml)
                'Requestに渡したXML文字列はできる限り内容に変更
                'を加えず、保持しておく事が望ましい
                m_Response = responseXml

                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) = True Then

                    'parse xml
                    If CMessageUtility.SetPanelSetting(responseXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel) = False Then
                        Return False
                    End If

                Else
                    '異常時Fault情報取得
                    m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                    GetOpenApiError()
                    log(myFunctionName, False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                ' Success is logged only after SetPanelSetting has parsed the reply.
                log(myFunctionName, True)

            Catch ex As Exception
                'エラー処理
                log(myFunctionName, False)
                Return False
            End Try

            Return True
        End Function
#End Region

#Region " OpenapiAppSeting_Application"
        ''' <summary>
        ''' Reads the application list, selected by ApplicationList set to App, into
        ''' Panel.OpenapiAppSetting.OpenapiAppList. GetOpenapiAppIcon_App depends on this list being
        ''' filled first.
        ''' </summary>
        Public Function GetOpenapiAppSetting_App() As Boolean
            Dim myFunctionName As String = "GetOpenapiAppSetting_App"
            Dim requestItem As String = String.Format("<AppReqGetOpenapiAppSetting>" & _
                                                      "<OperatorInfo>" & _
                                                      "<AuthKey>{0}</AuthKey>" & _
                                                      "</OperatorInfo>" & _
                                                      "<ApplicationList>App</ApplicationList>" & _
                                                      "</AppReqGetOpenapiAppSetting>" _
                                                      , m_AuthKey _
                                                      )
            Dim openapiTimeout As Integer = 0
            Dim openapiRetryCount As Integer = 0

            Dim responseXml As String
            Try

                myLogger.XmlLog(myFunctionName & "_In", requestItem)
                responseXml = m_Req.Request("AppReqGetOpenapiAppSetting", openapiTimeout, openapiRetryCount, requestItem)
                myLogger.XmlLog(myFunctionName & "_Out", responseXml)

                'Requestに渡したXML文字列はできる限り内容に変更
                'を加えず、保持しておく事が望ましい
                m_Response = responseXml

                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) = True Then
                    'parse xml
                    If CMessageUtility.SetOpenapiAppList(responseXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList) = False Then
                        Return False
                    End If

                Else
                    '異常時Fault情報取得
                    m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                    GetOpenApiError()
                    log(myFunctionName, False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False

                End If
                log(myFunctionName, True)

            Catch ex As Exception
                'エラー処理
                log(myFunctionName, False)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Downloads the icon attachment for the first entry of OpenapiAppList into a temporary
        ''' file, lets SetOpenapiIconData_App load it into that entry, and always removes the file
        ''' afterwards. Only entry 0 is checked and filled.
        ''' </summary>
        Public Function GetOpenapiAppIcon_App() As Boolean

            Dim myFunctionName As String = "GetOpenapiAppIcon_App"

            Dim requestItem As String = String.Format("<AppReqGetOpenapiAppIcon>" & _
                                                      "<OperatorInfo>" & _
                                                      "<AuthKey>{0}</AuthKey>" & _
                                                      "</OperatorInfo>" & _
                                                      "<ApplicationList>App</ApplicationList>" & _
                                                      "</AppReqGetOpenapiAppIcon>" _
                                                      , m_AuthKey _
                                                      )

            Dim openapiTimeout As Integer = 0
            Dim openapiRetryCount As Integer = 0
            Dim zipFilePath As String = String.Empty 'Zip File Full Path

            Dim responseXml As String
            Try

                'AppIconが登録されていない時は取得しない
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList.Item(0).IsIconRegistration = False Then
                    'no icon
                    Return True
                End If

                ' m_DataFolder is joined without a separator, so it must end with one for the file
                ' to land inside it; a random value of 12345 gives m_DataFolder &
                ' "Icontemp_App_12345.bin". Any stale file with the same name is deleted first.
                zipFilePath = String.Format(m_DataFolder & "Icontemp_App_{0}.bin", m_rnd.Next())
                If File.Exists(zipFilePath) = True Then
                    File.Delete(zipFilePath)
                End If

                myLogger.XmlLog(myFunctionName & "_In", requestItem)
                responseXml = m_Req.Request("AppReqGetOpenapiAppIcon", openapiTimeout, openapiRetryCount, requestItem, zipFilePath, False)
                myLogger.XmlLog(myFunctionName & "_Out", responseXml)

                'Requestに渡したXML文字列はできる限り内容に変更
                'を加えず、保持しておく事が望ましい
                m_Response = responseXml


                ' The reply is logged a second time under an _AttachmentFile tag, in addition to
                ' the _Out entry.
                myLogger.XmlLog(myFunctionName & "_AttachmentFile", responseXml)

                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) = True Then
                    ' SetOpenapiIconData_App reads the downloaded attachment from zipFilePath, so
                    ' the file must still exist at this point; it is deleted only in Finally.
                    If CMessageUtility.SetOpenapiIconData_App(responseXml, m_MessageNamespace, zipFilePath, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0)) = False Then
                        Return False
                    End If
                    log("AppReqGetOpenapiAppIcon", True)

                Else
                    '異常時Fault情報取得
                    m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                    GetOpenApiError()
                    log("AppReqGetOpenapiAppIcon", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False

                End If

            Catch ex As Exception
                'エラー処理
                log("AppReqGetOpenapiAppIcon", False)
                ' On an exception, the Finally block below still runs and removes any temporary
                ' file that was created.
                Return False
            Finally
                'zip Removeはここで
                If zipFilePath IsNot Nothing AndAlso Not "".Equals(zipFilePath) Then
                    ' Finally runs on every exit, including the early returns. The no-icon return
                    ' happens before zipFilePath is assigned, so it is still empty and nothing is
                    ' deleted. Delete errors are swallowed so that cleanup never changes the
                    ' result.
                    If File.Exists(zipFilePath) Then
                        Try
                            File.Delete(zipFilePath)
                        Catch ex As Exception
                            'Do Not Handle At All
                        End Try
                    End If
                End If
            End Try

            Return True
        End Function

#End Region

#Region "OpenapiAppSeting_Group"
        ''' <summary>
        ''' Reads the application-group list, selected by ApplicationList set to Group, into
        ''' OpenapiAppGroupList. Request and reply are logged under the same name, without the _In
        ''' and _Out suffixes used elsewhere.
        ''' </summary>
        Public Function GetOpenapiAppSetting_Group() As Boolean

            Dim myFunctionName As String = "GetOpenapiAppSetting_Group"
            Dim requestItem As String = String.Format("<AppReqGetOpenapiAppSetting>" & _
                                                      "<OperatorInfo>" & _
                                                      "<AuthKey>{0}</AuthKey>" & _
                                                      "</OperatorInfo>" & _
                                                      "<ApplicationList>Group</ApplicationList>" & _
                                                      "</AppReqGetOpenapiAppSetting>" _
                                                      , m_AuthKey _
                                                      )
            Dim openapiTimeout As Integer = 0
            Dim openapiRetryCount As Integer = 0

            Dim responseXml As String
            Try


                myLogger.XmlLog(myFunctionName, requestItem)
                responseXml = m_Req.Request("AppReqGetOpenapiAppSetting", openapiTimeout, openapiRetryCount, requestItem)
                myLogger.XmlLog(myFunctionName, responseXml)
                'Requestに渡したXML文字列はできる限り内容に変更
                'を加えず、保持しておく事が望ましい
                m_Response = responseXml

                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) = True Then
                    'parse xml
                    If CMessageUtility.SetOpenapiAppGroupList(responseXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList) = False Then
                        Return False
                    End If

                Else
                    '異常時Fault情報取得
                    m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                    GetOpenApiError()
                    log(myFunctionName, False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False

                End If
                log(myFunctionName, True)

            Catch ex As Exception
                'エラー処理
                log(myFunctionName, False)
                Return False
            End Try
            ' Returns True only when the reply was an ack and SetOpenapiAppGroupList succeeded.
            Return True
        End Function


        ''' <summary>
        ''' Checks list positions 0 through 5, which is six groups, and fetches an icon for each
        ''' group that exists and has an icon registered. It passes the group's own Index string,
        ''' not the loop position, and stops at the first failed fetch.
        ''' </summary>
        Public Function GetOpenapiAppIcon_GroupList() As Boolean
            For i As Integer = 0 To 5
                Dim appGroup As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList.Item(i)
                If appGroup IsNot Nothing AndAlso appGroup.IsIconRegistration Then

                    'No Icon,No Choise Please
                    If GetOpenapiAppIcon_Group(appGroup.Index) = False Then
                        Return False
                    End If
                End If
            Next i
            Return True
        End Function

        ''' <summary>
        ''' Fetches one group's icon by its Index and stores it in the group list entry at position
        ''' Index minus one, using a temporary file that Finally always removes.
        ''' </summary>
        Public Function GetOpenapiAppIcon_Group(ByVal sIndex As String) As Boolean
            Dim myFunctionName As String = "GetOpenapiAppIcon_Group"

            Dim requestItem As String = String.Format("<AppReqGetOpenapiAppIcon>" & _
                          "<OperatorInfo>" & _
                          "<AuthKey>{0}</AuthKey>" & _
                          "</OperatorInfo>" & _
                          "<ApplicationList>Group</ApplicationList>" & _
                          "<OpenapiAppGroup>" & _
                          "<Index>{1}</Index>" & _
                          "</OpenapiAppGroup>" & _
                          "</AppReqGetOpenapiAppIcon>" _
                          , m_AuthKey, sIndex _
                          )
            Dim openapiTimeout As Integer = 0
            Dim openapiRetryCount As Integer = 0
            Dim iGroupIndex As Integer
            Dim zipFilePath As String = "" 'Zip File Full Path
            ' The index is treated as one-based: "3" selects OpenapiAppGroupList(2). Because this
            ' conversion runs before the Try, a non-numeric index throws to the caller instead of
            ' returning False.
            iGroupIndex = Convert.ToInt32(sIndex)

            Dim responseXml As String
            Try


                ' Uses the same temporary-name pattern as the application icon, with a fresh
                ' random number each call, so one call's leftovers are not reused.
                zipFilePath = String.Format(m_DataFolder & "Icontemp_App_{0}.bin", m_rnd.Next())
                If File.Exists(zipFilePath) = True Then
                    File.Delete(zipFilePath)
                End If
                myLogger.XmlLog(myFunctionName & "_In", requestItem)
                responseXml = m_Req.Request("AppReqGetOpenapiAppIcon", openapiTimeout, openapiRetryCount, requestItem, zipFilePath, False)
                myLogger.XmlLog(myFunctionName & "_Out", responseXml)

                'Requestに渡したXML文字列はできる限り内容に変更
                'を加えず、保持しておく事が望ましい
                m_Response = responseXml

                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) = True Then

                    ' The entry is chosen by the converted one-based index, so group Index 1 maps
                    ' to list entry 0.
                    If CMessageUtility.SetOpenapiIconData_Group(responseXml, m_MessageNamespace, zipFilePath, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(iGroupIndex - 1)) = False Then
                        Return False
                    End If

                    log(myFunctionName, True)

                Else
                    '異常時Fault情報取得
                    m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                    GetOpenApiError()
                    log(myFunctionName, False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False

                End If

            Catch ex As Exception
                'エラー処理
                log(myFunctionName, False)
                Return False
            Finally
                'zip Removeはここで
                If zipFilePath IsNot Nothing AndAlso Not "".Equals(zipFilePath) Then
                    ' As in GetOpenapiAppIcon_App, the temporary file is removed on every exit,
                    ' and delete errors are ignored.
                    If File.Exists(zipFilePath) Then
                        Try
                            File.Delete(zipFilePath)
                        Catch ex As Exception
                            'Do Not Handle At All
                        End Try
                    End If
                End If
            End Try

            Return True
        End Function

        'アプリグループ所属情報を取得する
        Public Function GetOpenapiAppGroupAffiliation() As Boolean

            ' Reads which applications belong to which groups into Panel.GroupAffiliationAppList.
            ' GetAdminDataCommon runs it right after the group list has been read.
            Dim myFunctionName As String = "GetOpenapiAppGroupAffiliation"
            Dim requestItem As String = String.Format("<AppReqGetOpenapiAppGroupAffiliation>" & _
                                                      "<OperatorInfo>" & _
                                                      "<AuthKey>{0}</AuthKey>" & _
                                                      "</OperatorInfo>" & _
                                                      "</AppReqGetOpenapiAppGroupAffiliation>" _
                                                      , m_AuthKey _
                                                      )
            Dim openapiTimeout As Integer = 0
            Dim openapiRetryCount As Integer = 0

            Dim responseXml As String
            Try


                myLogger.XmlLog("GetOpenapiAppGroupAffiliation", requestItem)
                responseXml = m_Req.Request("AppReqGetOpenapiAppGroupAffiliation", openapiTimeout, openapiRetryCount, requestItem)
                myLogger.XmlLog("GetOpenapiAppGroupAffiliation", responseXml)
                'Requestに渡したXML文字列はできる限り内容に変更
                'を加えず、保持しておく事が望ましい
                m_Response = responseXml

                ' An ack is parsed by SetGroupAffiliationAppList; a parse failure returns False
                ' without logging or setting LastError.
                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) = True Then
                    'parse xml
                    If CMessageUtility.SetGroupAffiliationAppList(responseXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList) = False Then
                        Return False
                    End If

                Else
                    '異常時Fault情報取得
                    m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                    GetOpenApiError()
                    log(myFunctionName, False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False

                End If
                ' Success is logged only after the affiliation list has been parsed.
                log(myFunctionName, True)

            Catch ex As Exception
                'エラー処理
                log(myFunctionName, False)
                Return False
            End Try
            Return True
        End Function

#End Region


#End Region

    End Class

End Namespace
