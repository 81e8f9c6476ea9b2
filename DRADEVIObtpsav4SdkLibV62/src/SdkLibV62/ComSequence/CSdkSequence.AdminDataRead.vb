' Reads device administration, network, power, timer, working-day and panel settings over the
' device request channel, stores the parsed results on m_targetDevice, and fetches the device's
' WSDL archive into a cache folder per host. Each single-setting read follows one pattern: build
' an XML request carrying m_AuthKey, log it, send it with m_Req.Request, log the reply and keep it
' in m_Response, then either parse an acknowledged reply into the device object or store the fault
' in m_Fault and call GetOpenApiError. The parameterless GetAdminData and GetAdminDataCommon chain
' many such reads and stop at the first False. Their StringCollection overloads only queue the
' read names for a caller and set the read-done flags at once. GetWsdlInf falls back to an archive
' shipped under m_DataFolder, chosen by the device's system object id, when the device does not
' deliver one.
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.OpenAPISDK.SdkStore
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Scan
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Common
Imports CardPluginLibrary
Imports System.Text.RegularExpressions


Namespace SdkLibV62.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "●デバイス設定"


        ''' <summary>
        ''' デバイスの情報を読込設定します
        ''' </summary>
        Public Function GetNetworkSetting_SingleSignOnService() As Boolean
            Dim toSend As System.String
            Dim outMsg As System.String
            Dim clusterId As Integer
            Dim deviceId As Integer
            ' Asks for the SingleSignOnService permanent-setting item; the parsed values go into
            ' the NetworkSetting object of DeviceDataB02.
            toSend = String.Format _
                     ("<AppReqGetDevicePermanentSetting>" & _
                      "<OperatorInfo>" & _
                      "<AuthKey>{0}</AuthKey>" & _
                      "</OperatorInfo>" & _
                      "<RequestItem>SingleSignOnService</RequestItem>" & _
                      "</AppReqGetDevicePermanentSetting>", m_AuthKey)
            ' Cluster id and device id stay 0 for every request in this file.
            clusterId = 0
            deviceId = 0


            Try
                myLogger.XmlLog("GetDevicePermanentSetting_SingleSignOnService_In", toSend)

                outMsg = m_Req.Request("AppReqGetDevicePermanentSetting", clusterId, deviceId, toSend)

                ' m_Response is overwritten with each reply, whether ack or fault, so after a
                ' False return the last raw reply can still be inspected.
                myLogger.XmlLog("GetDevicePermanentSetting_SingleSignOnService_Out", outMsg)

                ' 20131031 追加開始
                m_Response = outMsg
                ' 20131031 追加終了
                If CMessageUtility.IsAck(outMsg, m_MessageNamespace) Then
                    ' An acknowledged reply can still fail to parse. That also yields False, but
                    ' without setting m_Fault or calling GetOpenApiError, so m_Fault keeps
                    ' whatever it held before.
                    If Not CMessageUtility.SetDeviceNetworkSetting_SingleSignOnService(outMsg, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting) Then
                        Return False
                    End If
                Else
                    ' 失敗
                    m_Fault = CMessageUtility.GetFault(outMsg, m_MessageNamespace)
                    GetOpenApiError()

                    Return False
                End If


                Return True

            Catch ex As Exception
                ' Any exception, from the request, the logging or the parsing, is swallowed and
                ' reported only as False; m_Fault and LastError are left untouched.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Same sequence as the single sign-on read, but it requests the Network permanent-setting
        ''' item and parses it with the panel setter into the same NetworkSetting object.
        ''' </summary>
        Public Function GetNetworkSetting_AndroidPanel() As Boolean
            Dim toSend As System.String
            Dim outMsg As System.String
            Dim clusterId As Integer
            Dim deviceId As Integer
            toSend = String.Format _
                     ("<AppReqGetDevicePermanentSetting>" & _
                      "<OperatorInfo>" & _
                      "<AuthKey>{0}</AuthKey>" & _
                      "</OperatorInfo>" & _
                      "<RequestItem>Network</RequestItem>" & _
                      "</AppReqGetDevicePermanentSetting>", m_AuthKey)
            clusterId = 0
            deviceId = 0


            Try
                myLogger.XmlLog("GetDevicePermanentSetting_AndroidPanel_In", toSend)

                outMsg = m_Req.Request("AppReqGetDevicePermanentSetting", clusterId, deviceId, toSend)

                myLogger.XmlLog("GetDevicePermanentSetting_AndroidPanel_Out", outMsg)

                ' 20131031 追加開始
                m_Response = outMsg
                ' 20131031 追加終了
                If CMessageUtility.IsAck(outMsg, m_MessageNamespace) Then
                    If Not CMessageUtility.SetDeviceNetworkSetting_AndroidPanel(outMsg, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting) Then
                        Return False
                    End If
                Else
                    ' 失敗
                    m_Fault = CMessageUtility.GetFault(outMsg, m_MessageNamespace)
                    GetOpenApiError()

                    Return False
                End If


                Return True

            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Uses the device-info-detail request rather than the permanent-setting one and asks for
        ''' the WebService item; in this request RequestItem comes before OperatorInfo.
        ''' </summary>
        Public Function GetNetworkSetting_WebService() As Boolean
            Dim toSend As System.String
            Dim outMsg As System.String
            Dim clusterId As Integer
            Dim deviceId As Integer
            toSend = String.Format _
                     ("<AppReqGetDeviceInfoDetail>" &
                      "<RequestItem>WebService</RequestItem>" &
                      "<OperatorInfo>" &
                      "<AuthKey>{0}</AuthKey>" &
                      "</OperatorInfo>" &
                      "</AppReqGetDeviceInfoDetail>", m_AuthKey)
            clusterId = 0
            deviceId = 0


            Try
                myLogger.XmlLog("GetNetworkSetting_WebService_In", toSend)

                outMsg = m_Req.Request("AppReqGetDeviceInfoDetail", clusterId, deviceId, toSend)

                myLogger.XmlLog("GetNetworkSetting_WebService_Out", outMsg)

                ' 20131031 追加開始
                m_Response = outMsg
                ' 20131031 追加終了
                If CMessageUtility.IsAck(outMsg, m_MessageNamespace) Then
                    ' The setter's result is not used here, so an acknowledged reply leads to True
                    ' unless parsing throws.
                    CMessageUtility.SetDeviceNetworkSetting_WebService(outMsg, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(outMsg, m_MessageNamespace)
                    GetOpenApiError()

                    Return False
                End If


                Return True

            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Twin of the WebService read for the WindowsNetwork detail item, with the same ack-only
        ''' success rule.
        ''' </summary>
        Public Function GetNetworkSetting_WindowsNetwork() As Boolean
            Dim toSend As System.String
            Dim outMsg As System.String
            Dim clusterId As Integer
            Dim deviceId As Integer
            toSend = String.Format _
                     ("<AppReqGetDeviceInfoDetail>" &
                      "<RequestItem>WindowsNetwork</RequestItem>" &
                      "<OperatorInfo>" &
                      "<AuthKey>{0}</AuthKey>" &
                      "</OperatorInfo>" &
                      "</AppReqGetDeviceInfoDetail>", m_AuthKey)
            clusterId = 0
            deviceId = 0


            Try
                myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_In", toSend)

                outMsg = m_Req.Request("AppReqGetDeviceInfoDetail", clusterId, deviceId, toSend)

                myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_Out", outMsg)

                ' 20131031 追加開始
                m_Response = outMsg
                ' 20131031 追加終了
                If CMessageUtility.IsAck(outMsg, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_WindowsNetwork(outMsg, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(outMsg, m_MessageNamespace)
                    GetOpenApiError()

                    Return False
                End If


                Return True

            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Queues names instead of sending requests: the caller receives the ordered list of reads
        ''' to perform later. Both read-done flags are set as soon as the list is built.
        ''' </summary>
        Public Function GetAdminData(
                     ByRef appNameList As Specialized.StringCollection) As Boolean
            ' 取得対象が３０個だと、Retryの合計が３０秒に近い時間がかかると失敗してしまう。　より確実に取得するため、目的の情報のステータスを１つずつ要求する。
            appNameList.Add("GetDeviceInfoDetail_System")
            appNameList.Add("GetAdminPermanentSetting")
            appNameList.Add("GetDevicePermanentSetting_Scan")
            appNameList.Add("GetPowerSetting")
            appNameList.Add("GetWeeklyTimerSetting")
            appNameList.Add("GetWorkingDaySetting")
            appNameList.Add("GetDevicePermanentSetting_ReferLicence")
            ' The network read names come from the GetNetworkSetting overload that takes the list,
            ' so they sit between the licence entry and the auth-capability entry in the queue.
            GetNetworkSetting(appNameList)
            appNameList.Add("GetAuthCapability")
            appNameList.Add("GetDevicePermanentSetting_Authentication")
            appNameList.Add("GetDeviceInfoDetail_Ieee8021x")
            appNameList.Add("GetDeviceInfoDetail_CertificateVerification")
            appNameList.Add("GetDeviceInfoDetail_Ssdp")
            ' 2014.08.26
            appNameList.Add("GetDeviceInfoDetail_Bmlinks")
            ' 2014.08.26
            m_IsReadedAdminSet = True
            m_IsReadedNetWorkSet = True
            Return True
        End Function

        ''' <summary>
        ''' Runs the admin reads one after another and returns False at the first failure. Later
        ''' reads are then skipped, and the two read-done flags keep their previous values.
        ''' </summary>
        Public Function GetAdminData() As Boolean
            'ここで、フェイルセーフ・・・　以下、XML取得コマンドを実行し、取得できなければ次回通信開始時に再度取得するが、
            'クラウド接続通信の契機となる案件処理の通信実行では、案件処理で失敗しないようにする	
            If Not GetDeviceInfoDetail_System() Then : Return False : End If
            If Not GetAdminPermanentSetting() Then : Return False : End If
            If Not GetDevicePermanentSetting_Scan() Then : Return False : End If
            If Not GetDevicePermanentSetting_Fax() Then : Return False : End If '2014.02.18 add
            If Not GetDevicePermanentSetting_CommonPaperHandling() Then : Return False : End If '2014.02.18 add
            If Not GetPowerSetting() Then : Return False : End If
            If Not GetWeeklyTimerSetting() Then : Return False : End If
            If Not GetWorkingDaySetting() Then : Return False : End If
            ' 2014.08.26
            If Not GetDevicePermanentSetting_ReferLicence() Then : Return False : End If
            ' 2014.08.26
            If Not GetNetworkSetting() Then : Return False : End If
            If Not GetPanelSetting() Then : Return False : End If
            If Not GetOpenapiAppSetting_App() Then : Return False : End If
            If Not GetOpenapiAppIcon_App() Then : Return False : End If
            If Not GetOpenapiAppSetting_Group() Then : Return False : End If
            ' The group list is walked only after GetOpenapiAppSetting_Group has returned True,
            ' and it is taken from DeviceData rather than DeviceDataB02. An icon is fetched only
            ' for groups with IsIconRegistration set, and one failed icon read aborts the whole
            ' sequence.
            For Each Group As Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup In m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                If Group.IsIconRegistration Then
                    ' グループにアイコンが登録されている場合のみ取得する　無い場合、エラー　0xc04f0b07 が発生する』
                    If Not GetOpenapiAppIcon_Group(Group.Index) Then : Return False : End If
                End If
            Next
            If Not GetOpenapiAppGroupAffiliation() Then : Return False : End If
            If Not GetPanelTopMenu() Then : Return False : End If

            ' From here on, a failure also sets LastError to a code naming the step; the earlier
            ' steps in this method set no code of their own.
            If Not GetAuthCapability() Then
                LastError = ESDKLIBERROR.GETAUTH_CAPA
                Return False
            End If
            ' 2014.08.12 認証設定取得（失敗時は取得後遷移予定の画面へは遷移しない）
            If Not GetDevicePermanentSetting_Authentication() Then
                LastError = ESDKLIBERROR.GETAUTH
                Return False
            End If
            ' 2014.08.12
            If Not GetBoxPermanentSetting() Then
                LastError = ESDKLIBERROR.GET_BOX
                Return False
            End If
            ' 2014.08.13
            m_IsReadedAdminSet = True
            ' Both flags are raised only after every read above has succeeded.
            m_IsReadedNetWorkSet = True
            Return True
        End Function

        ''' <summary>
        ''' Reads the Power permanent item into PermanentSetting.Power. Unlike the network reads, it
        ''' records the outcome through log and sets LastError to GET_POWER on a fault reply.
        ''' </summary>
        Public Function GetPowerSetting() As Boolean
            Dim toSend As System.String
            Dim outMsg As System.String
            Dim clusterId As Integer
            Dim deviceId As Integer
            toSend = _
                     String.Format _
                     ("<AppReqGetDevicePermanentSetting>" & _
                      "<OperatorInfo>" & _
                      "<AuthKey>{0}</AuthKey>" & _
                      "</OperatorInfo>" & _
                      "<RequestItem>Power</RequestItem>" & _
                      "</AppReqGetDevicePermanentSetting>", m_AuthKey)
            clusterId = 0
            deviceId = 0


            Try
                myLogger.XmlLog("GetPowerSetting_In", toSend)
                outMsg = m_Req.Request("AppReqGetDevicePermanentSetting", clusterId, deviceId, toSend)


                myLogger.XmlLog("GetPowerSetting_Out", outMsg)

                ' 20131031 追加開始
                m_Response = outMsg
                ' 20131031 追加終了

                If CMessageUtility.IsAck(outMsg, m_MessageNamespace) Then
                    ' A parse failure returns False without logging or setting LastError.
                    If Not CMessageUtility.SetPowerSetting(outMsg, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power) Then : Return False : End If

                    log("GetPowerSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(outMsg, m_MessageNamespace)
                    GetOpenApiError()

                    log("GetPowerSetting", False)
                    LastError = ESDKLIBERROR.GET_POWER
                    Return False
                End If


                Return True

            Catch ex As Exception
                ' An exception is logged as a failure but leaves LastError unchanged.
                log("GetPowerSetting", False)
                Return False
            End Try
        End Function

        Public Function GetWeeklyTimerSetting() As Boolean
            Dim toSend As System.String
            Dim outMsg As System.String
            Dim clusterId As Integer
            Dim deviceId As Integer
            ' Besides the WeeklyTimer item, the request carries BackUp set to true and a
            ' BackUpPassword element, which no other read in this file sends.
            toSend = _
                     String.Format _
                     ("<AppReqGetDevicePermanentSetting>" & _
                      "<OperatorInfo>" & _
                      "<AuthKey>{0}</AuthKey>" & _
                      "</OperatorInfo>" & _
                      "<BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD_PLACEHOLDER</BackUpPassword>" &
                      "<RequestItem>WeeklyTimer</RequestItem>" & _
                      "</AppReqGetDevicePermanentSetting>", m_AuthKey)
            clusterId = 0
            deviceId = 0


            Try
                myLogger.XmlLog("GetWeeklyTimerSetting_In", toSend)
                outMsg = m_Req.Request("AppReqGetDevicePermanentSetting", clusterId, deviceId, toSend)


                myLogger.XmlLog("GetWeeklyTimerSetting_Out", outMsg)

                ' 20131031 追加開始
                m_Response = outMsg
                ' 20131031 追加終了

                If CMessageUtility.IsAck(outMsg, m_MessageNamespace) Then
                    ' Success is logged as soon as the reply is an ack, before SetWeeklyTimer
                    ' runs, so a later parse failure still leaves a success entry in the log.
                    log("GetWeeklyTimerSetting", True)
                    If Not CMessageUtility.SetWeeklyTimer(outMsg, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer) Then : Return False : End If
                Else
                    m_Fault = CMessageUtility.GetFault(outMsg, m_MessageNamespace)
                    GetOpenApiError()

                    log("GetWeeklyTimerSetting", False)
                    LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                    Return False
                End If


                Return True

            Catch ex As Exception
                log("GetWeeklyTimerSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads working days month by month for three consecutive years starting at
        ''' getWorkingDayStartYear, sending one request for each month.
        ''' </summary>
        Public Function GetWorkingDaySetting() As Boolean
            Dim toSend As String
            Dim outMsg As System.String
            Dim clusterId As Integer
            Dim deviceId As Integer
            Dim nYear As Integer
            Dim hMonth As Integer
            Dim EndYear As Integer
            Dim StartYear As Integer

            toSend = ""
            clusterId = 0
            deviceId = 0

            'IOT通信仕様書では年度の指定は可能だが月の指定がないため、12ヶ月分問い合わせ、稼働日を取得する。
            '情報の取得指定は現在（直近）年度を起点として３年分を取得する

            StartYear = getWorkingDayStartYear()
            ' The range is three years inclusive: with start year Y the loop covers Y, Y+1 and
            ' Y+2, which gives 3 × 12 = 36 requests.
            EndYear = StartYear + 3 - 1
            Try

                ' The list is replaced by an empty collection before the loop, so data from any
                ' earlier call is discarded. A failure partway leaves only the months read so far.
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList = Nothing
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList =
                    New Device.AdminSetting.Permanent.Parameter.CWorkingDaySettingCollection

                For nYear = StartYear To EndYear
                    For hMonth = 1 To 12
                        toSend = ""
                        ' Year and month are sent as plain decimal strings; for example, month 3
                        ' becomes <Month>3</Month> with no leading zero.
                        toSend = String.Format _
                                    ("<AppReqGetWorkingDaySetting>" & _
                                     "<OperatorInfo>" &
                                     "<AuthKey>{0}</AuthKey>" & _
                                     "</OperatorInfo>" & _
                                            "<Year>{1}</Year>" & _
                                            "<Month>{2}</Month>" & _
                                     "</AppReqGetWorkingDaySetting>", m_AuthKey, nYear.ToString, hMonth.ToString)

                        myLogger.XmlLog("GetWorkingDaySetting_In", toSend)
                        outMsg = m_Req.Request("AppReqGetWorkingDaySetting", clusterId, deviceId, toSend)


                        myLogger.XmlLog("GetWorkingDaySetting_Out", outMsg)

                        ' 20131031 追加開始
                        m_Response = outMsg
                        ' 20131031 追加終了

                        If CMessageUtility.IsAck(outMsg, m_MessageNamespace) Then
                            ' Each month's reply is parsed into the same WorkingDaySetting object.
                            ' A parse failure stops the loop and returns False without logging.
                            If Not CMessageUtility.SetWorkingDaySetting(outMsg, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting) Then : Return False : End If
                        Else
                            m_Fault = CMessageUtility.GetFault(outMsg, m_MessageNamespace)
                            GetOpenApiError()

                            log("GetWorkingDaySetting", False)
                            LastError = ESDKLIBERROR.GET_WORKINGDAY
                            ' The first month that faults ends the whole read; the remaining
                            ' months and years are not requested.
                            Return False
                        End If
                    Next hMonth
                Next nYear

                log("GetWorkingDaySetting", True)
                Return True

            Catch ex As Exception
                ' Unlike the other reads, an exception here also sets LastError, to the same code
                ' used for a fault reply.
                log("GetWorkingDaySetting", False)
                LastError = ESDKLIBERROR.GET_WORKINGDAY
                Return False
            End Try


        End Function

        '稼働日設定はバックアップからではなく、本体から直接取得する
        '2011/08/17 SBD.NET.FW.09.04 差分 起動時に稼働日の表示が更新されない 変更ココカラ
        '取得する稼働日の開始年を取得する
        Protected Function getWorkingDayStartYear() As Integer
            ' The start year is the current year of the local clock, so the three-year window
            ' moves forward at each new year.
            getWorkingDayStartYear = Today.Year
        End Function
        '2011/08/17 SBD.NET.FW.09.04 差分 終了

#End Region

#Region "遠隔制御接続処理(共通処理)"

        ''' <summary>
        ''' 情報取得を行うOpenAPIアプリ名のコレクションに 取得するOpenAPIアプリ名を追加する(利用関数)
        ''' </summary>
        Protected Function GetAdminDataCommon(ByRef appNameList As Specialized.StringCollection) As Boolean

            ' Queues the common read names in a fixed order for later execution. It raises only
            ' m_IsReadedAdminSet and leaves m_IsReadedNetWorkSet alone.
            appNameList.Add("GetSupportMessage")
            appNameList.Add("GetDeviceInfoDetail_FwVersion")
            appNameList.Add("GetDeviceInfo_SupportFunction")
            appNameList.Add("GetDeviceInfo_ExtensionFunction")
            appNameList.Add("GetDevicePermanentSetting_Fax")
            appNameList.Add("GetDevicePermanentSetting_NetworkFax")
            appNameList.Add("GetDevicePermanentSetting_IFax") ' 20140629追加Ifax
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
            '20140305追加
            appNameList.Add("GetDevicePermanentSetting_Tsi")
            ' 2014.08.26
            appNameList.Add("GetDevicePermanentSetting_ReferLicence")
            ' 2014.08.26
            appNameList.Add("GetDevicePermanentSetting_AuthDevice")
            appNameList.Add("GetDevicePermanentSetting_Fax")
            appNameList.Add("GetDevicePermanentSetting_CommonPaperHandling")
            'CSIC-335 2017/06/04
            appNameList.Add("GetBoxPermanentSetting")

            appNameList.Add("GetDeviceInfoDetail_SystemConnection")

            m_IsReadedAdminSet = True

            Return True
        End Function

        ''' <summary>
        ''' デバイスの情報の読込設定を行う(利用関数)
        ''' </summary>
        Protected Function GetAdminDataCommon() As Boolean

            ' Stops at the first failing read; this method sets no LastError of its own, so any
            ' code comes from the read that failed.
            If Not GetSupportMessage() Then : Return False : End If
            If Not GetDeviceInfoDetail_FwVersion() Then : Return False : End If
            If Not GetDeviceInfo_SupportFunction() Then : Return False : End If
            If Not GetAbbrConfiguration() Then : Return False : End If
            If Not GetDeviceInfo_ExtensionFunction() Then : Return False : End If
            If Not GetDevicePermanentSetting_NetworkFax() Then : Return False : End If
            'Ifaxサポート機種の場合のみ
            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax Then
                ' The IFax read runs only when the support-function data on DeviceDataB02 reports
                ' IFax support; GetDeviceInfo_SupportFunction runs earlier in this sequence, ahead
                ' of that check.
                If Not GetDevicePermanentSetting_IFax() Then : Return False : End If
            End If
            If Not GetDeviceInfo_Option() Then : Return False : End If
            If Not GetDeviceInfoDetail_MarketArea() Then : Return False : End If
            If Not GetDeviceStatus() Then : Return False : End If
            If Not GetCounter() Then : Return False : End If
            If Not GetAdminPermanentSetting() Then : Return False : End If
            If Not GetSystemSetting() Then : Return False : End If
            If Not GetUbiquitousPrintSetting() Then : Return False : End If
            If Not GetDateTimeSetting() Then : Return False : End If
            If Not GetDevicePermanentSetting_Security() Then : Return False : End If
            If Not GetOperationLevelSetting() Then : Return False : End If
            If Not GetBoxConfiguration() Then : Return False : End If 'CSIC-1349
            If Not GetConsumableList() Then : Return False : End If
            If Not GetCopyConfiguration() Then : Return False : End If
            If Not GetDevicePartsStatus() Then : Return False : End If
            If Not GetPanelSetting() Then : Return False : End If
            If Not GetOpenapiAppSetting_App() Then : Return False : End If
            If Not GetOpenapiAppSetting_Group() Then : Return False : End If
            If Not GetOpenapiAppGroupAffiliation() Then : Return False : End If
            If Not GetPanelTopMenu() Then : Return False : End If
            If Not GetOpenapiApplicationEntryList() Then : Return False : End If
            If Not GetStorageInf() Then : Return False : End If
            'ここから2014.02.20追加
            '20140305
            If Not GetDevicePermanentSetting_Tsi() Then : Return False : End If
            ' 2014.08.26
            If Not GetDevicePermanentSetting_ReferLicence() Then : Return False : End If
            ' 2015.08.25
            If Not GetDevicePermanentSetting_AuthDevice() Then : Return False : End If
            If Not GetDevicePermanentSetting_Fax() Then : Return False : End If
            If Not GetDevicePermanentSetting_CommonPaperHandling() Then : Return False : End If

            'ここまで

            m_IsReadedAdminSet = True

            ' Reaching here means every read above returned True. Only m_IsReadedAdminSet was
            ' raised; the network flag is not touched.
            Return True
        End Function
        ''' <summary>
        ''' Fetches the device's WSDL archive into a per-host folder under WsdlCacheFolderPath and
        ''' unpacks it there. If the device does not deliver the archive, one bundled under
        ''' m_DataFolder is picked by system object id and unpacked in its place.
        ''' </summary>
        Protected Function GetWsdlInf() As Boolean
            ' アクセスポイント取得用-開始-

            Dim toSend As System.String
            Dim outMsg As System.String
            Dim result As Boolean

            Dim clusterId As Integer
            Dim deviceId As Integer

            ' Requests every WSDL (Type All) for the major and minor numbers held in m_OapVersion.
            toSend = String.Format _
                                ("<AppReqGetWsdl>" &
                                 "<OperatorInfo>" &
                                    "<AuthKey>{0}</AuthKey>" &
                                 "</OperatorInfo>" &
                                    "<Version>" &
                                        "<Major>{1}</Major>" &
                                        "<Minor>{2}</Minor>" &
                                    "</Version>" &
                                    "<Type>All</Type>" &
                                "</AppReqGetWsdl>", m_AuthKey, m_OapVersion.Major, m_OapVersion.Minor)

            clusterId = 0
            deviceId = 0


            Dim toRecvfullpath As String = ""

            Dim HostAddressDir As String

            HostAddressDir = m_DeviceManagementInfo.HostAddress

            ' Colons are turned into underscores so the host address can serve as a folder name;
            ' for example, host:8080 becomes host_8080 and fe80::1 becomes fe80__1.
            If HostAddressDir.IndexOf(":") > -1 Then
                HostAddressDir = Replace(HostAddressDir, ":", "_")
            End If


            result = True
            ' アクセスポイント取得用- -終了

            'CSIC-1027 失敗時にファイルが残っている場合ファイルの内容が0byteの場合エラー扱いにする
            Try
                ' The cache root and the per-host folder are each created when missing, before the
                ' request writes into them.
                toRecvfullpath = WsdlCacheFolderPath + "\" + HostAddressDir
                If Not IO.Directory.Exists(WsdlCacheFolderPath) Then
                    Call IO.Directory.CreateDirectory(WsdlCacheFolderPath)
                End If
                If Not IO.Directory.Exists(toRecvfullpath) Then
                    Call IO.Directory.CreateDirectory(toRecvfullpath)
                End If


                ' The archive is always named WSDL.zip inside the per-host folder, so every fetch
                ' for the same host targets the same file name.
                Dim toRecvfullfilename As String = toRecvfullpath + "\" + "WSDL.zip"

                ' XMLログ出力
                ' WSDL受信用に修正
                myLogger.XmlLog("GetWsdlInf_In", toSend)
                ' This overload also takes the path the received archive is written to. Success is
                ' judged afterwards by whether that file exists, not by the reply alone.
                outMsg = m_Req.Request("AppReqGetWsdl", clusterId, deviceId, toSend, toRecvfullfilename, False)
                ' XMLログ出力
                myLogger.XmlLog("GetWsdlInf_Out", outMsg)

                m_Response = outMsg

                ' 成功
                If CMessageUtility.IsAck(outMsg, m_MessageNamespace) Then
                    ' An ack without the file on disk does not fail yet. result becomes False and
                    ' the bundled fallback below is tried, while m_Fault stays unset.
                    If System.IO.File.Exists(toRecvfullfilename) Then
                        ' CSIC-891 改造
                        ' Wsdl zipファイル解凍
                        Call CZipUtility.ExtractZip(toRecvfullfilename, toRecvfullpath)
                        log("GetWsdlInf", True)
                    Else
                        result = False
                    End If
                Else
                    ' 失敗
                    m_Fault = CMessageUtility.GetFault(outMsg, m_MessageNamespace)

                    GetOpenApiError()

                    log("GetWsdl", False)
                    ' LastError is set to GET_OPTION here, but the fallback below may reset it to
                    ' NO_ERROR.
                    LastError = ESDKLIBERROR.GET_OPTION
                    result = False
                End If
                ' Fallback path, reached on a fault reply or when the download is missing.
                If result = False Then

                    ' The four lookup lists are copied from the class-level tables, so the sorting
                    ' below acts only on these local copies.
                    Dim ZeusSOID1stTable As New ArrayList '中型・大型高速機　IOT まだ　１弾PROTO
                    Dim Welsadex2ndOIDTable As New ArrayList '中型カラー高速機　nPro190,nPro290,nPro190NAX,nPro290NAX,AccurioNX1070,AccurioNX1270,AccurioNX70NAX,AccurioNX90NAX,AccurioNX1050,AccurioNX1250,AccurioNX50NAX,AccurioNX70,AccurioNX90,					
                    Dim HeliosL1stOIDTable As New ArrayList '中型・大型高速機　VBG ZeusSOID1stTable To Welsadex2ndOIDTable
                    Dim MinervaDRAVATRO1stTable As New ArrayList '中型レーザー機　DRAVATRO


                    ZeusSOID1stTable.AddRange(ZuesS1stSysOIDTable) '中型・大型高速機　IOT まだ　１弾PROTO
                    Welsadex2ndOIDTable.AddRange(Welsadex2ndSysOIDTable) '中型カラー高速機　nPro190,nPro290,nPro190NAX,nPro290NAX,AccurioNX1070,AccurioNX1270,AccurioNX70NAX,AccurioNX90NAX,AccurioNX1050,AccurioNX1250,AccurioNX50NAX,AccurioNX70,AccurioNX90,					
                    HeliosL1stOIDTable.AddRange(HeliosL1stSysOIDTable) '中型・大型高速機　VBG ZeusSOID1stTable To Welsadex2ndOIDTable
                    MinervaDRAVATRO1stTable.AddRange(MinervaDRAVATRO1stSysOIDTable) '中型レーザー機　DRAVATRO

                    ZeusSOID1stTable.Sort()
                    Welsadex2ndOIDTable.Sort()
                    HeliosL1stOIDTable.Sort()
                    ' The device id is matched without its last two characters; for example,
                    ' 1.2.3.45.6 is looked up as 1.2.3.45. The tables are tried in the order
                    ' MinervaDRAVATRO1stTable, HeliosL1stOIDTable, ZeusSOID1stTable,
                    ' Welsadex2ndOIDTable, and the first hit wins. An id shorter than two
                    ' characters makes Substring throw, which the outer Catch turns into False.
                    If MinervaDRAVATRO1stTable.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, (m_DeviceManagementInfo.SysObjectId.Length - 2))) Then
                        toRecvfullfilename = m_DataFolder & "\Define\MnvDRAVATROPh10Plugin\WSDL\wsdl_MnvDRAVATROPh10.zip"
                    ElseIf HeliosL1stOIDTable.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, (m_DeviceManagementInfo.SysObjectId.Length - 2))) Then
                        toRecvfullfilename = m_DataFolder & "\Define\MnvDRAVATROPh10Plugin\WSDL\wsdl_GarladorLPh20.zip"
                    ElseIf ZeusSOID1stTable.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, (m_DeviceManagementInfo.SysObjectId.Length - 2))) Then
                        toRecvfullfilename = m_DataFolder & "\Define\MnvDRAVATROPh10Plugin\WSDL\wsdl_ZeusSPh20.zip"
                    ElseIf Welsadex2ndOIDTable.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, (m_DeviceManagementInfo.SysObjectId.Length - 2))) Then
                        toRecvfullfilename = m_DataFolder & "\Define\MnvDRAVATROPh10Plugin\WSDL\wsdl_WelsadexPh20.zip"
                    Else
                        ' An ID that matches no table gets the same archive as the Welsadex table.
                        toRecvfullfilename = m_DataFolder & "\Define\MnvDRAVATROPh10Plugin\WSDL\wsdl_WelsadexPh20.zip"
                    End If
                    ' A bundled archive that is present clears LastError to NO_ERROR, so a fault
                    ' reply followed by a usable fallback ends as success.
                    If System.IO.File.Exists(toRecvfullfilename) = True Then
                        log("GetWsdlInf", True)
                        LastError = ESDKLIBERROR.NO_ERROR
                    Else
                        log("GetWsdl", False)
                        LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If

                    ' The bundled archive is unpacked into the same per-host folder a downloaded
                    ' one would use.
                    Call CZipUtility.ExtractZip(toRecvfullfilename, toRecvfullpath)

                End If

                ' Runs on both the download path and the fallback path before returning True. An
                ' exception here turns the whole call into False even after the WSDL was
                ' extracted.
                CZipUtility.CompressZip(m_LogFolder)

                Return True

            Catch ex As Exception
                ' Exceptions, including failures in folder creation, extraction or compression,
                ' return False without logging or setting LastError.
                Return False
            End Try

        End Function

#End Region

    End Class
End Namespace
