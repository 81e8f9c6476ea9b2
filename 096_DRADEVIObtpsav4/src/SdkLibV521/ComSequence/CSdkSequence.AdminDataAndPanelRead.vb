' Reads administrator, panel and application settings from a device through XML request/response
' messages and stores the parsed values in the data tree under m_targetDevice. Each Get method
' builds a request that carries m_AuthKey, logs it, sends it through m_Req.Request, logs the reply
' and keeps it in m_Response. An acknowledged reply goes to a CMessageUtility parser. A rejected
' one stores the fault, converts it with GetOpenApiError and sets LastError. GetAdminDataCommon
' either runs the reads in a fixed order and stops at the first failure, or only queues their
' names. The icon reads depend on the lists filled by the earlier setting reads.
Imports System.Collections.Specialized
Imports System.IO
Imports System.Management
Imports System.Net.Sockets
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV521.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "データ取得処理"
        ''' <summary>
        ''' Reads working-day settings one month at a time for three consecutive years, starting at
        ''' getWorkingDayStartYear. That makes 36 requests, and the method returns True only if
        ''' every month is acknowledged and parsed.
        ''' </summary>
        Public Function GetWorkingDaySetting() As Boolean
            Dim yearEndTemp As Integer
            Dim returnValue As Boolean
            Dim resMsg As String
            Dim request As String = "" '直近3年間の稼働日設定
            Dim timeOutCnt As Integer = 0
            Dim cacheCnt As Integer = 0
            Dim yearStartTemp As Integer = getWorkingDayStartYear()
            ' The end year is inclusive: a start year Y gives Y + 3 - 1 = Y + 2, so the loops
            ' cover Y, Y+1 and Y+2.
            yearEndTemp = yearStartTemp + 3 - 1
            Try
                '一旦リストをクリア
                Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList = Nothing
                '再生成
                Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList = New CWorkingDaySettingCollection()
                ' The list was replaced with an empty collection just before this loop. After an
                ' early exit it therefore holds only the months parsed before the failing one.
                For setYear As Integer = (yearStartTemp) To yearEndTemp
                    For setMonth As Integer = 1 To 12
                        request = ""
                        ' Year and month are sent as plain integer text with no padding, so March
                        ' goes out as "3".
                        request = String.Format("<AppReqGetWorkingDaySetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Year>{1}</Year><Month>{2}</Month></AppReqGetWorkingDaySetting>", Me.m_AuthKey, setYear.ToString, setMonth.ToString)
                        '要求メッセージのログ出力
                        Me.myLogger.XmlLog("GetWorkingDaySetting_In", request)
                        resMsg = Me.m_Req.Request("AppReqGetWorkingDaySetting", timeOutCnt, cacheCnt, request)
                        '応答メッセージのログ出力
                        Me.myLogger.XmlLog("GetWorkingDaySetting_Out", resMsg)

                        '応答データ保持
                        Me.m_Response = resMsg

                        ' The parser gets the whole WorkingDaySetting object, and each reply adds
                        ' its month to the collection created above.
                        If CMessageUtility.IsAck(resMsg, Me.m_MessageNamespace) Then
                            ' If parsing fails, the method returns False at once, with no log
                            ' entry and no change to LastError.
                            If Not CMessageUtility.SetWorkingDaySetting(resMsg, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting) Then
                                Return False
                            End If
                        Else
                            '失敗時

                            'faultメッセージがあったら取得
                            Me.m_Fault = CMessageUtility.GetFault(resMsg, Me.m_MessageNamespace)
                            '###################################################
                            'エラーコードを変換する
                            Me.GetOpenApiError()
                            '###################################################

                            Call log("GetWorkingDaySetting", False)
                            ' A rejected month ends both loops, so the later months are never
                            ' requested.
                            Me.LastError = ESDKLIBERROR.GET_WORKINGDAY
                            returnValue = False
                            Return returnValue
                        End If
                    Next
                Next

                ' Reached only after all 36 months were acknowledged and parsed.
                log("GetWorkingDaySetting", True)
                returnValue = True
            Catch ex As Exception
                '失敗時
                log("GetWorkingDaySetting", False)
                ' Exceptions end up here, for example a Nothing in the device data chain.
                ' LastError becomes GET_WORKINGDAY, but m_Fault is not read and GetOpenApiError is
                ' not called.
                Me.LastError = ESDKLIBERROR.GET_WORKINGDAY
                returnValue = False
            End Try

            Return returnValue
        End Function
        ''' <summary>
        ''' Returns the current year from the local clock. GetWorkingDaySetting uses it as the first
        ''' of its three years.
        ''' </summary>
        Protected Function getWorkingDayStartYear() As Integer
            Return Today.Year
        End Function
        ''' <summary>
        ''' １つのスレッドにて複数の処理を実行をする為の処理受付部
        ''' </summary>
        ''' <param name="appNameList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetAdminDataCommon(ByRef appNameList As StringCollection) As Boolean
            ' Only appends method names in a fixed order; no request is sent here and the result
            ' is always True. Compared with the parameterless overload, the list also holds the
            ' icon reads, GetEnableFunctionInfo, GetEnableFunctionInfo2, GetBoxPermanentSetting
            ' and GetDeviceInfoDetail_SystemConnection. It leaves out GetAbbrConfiguration and
            ' lists the IFax read without the support check.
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
            appNameList.Add("GetDevicePermanentSetting_Fax")
            appNameList.Add("GetBoxPermanentSetting")
            appNameList.Add("GetDeviceInfoDetail_SystemConnection")
            ' The flag is set as soon as the names are queued, before any of the queued reads has
            ' run.
            Me.m_IsReadedAdminSet = True
            Return True
        End Function
        ''' <summary>
        ''' Runs the reads one after another on the calling thread and returns False at the first
        ''' one that fails. The reads that already ran keep their results, and m_IsReadedAdminSet
        ''' stays unchanged unless every call succeeds.
        ''' </summary>
        Protected Function GetAdminDataCommon() As Boolean
            If GetSupportMessage() = False Then Return False
            If GetDeviceInfoDetail_FwVersion() = False Then Return False
            If GetDeviceInfo_SupportFunction() = False Then Return False
            If GetAbbrConfiguration() = False Then Return False
            If GetDeviceInfo_ExtensionFunction() = False Then Return False
            If GetDevicePermanentSetting_NetworkFax() = False Then Return False
            ' IsSupportIfax comes from data filled in by GetDeviceInfo_SupportFunction earlier in
            ' this sequence, so that call must stay before this check. On a device without IFax
            ' the IFax read is skipped and does not count as a failure.
            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax Then
                If GetDevicePermanentSetting_IFax() = False Then Return False
            End If
            If GetDeviceInfo_Option() = False Then Return False
            If GetDeviceInfoDetail_MarketArea() = False Then Return False
            If GetDeviceStatus() = False Then Return False
            If GetCounter() = False Then Return False
            If GetAdminPermanentSetting() = False Then Return False
            If GetSystemSetting() = False Then Return False
            If GetDateTimeSetting() = False Then Return False
            If GetDevicePermanentSetting_Security() = False Then Return False
            If GetOperationLevelSetting() = False Then Return False
            If GetBoxConfiguration() = False Then Return False
            If GetConsumableList() = False Then Return False
            If GetCopyConfiguration() = False Then Return False
            If GetDevicePartsStatus() = False Then Return False
            If GetPanelSetting() = False Then Return False
            If GetOpenapiAppSetting_App() = False Then Return False
            If GetOpenapiAppSetting_Group() = False Then Return False
            If GetOpenapiAppGroupAffiliation() = False Then Return False
            If GetPanelTopMenu() = False Then Return False
            If GetOpenapiApplicationEntryList() = False Then Return False
            If GetStorageInf() = False Then Return False
            If GetDevicePermanentSetting_Tsi() = False Then Return False
            If GetDevicePermanentSetting_ReferLicence() = False Then Return False
            If GetDevicePermanentSetting_AuthDevice() = False Then Return False
            If GetDevicePermanentSetting_Fax() = False Then Return False
            ' Set only on the path where every read above returned True.
            Me.m_IsReadedAdminSet = True
            Return True
        End Function

        ''' <summary>
        ''' wsdlの取得処理を行います
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetWsdlInf() As Boolean
            ' Downloads the WSDL archive for the device into a per-host cache folder and extracts
            ' it there. If the download is rejected or produces no file, it falls back to one of
            ' two archives bundled under m_DataFolder. It returns True when either source could be
            ' extracted.
            Dim isSuccess As Boolean
            Dim hostName As String
            Dim returnValue As Boolean
            Dim timeOutCnt As Integer
            Dim cacheCnt As Integer
            Dim wsdlFolder As String
            ' Asks for every WSDL type of the protocol version held in m_OapVersion.
            Dim request As String = String.Format("<AppReqGetWsdl><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Version><Major>{1}</Major><Minor>{2}</Minor></Version><Type>All</Type></AppReqGetWsdl>", Me.m_AuthKey, Me.m_OapVersion.Major, Me.m_OapVersion.Minor)
            timeOutCnt = 0
            cacheCnt = 0
            wsdlFolder = ""
            hostName = Me.m_DeviceManagementInfo.HostAddress
            ' A colon cannot appear in a Windows folder name, so each one becomes an underscore;
            ' for example "host:8080" becomes "host_8080".
            If hostName.IndexOf(":") > -1 Then
                hostName = Replace(hostName, ":", "_")
            End If
            isSuccess = True
            Try
                wsdlFolder = Me.WsdlCacheFolderPath & "\" & hostName
                ' Creates the cache root first and then the per-host subfolder, so the archive
                ' path below always has an existing parent folder.
                If Not Directory.Exists(Me.WsdlCacheFolderPath) Then
                    Directory.CreateDirectory(Me.WsdlCacheFolderPath)
                End If
                If Not Directory.Exists(wsdlFolder) Then
                    Directory.CreateDirectory(wsdlFolder)
                End If
                Dim resMsg As String
                ' The Request overload used below is given this path, and the code then checks for
                ' an archive at this path.
                Dim zipPath As String = wsdlFolder & "\WSDL.zip"

                '要求メッセージのログ出力
                Me.myLogger.XmlLog("GetWsdlInf_In", request)

                '応答メッセージの取得
                resMsg = Me.m_Req.Request("AppReqGetWsdl", timeOutCnt, cacheCnt, request, zipPath, False)

                '応答メッセージのログ出力
                Me.myLogger.XmlLog("GetWsdlInf_Out", resMsg)

                '応答データ保持
                Me.m_Response = resMsg

                ' An acknowledgement alone is not enough: without the archive file on disk the
                ' method still moves to the fallback.
                If CMessageUtility.IsAck(resMsg, Me.m_MessageNamespace) Then
                    If File.Exists(zipPath) Then
                        CZipUtility.ExtractZip(zipPath, wsdlFolder)
                        Call log("GetWsdlInf", True)
                    Else
                        ' Here no fault is read and LastError is not touched.
                        isSuccess = False
                    End If
                Else
                    '失敗時
                    'faultメッセージがあったら取得
                    Me.m_Fault = CMessageUtility.GetFault(resMsg, Me.m_MessageNamespace)
                    '###################################################
                    'エラーコードを変換する
                    Me.GetOpenApiError()
                    '###################################################

                    Call log("GetWsdl", False)
                    ' This failure also only switches to the fallback. If a bundled archive is
                    ' found, the method returns True while m_Fault and LastError keep the values
                    ' from the rejected request.
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    isSuccess = False
                End If

                ' Chooses between the two bundled archives by the device's SysObjectId.
                If Not isSuccess Then
                    Dim oidList As New ArrayList()
                    oidList.AddRange(TargetSysOIDTable)
                    oidList.Sort()
                    ' The last two characters of the SysObjectId are cut off before the lookup;
                    ' for example "x.y.z.7" becomes "x.y.z", which is then looked up in
                    ' TargetSysOIDTable. Sorting the list does not change the outcome of Contains.
                    ' A SysObjectId shorter than two characters makes Substring throw, and the
                    ' Catch below returns False.
                    If oidList.Contains(Me.m_DeviceManagementInfo.SysObjectId.Substring(0, Me.m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                        zipPath = Me.m_DataFolder & "\Define\BrateRix\WSDL\wsdl_midevan.zip"
                    Else
                        zipPath = Me.m_DataFolder & "\Define\BrateRix\WSDL\wsdl_Mn2Zmlk.zip"
                    End If
                    ' A missing bundled archive is the only fallback case that returns False with
                    ' LastError set.
                    If File.Exists(zipPath) Then
                        Call log("GetWsdlInf", True)
                    Else
                        Call log("GetWsdl", False)
                        Me.LastError = ESDKLIBERROR.GET_OPTION
                        returnValue = False
                        Return returnValue
                    End If
                    ' Extracts the bundled archive into the same per-host folder that a successful
                    ' download would use.
                    CZipUtility.ExtractZip(zipPath, wsdlFolder)
                End If
                ' Runs on both the download path and the fallback path, just before the method
                ' returns True.
                CZipUtility.CompressZip(Me.m_LogFolder)
                returnValue = True
            Catch ex As Exception
                ' Exceptions from folder creation, the request or zip handling return False with
                ' no log entry and no change to LastError.
                returnValue = False
            End Try

            Return returnValue
        End Function
#End Region


#Region "値設定・取得API"
#Region "パネル設定"

        ''' <summary>
        ''' データ取得処理
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPanelSetting() As Boolean
            'Requestの生成
            Dim request As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Panel</RequestItem></AppReqGetDevicePermanentSetting>", Me.m_AuthKey)
            ' The request reads the permanent setting item "Panel" from the device.
            Dim resMsg As String
            Dim timeOutCnt As Integer = 0
            Dim cacheCnt As Integer = 0
            Try

                '要求メッセージのログ出力
                Me.myLogger.XmlLog("GetPanelSetting_In", request)

                '応答メッセージの取得
                resMsg = Me.m_Req.Request("AppReqGetDevicePermanentSetting", timeOutCnt, cacheCnt, request)

                '応答メッセージのログ出力
                Me.myLogger.XmlLog("GetPanelSetting_Out", resMsg)

                '応答データ保持
                Me.m_Response = resMsg

                ' Parses the acknowledged reply into the Panel object. The OpenAPI and top-menu
                ' lists read later sit under the same Panel object.
                If CMessageUtility.IsAck(resMsg, Me.m_MessageNamespace) Then
                    ' A parse failure returns False with no log entry and no change to LastError.
                    If Not CMessageUtility.SetPanelSetting(resMsg, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel) Then
                        Return False
                    End If

                    Call log("GetPanelSetting", True)

                Else
                    '失敗時

                    'faultメッセージがあったら取得
                    Me.m_Fault = CMessageUtility.GetFault(resMsg, Me.m_MessageNamespace)
                    '###################################################
                    'エラーコードを変換する
                    Me.GetOpenApiError()
                    '###################################################

                    Call log("GetPanelSetting", False)
                    ' A rejected reply sets GET_OPTION, the same code the other reads in this
                    ' region use.
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                '失敗時
                Call log("GetPanelSetting", False)
                ' The exception path logs the failure but leaves LastError unchanged.
                Return False
            End Try

        End Function

#End Region


        ''' <summary>
        ''' Reads the application-level OpenAPI settings, selected by ApplicationList "App".
        ''' </summary>
        Public Function GetOpenapiAppSetting_App() As Boolean

            Dim request As String = String.Format("<AppReqGetOpenapiAppSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ApplicationList>App</ApplicationList></AppReqGetOpenapiAppSetting>", Me.m_AuthKey)
            Dim resMsg As String
            Dim timeOutCnt As Integer = 0
            Dim cacheCnt As Integer = 0
            Try


                '要求メッセージのログ出力
                Me.myLogger.XmlLog("GetOpenapiAppSetting_App_In", request)

                '応答メッセージの取得
                resMsg = Me.m_Req.Request("AppReqGetOpenapiAppSetting", timeOutCnt, cacheCnt, request)

                '応答メッセージのログ出力
                Me.myLogger.XmlLog("GetOpenapiAppSetting_App_Out", resMsg)

                '応答データ保持
                Me.m_Response = resMsg

                If CMessageUtility.IsAck(resMsg, Me.m_MessageNamespace) Then

                    ' Fills OpenapiAppList. GetOpenapiAppIcon_App reads entry 0 of this list, so
                    ' this method must run before it.
                    If Not CMessageUtility.SetOpenapiAppList(resMsg, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList) Then
                        Return False
                    End If
                    Call log("GetOpenapiAppSetting_App", True)


                Else
                    '失敗時
                    'faultメッセージがあったら取得
                    Me.m_Fault = CMessageUtility.GetFault(resMsg, Me.m_MessageNamespace)
                    '###################################################
                    'エラーコードを変換する
                    Me.GetOpenApiError()
                    '###################################################

                    Call log("GetOpenapiAppSetting_App", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                Call log("GetOpenapiAppSetting_App", False)
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Downloads the icon of the first application entry into a temporary file, hands that file
        ''' to the icon parser, and deletes the file again in the Finally block.
        ''' </summary>
        Public Function GetOpenapiAppIcon_App() As Boolean

            Dim request As String = String.Format("<AppReqGetOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ApplicationList>App</ApplicationList></AppReqGetOpenapiAppIcon>", Me.m_AuthKey)
            Dim resMsg As String
            Dim timeOutCnt As Integer = 0
            Dim cacheCnt As Integer = 0
            Dim localPath As String = String.Empty

            Try
                ' Relies on GetOpenapiAppSetting_App having filled the list. If entry 0 has no
                ' icon registered, the method returns True without sending a request. If the list
                ' has no entry 0, the Catch below returns False.
                If Not Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration Then
                    Return True
                End If

                ' The random number makes the temporary name different on each call. The delete
                ' below clears any leftover file that happens to have the same name.
                localPath = String.Format(Me.m_DataFolder + "Icontemp_App_{0}.bin", m_rnd.Next())

                If System.IO.File.Exists(localPath) Then
                    System.IO.File.Delete(localPath)
                End If
                '要求メッセージのログ出力
                Me.myLogger.XmlLog("GetOpenapiAppIcon_App_In", request)

                '応答メッセージの取得
                resMsg = Me.m_Req.Request("AppReqGetOpenapiAppIcon", timeOutCnt, cacheCnt, request, localPath, False)

                '応答メッセージのログ出力
                Me.myLogger.XmlLog("GetOpenapiAppIcon_App_Out", resMsg)

                '応答データ保持
                Me.m_Response = resMsg
                ' Logs the reply text once more under an attachment tag; the downloaded file
                ' itself is not logged.
                Me.myLogger.XmlLog("GetOpenapiAppIcon_App_AttachmentFile", resMsg)

                If CMessageUtility.IsAck(resMsg, Me.m_MessageNamespace) Then

                    ' The parser receives the downloaded file path together with list entry 0, so
                    ' it reads the file before the Finally block deletes it.
                    If Not CMessageUtility.SetOpenapiIconData_App(resMsg, Me.m_MessageNamespace, localPath, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0)) Then
                        Return False
                    End If

                    Call log("AppReqGetOpenapiAppIcon", True)

                Else
                    '失敗時
                    'faultメッセージがあったら取得
                    Me.m_Fault = CMessageUtility.GetFault(resMsg, Me.m_MessageNamespace)
                    '###################################################
                    'エラーコードを変換する
                    Me.GetOpenApiError()
                    '###################################################

                    Call log("AppReqGetOpenapiAppIcon", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                '失敗時
                Call log("AppReqGetOpenapiAppIcon", False)
                Return False
            Finally
                ' Finally runs after every Return, including the early Return True when no icon is
                ' registered; at that point localPath is still empty, which is why it is checked
                ' first. Errors during deletion are swallowed so they cannot change the result.
                If localPath IsNot Nothing AndAlso Not "".Equals(localPath) Then
                    If System.IO.File.Exists(localPath) Then
                        Try
                            System.IO.File.Delete(localPath)
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End Try

        End Function

        ''' <summary>
        ''' Reads the group-level OpenAPI settings, selected by ApplicationList "Group", the same
        ''' way the App variant reads application settings.
        ''' </summary>
        Public Function GetOpenapiAppSetting_Group() As Boolean

            Dim request As String = String.Format("<AppReqGetOpenapiAppSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ApplicationList>Group</ApplicationList></AppReqGetOpenapiAppSetting>", Me.m_AuthKey)
            Dim resMsg As String
            Dim timeOutCnt As Integer = 0
            Dim cacheCnt As Integer = 0
            Try

                '要求メッセージのログ出力
                Me.myLogger.XmlLog("GetOpenapiAppSetting_Group", request)

                '応答メッセージの取得
                resMsg = Me.m_Req.Request("AppReqGetOpenapiAppSetting", timeOutCnt, cacheCnt, request)

                '応答メッセージのログ出力
                Me.myLogger.XmlLog("GetOpenapiAppSetting_Group", resMsg)

                '応答データ保持
                Me.m_Response = resMsg
                If CMessageUtility.IsAck(resMsg, Me.m_MessageNamespace) Then

                    ' Fills OpenapiAppGroupList, which GetOpenapiAppIcon_GroupList walks over
                    ' afterwards.
                    If Not CMessageUtility.SetOpenapiAppGroupList(resMsg, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList) Then
                        Return False
                    End If

                    Call log("GetOpenapiAppSetting_Group", True)

                Else
                    '失敗時
                    'faultメッセージがあったら取得
                    Me.m_Fault = CMessageUtility.GetFault(resMsg, Me.m_MessageNamespace)
                    '###################################################
                    'エラーコードを変換する
                    Me.GetOpenApiError()
                    '###################################################


                    Call log("GetOpenapiAppSetting_Group", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                '失敗時
                Call log("GetOpenapiAppSetting_Group", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Walks group slots 0 to 5, six in all. Empty slots and groups without a registered icon
        ''' are skipped.
        ''' </summary>
        Public Function GetOpenapiAppIcon_GroupList() As Boolean

            Dim ag As COpenapiAppGroup

            For i As Integer = 0 To 5

                ag = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(i)
                If ag IsNot Nothing AndAlso ag.IsIconRegistration Then
                    ' Stops at the first group whose icon read fails. Icons already read for
                    ' earlier groups stay stored.
                    If Not GetOpenapiAppIcon_Group(ag.Index) Then
                        Return False
                    End If
                End If

            Next

            Return True

        End Function

        ''' <summary>
        ''' Reads the icon of one group, identified by the group's Index text, through a temporary
        ''' file in the same way as the App variant.
        ''' </summary>
        Public Function GetOpenapiAppIcon_Group(ByVal sIndex As String) As Boolean

            Dim request As String = String.Format("<AppReqGetOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ApplicationList>Group</ApplicationList><OpenapiAppGroup><Index>{1}</Index></OpenapiAppGroup></AppReqGetOpenapiAppIcon>", Me.m_AuthKey, sIndex)
            Dim resMsg As String
            Dim timeOutCnt As Integer = 0
            Dim cacheCnt As Integer = 0
            Dim localPath As String = ""
            ' This conversion runs before the Try, so a non-numeric sIndex throws straight to the
            ' caller instead of returning False.
            Dim index As Integer = Convert.ToInt32(sIndex)
            Try

                ' Uses the same "Icontemp_App_" name pattern as the App icon read, with a new
                ' random number.
                localPath = String.Format(Me.m_DataFolder + "Icontemp_App_{0}.bin", m_rnd.Next())

                ' 同一名のアイコンファイルが存在している場合、事前に削除する
                If System.IO.File.Exists(localPath) Then
                    System.IO.File.Delete(localPath)
                End If

                '要求メッセージのログ出力
                Me.myLogger.XmlLog("GetOpenapiAppIcon_Group_In", request)

                '応答メッセージの取得
                resMsg = Me.m_Req.Request("AppReqGetOpenapiAppIcon", timeOutCnt, cacheCnt, request, localPath, False)

                '応答メッセージのログ出力
                Me.myLogger.XmlLog("GetOpenapiAppIcon_Group_Out", resMsg)


                '応答データ保持
                Me.m_Response = resMsg

                If CMessageUtility.IsAck(resMsg, Me.m_MessageNamespace) Then

                    ' Index is 1-based, so "3" stores the icon into list slot 2.
                    If Not CMessageUtility.SetOpenapiIconData_Group(resMsg, Me.m_MessageNamespace, localPath, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(index - 1)) Then
                        Return False
                    End If

                    Call log("GetOpenapiAppIcon_Group", True)


                Else
                    '失敗時
                    'faultメッセージがあったら取得
                    Me.m_Fault = CMessageUtility.GetFault(resMsg, Me.m_MessageNamespace)
                    '###################################################
                    'エラーコードを変換する
                    Me.GetOpenApiError()
                    '###################################################

                    Call log("GetOpenapiAppIcon_Group", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If


                Return True
            Catch ex As Exception
                '失敗時
                Call log("GetOpenapiAppIcon_Group", False)
                Return False
            Finally
                ' Deletes the temporary icon file on every path; errors during deletion are
                ' swallowed.
                If localPath IsNot Nothing AndAlso Not "".Equals(localPath) Then
                    If System.IO.File.Exists(localPath) Then
                        Try
                            System.IO.File.Delete(localPath)
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End Try

        End Function
        ''' <summary>
        ''' Reads which applications belong to which OpenAPI group.
        ''' </summary>
        Public Function GetOpenapiAppGroupAffiliation() As Boolean

            Dim request As String = String.Format("<AppReqGetOpenapiAppGroupAffiliation><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetOpenapiAppGroupAffiliation>", Me.m_AuthKey)
            Dim resMsg As String
            Dim timeOutCnt As Integer = 0
            Dim cacheCnt As Integer = 0
            Try

                '要求メッセージのログ出力
                Me.myLogger.XmlLog("GetOpenapiAppGroupAffiliation", request)

                '応答メッセージの取得
                resMsg = Me.m_Req.Request("AppReqGetOpenapiAppGroupAffiliation", timeOutCnt, cacheCnt, request)

                '応答メッセージのログ出力
                Me.myLogger.XmlLog("GetOpenapiAppGroupAffiliation", resMsg)

                '応答データ保持
                Me.m_Response = resMsg

                If CMessageUtility.IsAck(resMsg, Me.m_MessageNamespace) Then

                    ' Fills GroupAffiliationAppList under Panel. The log entries for this read use
                    ' the group-setting name.
                    If Not CMessageUtility.SetGroupAffiliationAppList(resMsg, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList) Then
                        Return False
                    End If

                    Call log("GetOpenapiAppSetting_Group", True)

                Else
                    '失敗時
                    'faultメッセージがあったら取得
                    Me.m_Fault = CMessageUtility.GetFault(resMsg, Me.m_MessageNamespace)
                    '###################################################
                    'エラーコードを変換する
                    Me.GetOpenApiError()
                    '###################################################


                    Call log("GetOpenapiAppSetting_Group", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                '失敗時
                Call log("GetOpenapiAppSetting_Group", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Reads the permanent setting item "PanelTopMenu", using the same request type as
        ''' GetPanelSetting.
        ''' </summary>
        Public Function GetPanelTopMenu() As Boolean

            Dim request As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>PanelTopMenu</RequestItem></AppReqGetDevicePermanentSetting>", Me.m_AuthKey)
            Dim resMsg As String
            Dim timeOutCnt As Integer = 0
            Dim cacheCnt As Integer = 0
            Try

                '要求メッセージのログ出力
                Me.myLogger.XmlLog("GetPanelTopMenu", request)

                '応答メッセージの取得
                resMsg = Me.m_Req.Request("AppReqGetDevicePermanentSetting", timeOutCnt, cacheCnt, request)

                '応答メッセージのログ出力
                Me.myLogger.XmlLog("GetPanelTopMenu", resMsg)

                '応答データ保持
                Me.m_Response = resMsg

                If CMessageUtility.IsAck(resMsg, Me.m_MessageNamespace) Then

                    ' Parses the reply into PanelTopMenuList. A parse failure returns False with
                    ' no log entry and no change to LastError.
                    If Not CMessageUtility.SetPanelTopMenu(resMsg, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList) Then
                        Return False
                    End If

                    Call log("GetPanelTopMenu", True)

                Else
                    '失敗時
                    'faultメッセージがあったら取得
                    Me.m_Fault = CMessageUtility.GetFault(resMsg, Me.m_MessageNamespace)
                    '###################################################
                    'エラーコードを変換する
                    Me.GetOpenApiError()
                    '###################################################


                    Call log("GetPanelTopMenu", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If


                Return True
            Catch ex As Exception
                '失敗時
                Call log("GetPanelTopMenu", False)
                Return False
            End Try

        End Function

#End Region


    End Class ' End Class CSdkSequence
End Namespace
