' Pushes administrator settings held in the device data objects to the device through the SDK, one
' setting group per method. Each method converts its part of the device data into an SDK input
' object with CAdminConverter, logs the serialized input, calls the matching m_sdk Set_ function,
' logs the serialized output, and treats an SDK error code of 1 as success. On any other code the
' method copies that code into LastSdkError, logs the failure and returns False, so a caller can
' read LastSdkError after a False result. Most methods read from m_targetDevice, while the TSI
' write compares m_BeforeDeviceData with m_AfterDeviceData and sends only changed entries. The
' working-day write makes one call per month, and the network write dispatches only the kinds that
' isModifiedNetworkSetting reports as changed, stopping at the first failure.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Converter
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Logger
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Macro
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Util
Imports DRADEVIO.OpenApiSDKv3
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct
Imports KMetaFile

Namespace ComSequence
    Partial Public Class CSdkSequence

#Region "SDKシーケンス.コンフィグファイル.書込"

        ''' <summary>
        '''     機器使用可否設定書込み
        ''' </summary>
        ''' <param name="_Device">機器</param>
        ''' <returns>成功：True、失敗：False</returns>
        Protected Function WriteAuthDeviceSetting(_Device As CDevice) As Boolean

            '' SDK I/F定義
            Dim SdkError As Integer                                                 ' SDKエラーコード
            ' The source data comes from the _Device argument rather than m_targetDevice, so the
            ' caller chooses which device object's AuthDeviceSetting is sent. The SDK input and
            ' output objects are created fresh on every call, so nothing from an earlier write
            ' carries into this one.
            Dim SdkIN As New cSetAuthDeviceSettingIPData                            ' SDK IN引数
            Dim SdkOUT As New cSetAuthDeviceSettingOPData                           ' SDK OUT引数
            Dim SdkResult As Integer                                                ' SDK結果

            '' SDK I/F項目作成
            CAdminConverter.UpdateFromAuthDeviceSettingToSdk(_Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, SdkIN.SetAuthDeviceInf)

            '' SDK実行
            myLogger.XmlLog("WriteAuthDeviceSetting_In", XmlSerializeToString(SdkIN))
            ' Input and output are both serialized to XML and logged around the call, so the log
            ' holds the exact request and the device's reply even when the write fails.
            SdkResult = m_sdk.Set_AuthDevice_Setting(SdkIN, SdkOUT, SdkError)
            myLogger.XmlLog("WriteAuthDeviceSetting_Out", XmlSerializeToString(SdkOUT))

            '' SDK戻り値チェック
            If SdkError = 1 Then
                ' Success is decided from the error-code out parameter. Only the value 1 counts as
                ' success, and any other value, including 0, takes the failure branch.
                log("WriteAuthDeviceSetting", True)
            Else
                ' LastSdkError is written only on failure, so after a True result it still holds
                ' whatever an earlier failed call left there.
                LastSdkError = SdkError
                log("WriteAuthDeviceSetting", False)
                ' Returning False here skips the final Return True. The caller learns of the
                ' failure only through this result and LastSdkError.
                Return False
            End If

            Return True

        End Function


        ''' <summary>
        ''' アラート設定書込み
        ''' </summary>
        ''' <returns>成功：True、失敗：False</returns>
        Protected Function WriteAlertSetting() As Boolean
            '' SDK I/F定義
            Dim SdkError As Integer                             ' SDKエラーコード
            ' Reads the Alert part of m_targetDevice's permanent settings, so m_targetDevice must
            ' be assigned before this is called. Apart from that source, the build, log, call and
            ' error-check steps match the authorization-device write.
            Dim SdkIn As New cSetAlertSettingIPData             ' SDK IN引数
            Dim SdkOut As New cSetAlertSettingOPData            ' SDK OUT引数
            Dim SdkResult As Integer                            ' SDK結果

            '' SDK I/F項目作成
            CAdminConverter.UpdateFromAlertSettingToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Alert, SdkIn.SetAlertInf)

            '' SDK実行
            myLogger.XmlLog("WriteAlertSetting_In", XmlSerializeToString(SdkIn))
            ' The SDK fills SdkOut and SdkError through the argument list. SdkOut is logged next,
            ' whatever the error code turns out to be.
            SdkResult = m_sdk.Set_Alert_Setting(SdkIn, SdkOut, SdkError)
            myLogger.XmlLog("WriteAlertSetting_Out", XmlSerializeToString(SdkOut))

            '' SDK戻り値チェック
            If SdkError = 1 Then
                log("WriteAlertSetting", True)
            Else
                ' The failing error code is kept in LastSdkError before logging, so it is
                ' available to the caller after this method returns False.
                LastSdkError = SdkError
                log("WriteAlertSetting", False)
                Return False
            End If
            Return True

        End Function


        ''' <summary>
        ''' 全体設定書込み
        ''' </summary>
        ''' <returns>True：成功、False：失敗</returns>
        Protected Function WriteSystemSetting() As Boolean
            '' SDK I/F定義
            Dim SdkError As Integer                             ' SDKエラーコード
            ' Converts SystemPermanentSetting of m_targetDevice into SetSystemInf. As in the other
            ' single-call writers, the outcome depends only on whether SdkError equals 1.
            Dim SdkIn As New cSetSystemSettingIPData            ' SDK IN引数
            Dim SdkOut As New cSetSystemSettingOPData           ' SDK OUT引数
            Dim SdkResult As Integer                            ' SDK結果

            '' SDK I/F項目作成
            CAdminConverter.UpdateFromSystemSettingToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting, SdkIn.SetSystemInf)

            '' SDK実行
            myLogger.XmlLog("WriteSystemSetting_In", XmlSerializeToString(SdkIn))
            SdkResult = m_sdk.Set_System_Setting(SdkIn, SdkOut, SdkError)
            myLogger.XmlLog("WriteSystemSetting_Out", XmlSerializeToString(SdkOut))

            '' SDK戻り値チェック
            If SdkError = 1 Then
                log("WriteSystemSetting", True)
            Else
                LastSdkError = SdkError
                log("WriteSystemSetting", False)
                Return False
            End If
            Return True

        End Function


        ''' <summary>
        ''' 日時設定書込み
        ''' </summary>
        ''' <param name="setToLocalPC">True:PC時刻100%書込み  False:取得した機器時刻とPC時刻の誤差が許容範囲であればPC時刻に置き換えない</param>
        ''' <returns>成功：True、失敗：False</returns>
        Protected Function WriteDateTimeSetting(setToLocalPC As Boolean) As Boolean
            '' SDK I/F定義
            Dim SdkError As Integer                             ' SDKエラーコード
            ' The setToLocalPC flag decides which time is sent. The rest of the flow matches the
            ' other single-call writers.
            Dim SdkIn As New cSetDateTimeSettingIPData          ' SDK IN引数
            Dim SdkOut As New cSetDateTimeSettingOPData         ' SDK OUT引数
            Dim i_Result As Integer
            Dim nowTime As DateTime

            ' With setToLocalPC True, the device object's date and time are replaced by the PC
            ' clock immediately before conversion, so the value sent is as close to the moment of
            ' writing as possible. With False, the DateTimeSetting already held in m_targetDevice
            ' is converted unchanged.
            If setToLocalPC = True Then
                ' Now is read once into nowTime so a single instant is passed to Update. Because
                ' Update changes m_targetDevice itself, later reads of DateTimeSetting during the
                ' same sequence see the PC time rather than the value previously held.
                nowTime = Now
                '機器オブジェクトの時刻を書込み直前に再設定 （属性書き込み時に現在時刻で補正するため）
                m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting.Update(nowTime)
            End If

            '' SDK I/F項目作成
            CAdminConverter.UpdateFromDateTimeSettingToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting, SdkIn.SetDateTimeInf)
            ' D0000664 Add PC時刻設定の反映フラグ
            SdkIn.DateTimeFlag = 1

            '' SDK実行
            myLogger.XmlLog("WriteDateTimeSetting_In", XmlSerializeToString(SdkIn))
            ' DateTimeFlag was set to 1 on both paths, so the flag does not tell setToLocalPC True
            ' from False. Only the content of SetDateTimeInf differs between the two.
            i_Result = m_sdk.Set_DateTime_Setting(SdkIn, SdkOut, SdkError)
            myLogger.XmlLog("WriteDateTimeSetting_Out", XmlSerializeToString(SdkOut))

            '' SDK戻り値チェック
            If SdkError = 1 Then
                log("WriteDateTimeSetting", True)
            Else
                LastSdkError = SdkError
                log("WriteDateTimeSetting", False)
                Return False
            End If
            Return True

        End Function


        ''' <summary>
        ''' スキャン設定書込み
        ''' </summary>
        ''' <returns>成功：True、失敗：False</returns>
        Protected Function WriteScanSetting() As Boolean
            '' SDK I/F定義
            Dim SdkError As Integer                             ' SDKエラーコード
            ' Converts the Scan part of m_targetDevice's permanent settings into SetScanInf and
            ' sends it in one SDK call.
            Dim SdkIn As New cSetScanSettingIPData              ' SDK IN引数
            Dim SdkOut As New cSetScanSettingOPData             ' SDK OUT引数
            Dim SdkResult As Integer                            ' SDK結果

            '' SDK I/F項目作成
            CAdminConverter.UpdateFromScanSettingToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, SdkIn.SetScanInf)

            '' SDK実行
            myLogger.XmlLog("WriteScanSetting_In", XmlSerializeToString(SdkIn))
            ' The call is followed by the output log, then the SdkError check that sets the
            ' method's result.
            SdkResult = m_sdk.Set_Scan_Setting(SdkIn, SdkOut, SdkError)
            myLogger.XmlLog("WriteScanSetting_Out", XmlSerializeToString(SdkOut))

            '' SDK戻り値チェック
            If SdkError = 1 Then
                log("WriteScanSetting", True)
            Else
                LastSdkError = SdkError
                log("WriteScanSetting", False)
                Return False
            End If
            Return True

        End Function


        ''' <summary>
        ''' 機器全般書込み
        ''' </summary>
        ''' <returns>True：成功、False：失敗</returns>
        Protected Function WriteDeviceGeneralSetting() As Boolean
            '' SDK I/F定義
            Dim SdkError As Integer                                 ''SDKエラーコード
            ' Unlike the permanent-setting writers around it, this one reads DeviceGeneralInfo
            ' from DeviceDetailInfo of m_targetDevice.
            Dim SdkIn As New cSetDeviceGeneralIPData                ''SDK IN引数
            Dim SdkOut As New cSetDeviceGeneralOPData               ''SDK OUT引数
            Dim SdkResult As Integer                                ''SDK結果

            '' SDK I/F項目作成
            CAdminConverter.UpdateFromDeviceGeneralSettingToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo, SdkIn.SetGeneralInf)

            '' SDK実行
            myLogger.XmlLog("WriteDeviceGeneralSetting_In", XmlSerializeToString(SdkIn))
            ' A single SDK call carries the whole general-information block. Success again rests
            ' only on SdkError being 1.
            SdkResult = m_sdk.Set_Device_General(SdkIn, SdkOut, SdkError)
            myLogger.XmlLog("WriteDeviceGeneralSetting_Out", XmlSerializeToString(SdkOut))

            '' SDK戻り値チェック
            If SdkError = 1 Then
                log("WriteDeviceGeneralSetting", True)
            Else
                LastSdkError = SdkError
                log("WriteDeviceGeneralSetting", False)
                Return False
            End If
            Return True

        End Function


        ''' <summary>
        ''' 操作レベルの設定書込み
        ''' </summary>
        ''' <returns>成功：True、失敗：False</returns>
        Protected Function WriteOperationLevelSetting() As Boolean
            '' SDK I/F定義
            Dim SdkError As Integer                                 ''SDKエラーコード
            ' Converts the OperationLevel part of m_targetDevice's permanent settings into
            ' SetOperationLevelInf. The check after the call follows the same pattern as the
            ' writers above.
            Dim SdkIn As New cSetOperationLevelSettingIPData        ''SDK IN引数
            Dim SdkOut As New cSetOperationLevelSettingOPData       ''SDK OUT引数
            Dim SdkResult As Integer                                ''SDK結果

            '' SDK I/F項目作成
            CAdminConverter.UpdateFromOperationLevelSettingToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, SdkIn.SetOperationLevelInf)

            '' SDK実行
            myLogger.XmlLog("WriteOperationLevelSetting_In", XmlSerializeToString(SdkIn))
            SdkResult = m_sdk.Set_OperationLevel_Setting(SdkIn, SdkOut, SdkError)
            myLogger.XmlLog("WriteOperationLevelSetting_Out", XmlSerializeToString(SdkOut))

            '' SDK戻り値チェック
            If SdkError = 1 Then
                log("WriteOperationLevelSetting", True)
            Else
                LastSdkError = SdkError
                log("WriteOperationLevelSetting", False)
                Return False
            End If
            Return True

        End Function


        ''' <summary>
        ''' パネル設定書込み
        ''' </summary>
        ''' <returns>True：成功、False：失敗</returns>
        Protected Function WritePanelSetting() As Boolean
            '' SDK I/F定義
            Dim SdkError As Integer                                 ''SDKエラーコード
            ' Converts the Panel part of m_targetDevice's permanent settings into SetPanelInf and
            ' writes it with one SDK call.
            Dim SdkIN As New cSetPanelSettingIPData                 ''SDK IN引数
            Dim SdkOUT As New cSetPanelSettingOPData                ''SDK OUT引数
            Dim SdkResult As Integer                                ''SDK結果

            '' SDK I/F項目作成
            CAdminConverter.UpdateFromPanelSettingToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel, SdkIN.SetPanelInf)

            '' SDK実行
            myLogger.XmlLog("WritePanelSetting_In", XmlSerializeToString(SdkIN))
            SdkResult = m_sdk.Set_Panel_Setting(SdkIN, SdkOUT, SdkError)
            myLogger.XmlLog("WritePanelSetting_Out", XmlSerializeToString(SdkOUT))

            '' SDK戻り値チェック
            If SdkError = 1 Then
                log("WritePanelSetting", True)
            Else
                LastSdkError = SdkError
                log("WritePanelSetting", False)
                Return False
            End If
            Return True

        End Function

        ''' <summary>
        ''' TSI設定書込み
        ''' </summary>
        ''' <returns>True：成功、False：失敗</returns>
        Protected Function WriteTsiSetting() As Boolean
            '' 差分検知用で使用するメソッド
            Dim SdkResult As Integer                                ''SDK結果
            ' Sends only the TSI entries that differ between the data held before and after
            ' editing, one SDK call per changed entry. It reads m_BeforeDeviceData and
            ' m_AfterDeviceData instead of m_targetDevice, so both must be filled before this is
            ' called.
            Dim SdkIN As New cSetTsiSettingIPData                   ''SDK IN引数
            ' Snapshot of the TSI settings before editing, used only for comparison with the
            ' edited data.
            Dim beforeDevice As CTsi
            ' Edited TSI settings. Every value sent to the device is taken from this object.
            Dim afterDevice As CTsi
            Dim afterTsiInf As CTsiInf
            Dim SdkOUT As New cSetTsiSettingOPData                  ''SDK OUT引数
            Dim i As Integer

            Dim bRet As Boolean = False

            '' SDKエラー判定用
            Dim oErrorCode As Integer

            '' 最新にしたTsi設定の保持IF
            afterTsiInf = New CTsiInf

            ' 書き込み直前の機器オブジェクト
            beforeDevice = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Tsi

            ' 書き込み後の機器オブジェクト
            afterDevice = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Tsi

            ' Walks the after list by index and reads beforeDevice.TsiList at the same index, so
            ' entries are matched by position and the before list needs at least as many entries
            ' as the after list. Example: with three entries where only index 1 differs, the loop
            ' makes one SDK call for index 1 and returns True. With no differences it returns True
            ' without calling the SDK or logging anything.
            For i = 0 To afterDevice.TsiList.Count - 1

                ' TSI設定が書込み前と書込み後で不一致の場合
                If Not afterDevice.TsiList(i).Equals(beforeDevice.TsiList(i)) Then
                    ' Enable and NotExistSpecifiedBox come from the whole TSI object, not from the
                    ' entry, so every call repeats the same two values alongside the changed
                    ' entry's fields.
                    afterTsiInf.Enable = afterDevice.Enable
                    afterTsiInf.NotExistSpecifiedBox = afterDevice.NotExistSpecifiedBox
                    afterTsiInf.SetTsiInf.Index = afterDevice.TsiList(i).Index
                    afterTsiInf.SetTsiInf.Destination = afterDevice.TsiList(i).Destination
                    afterTsiInf.SetTsiInf.TsiInfo = afterDevice.TsiList(i).TsiInfo
                    afterTsiInf.SetTsiInf.BoxNo = afterDevice.TsiList(i).BoxNo
                    afterTsiInf.SetTsiInf.AbbrNo = afterDevice.TsiList(i).AbbrNo
                    afterTsiInf.SetTsiInf.GroupAbbrNo = afterDevice.TsiList(i).GroupAbbrNo

                    ' SdkIn生成
                    CAdminConverter.UpdateFromTsiSettingToSdk(afterTsiInf, SdkIN)

                    ' SDK実行
                    myLogger.XmlLog("WriteTsiSetting_In", XmlSerializeToString(SdkIN))
                    ' afterTsiInf and SdkIN are created once before the loop and reused. Each
                    ' changed entry overwrites the fields set for the previous one, and the
                    ' converter runs again before each call.
                    SdkResult = m_sdk.Set_Tsi_Setting(SdkIN, SdkOUT, oErrorCode)
                    myLogger.XmlLog("WriteTsiSetting_Out", XmlSerializeToString(SdkOUT))

                    ' SDKエラー判定
                    If oErrorCode = 1 Then
                        ' Success is logged once per written entry, so the log shows one line for
                        ' each changed TSI entry.
                        log("WriteTsiSetting", True)
                    Else
                        LastSdkError = oErrorCode
                        log("WriteTsiSetting", False)
                        ' Entries before the failing one have already been sent to the device and
                        ' are not undone here. Later entries are not attempted.
                        Return False
                    End If
                End If
            Next i

            ' Reached when every changed entry was written or when no entry differed.
            Return True
        End Function

        ''' <summary>
        ''' FAX設定書込み
        ''' </summary>
        ''' <returns>True：成功、False：失敗</returns>
        Protected Function WriteFaxSetting() As Boolean
            '' SDK I/F定義
            Dim SdkError As Integer                                 ''SDKエラーコード
            ' Converts the Fax part of m_targetDevice's permanent settings into SetFaxInf and
            ' writes it in one SDK call.
            Dim SdkIN As New cSetFaxSettingIPData                   ''SDK IN引数
            Dim SdkOUT As New cSetFaxSettingOPData                  ''SDK OUT引数
            Dim SdkResult As Integer                                ''SDK結果

            '' SDK I/F項目作成
            CAdminConverter.UpdateFromFaxSettingToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax, SdkIN.SetFaxInf)

            '' SDK実行
            myLogger.XmlLog("WriteFaxSetting_In", XmlSerializeToString(SdkIN))
            SdkResult = m_sdk.Set_Fax_Setting(SdkIN, SdkOUT, SdkError)
            myLogger.XmlLog("WriteFaxSetting_Out", XmlSerializeToString(SdkOUT))

            '' SDK戻り値チェック
            If SdkError = 1 Then
                log("WriteFaxSetting", True)
            Else
                LastSdkError = SdkError
                log("WriteFaxSetting", False)
                Return False
            End If
            Return True

        End Function


        ''' <summary>
        ''' 節電設定書込み
        ''' </summary>
        ''' <returns>True：成功、False：失敗</returns>
        Protected Function WritePowerSetting() As Boolean
            '' SDK I/F定義
            Dim SdkError As Integer                                 ''SDKエラーコード
            ' Converts the Power part of m_targetDevice's permanent settings into SetPowerInf and
            ' writes it in one SDK call.
            Dim SdkIN As New cSetPowerSettingIPData                 ''SDK IN引数
            Dim SdkOUT As New cSetPowerSettingOPData                ''SDK OUT引数
            Dim SdkResult As Integer                                ''SDK結果

            '' SDK I/F項目作成
            CAdminConverter.UpdateFromPowerSettingToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power, SdkIN.SetPowerInf)

            '' SDK実行
            myLogger.XmlLog("WritePowerSetting_In", XmlSerializeToString(SdkIN))
            SdkResult = m_sdk.Set_Power_Setting(SdkIN, SdkOUT, SdkError)
            myLogger.XmlLog("WritePowerSetting_Out", XmlSerializeToString(SdkOUT))

            '' SDK戻り値チェック
            If SdkError = 1 Then
                log("WritePowerSetting", True)
            Else
                LastSdkError = SdkError
                log("WritePowerSetting", False)
                Return False
            End If
            Return True
        End Function


        ''' <summary>
        '''     曜日タイマー設定書込み
        ''' </summary>
        ''' <returns>True：成功、False：失敗</returns>
        Protected Function WriteWeeklyTimerSetting() As Boolean

            '' SDK I/F定義
            Dim SdkError As Integer                             '' SDKエラーコード
            ' The converter receives the whole SdkIn rather than a sub-structure, unlike most
            ' writers here. The error check is the same: only SdkError 1 is success.
            Dim SdkIn As New cSetWeeklyTimerSettingIPData       '' SDK IN引数
            Dim SdkOut As New cSetWeeklyTimerSettingOPData      '' SDK OUT引数
            Dim SdkResult As Integer                            '' SDK結果

            '' SDK I/F項目作成
            CAdminConverter.UpdateFromWeeklyTimerSettingToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer, SdkIn)

            '' SDK実行
            myLogger.XmlLog("WriteWeeklyTimerSetting_In", XmlSerializeToString(SdkIn))
            SdkResult = m_sdk.Set_WeeklyTimer_Setting(SdkIn, SdkOut, SdkError)
            myLogger.XmlLog("WriteWeeklyTimerSetting_Out", XmlSerializeToString(SdkOut))

            '' SDK戻り値チェック
            If SdkError = 1 Then
                log("WriteWeeklyTimerSetting", True)
            Else
                LastSdkError = SdkError
                log("WriteWeeklyTimerSetting", False)
                Return False
            End If
            Return True

        End Function


        ''' <summary>
        '''     稼働日設定書込み
        ''' </summary>
        ''' <returns>True：成功、False：失敗</returns>
        Protected Function WriteWorkingDaySetting() As Boolean

            '' SDK I/F定義
            Dim i_Result As Boolean = True
            ' Sends the working-day setting one month at a time over the range the setting list
            ' reports. i_Result records whether any month failed so that both loops can stop.
            Dim iEndMonth As Integer
            Dim iEndYear As Integer
            Dim oSdkError As Integer                                 '' SDKエラーコード
            Dim iSdkIn As New cSetWorkingDaySettingIPData       '' SDK IN引数
            Dim oSdkOut As New cSetWorkingDaySettingOPData      '' SDK OUT引数
            Dim iSdkResult As Integer                                '' SDK結果

            Dim workingDaySetting As CWorkingDaySetting
            Dim startYear As Integer
            Dim startMonth As Integer
            Dim iYear As Integer
            Dim iMonth As Integer
            Dim firstMonth As Integer
            Dim lastMonth As Integer

            '' 設定する稼働日設定オブジェクト
            workingDaySetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            ' Start and end year and month come from the WorkingDaySettingList, and together they
            ' bound every month that is sent.
            startYear = workingDaySetting.WorkingDaySettingList.GetStartYear()
            startMonth = workingDaySetting.WorkingDaySettingList.GetStartMonth()
            iEndYear = workingDaySetting.WorkingDaySettingList.GetEndYear()
            iEndMonth = workingDaySetting.WorkingDaySettingList.GetEndMonth()

            ' Each year runs from the start month (start year only, else 1) to the end month (end
            ' year only, else 12). Example: start year Y month 11 and end year Y+1 month 2 give
            ' months 11 to 12 for Y and 1 to 2 for Y+1, four SDK calls in all. If the start year
            ' is after the end year, no call is made and the method logs and returns success.
            For iYear = startYear To iEndYear
                '' 年をまたぐ場合は各年の月範囲を求める
                firstMonth = If(iYear = startYear, startMonth, 1)
                lastMonth = If(iYear = iEndYear, iEndMonth, 12)

                ' Within a single year, a start month later than the end month makes this loop run
                ' zero times, so nothing is sent for that year.
                For iMonth = firstMonth To lastMonth

                    '' IN引数セット
                    iSdkIn.SetWorkingDayInf.Year = Convert.ToInt16(iYear)
                    ' Convert.ToInt16 throws OverflowException for a value outside the Int16
                    ' range, rather than truncating it.
                    iSdkIn.SetWorkingDayInf.Month = Convert.ToInt16(iMonth)
                    ' Year and Month are set on SetWorkingDayInf before the converter is handed
                    ' that same structure. iSdkIn is reused for every month, so each pass
                    ' overwrites the previous month's content.
                    CAdminConverter.UpdateFromWorkingDaySettingToSdk(
                        m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting, iSdkIn.SetWorkingDayInf)

                    '' SDK実行
                    Me.myLogger.XmlLog("WriteWorkingDaySetting_In", XmlSerializeToString(iSdkIn))
                    ' Each month is its own SDK call. Input and output are logged per month, which
                    ' gives one request/reply pair in the log for each month sent.
                    iSdkResult = m_sdk.Set_WorkingDay_Setting(iSdkIn, oSdkOut, oSdkError)
                    Me.myLogger.XmlLog("WriteWorkingDaySetting_Out", XmlSerializeToString(oSdkOut))

                    '' SDK戻り値チェック
                    If oSdkError <> 1 Then
                        ' Exit For leaves only the month loop, so i_Result carries the failure out
                        ' to the year loop below.
                        Me.LastSdkError = oSdkError
                        i_Result = False
                        Exit For
                    End If

                Next

                ' Stops the year loop too, so no later month is sent after a failure. Months
                ' already written stay written on the device.
                If Not i_Result Then
                    Exit For
                End If
            Next

            ' Unlike the single-call writers, success or failure is logged once for the whole
            ' range, not once per month.
            If Not i_Result Then
                log("WriteWorkingDaySetting", False)
                Return False
            End If

            log("WriteWorkingDaySetting", True)
            Return True

        End Function

        ''' <summary>
        ''' ネットワーク設定書き込み
        ''' </summary>
        Protected Function WriteNetworkSetting() As Boolean
            ' Each network kind is written only when isModifiedNetworkSetting reports it changed,
            ' in this fixed order from Snmp to Smime. The first failing write returns False at
            ' once: kinds already written stay in place and all later kinds are skipped. If no
            ' kind is modified, no SDK call is made and the method returns True.
            If isModifiedNetworkSetting(ENetworkKind.Snmp) Then
                If Not WriteNetworkSnmpSetting() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.TcpipGeneral) Then
                If Not WriteNetworkTcpipGeneral() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.Lpr) Then
                If Not WriteNetworkLpr() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.RawPort) Then
                If Not WriteNetworkRawPort() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.Ipp) Then
                If Not WriteNetworkIpp() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.Ftpd) Then
                If Not WriteNetworkFtpd() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.FtpClient) Then
                If Not WriteNetworkFtpClient() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.Http) Then
                If Not WriteNetworkHttp() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.MailSend) Then
                If Not WriteNetworkMailSend() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.MailReceive) Then
                If Not WriteNetworkMailReceive() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.Slp) Then
                If Not WriteNetworkSlp() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.Ldap) Then
                If Not WriteNetworkLdap() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.OpenApi) Then
                If Not WriteNetworkOpenApi() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.Filtering) Then
                If Not WriteNetworkFiltering() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.Ntp) Then
                If Not WriteNetworkNtp() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.NetWare) Then
                If Not WriteNetworkNetWare() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.AppleTalk) Then
                If Not WriteNetworkAppleTalk() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.WindowsNetwork) Then
                If Not WriteNetworkWindowsNetwork() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.TcpSocket) Then
                If Not WriteNetworkTcpSocket() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.Bonjour) Then
                If Not WriteNetworkBonjour() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.MailReceiveSmtp) Then
                If Not WriteNetworkMailReceiveSmtp() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.Smime) Then
                If Not WriteNetworkSmime() Then
                    Return False
                End If
            End If
            ' Reached only when every modified kind was written successfully or nothing was
            ' modified.
            Return True
        End Function

        ''' <summary>
        ''' SNMP設定書き込み
        ''' </summary>
        ''' <returns>True：成功、False：失敗</returns>
        Protected Function WriteNetworkSnmpSetting() As Boolean
            '' SDK I/F定義
            Dim SdkError As Integer
            ' The network writers here share cSetNetworkSettingIPData. SetNetworkInfFlag marks
            ' which member of SetNetworkInf the request carries, and each writer fills only its
            ' own member and sets the matching flag.
            Dim SdkIN As New cSetNetworkSettingIPData
            Dim SdkOUT As New cSetNetworkSettingOPData
            Dim SdkResult As Integer

            '' SDK I/F項目作成
            SdkIN.SetNetworkInfFlag = eNetworkInfFlag.Snmp
            CAdminConverter.UpdateFromNetworkSnmpToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Snmp, SdkIN.SetNetworkInf.Snmp)
            ' SetPassword is filled from the SNMP user list's IsSetPassword result, separately
            ' from the converter call.
            SdkIN.SetPassword = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Snmp.UserList.IsSetPassword()

            '' SDK実行
            myLogger.XmlLog("WriteNetworkSnmpSetting_In", XmlSerializeToString(SdkIN.SetNetworkInf.Snmp))
            ' Only the Snmp member of the input and NetworkParaInf.Snmp of the output are logged
            ' around this call, not the whole request and reply.
            SdkResult = m_sdk.Set_Network_Setting(SdkIN, SdkOUT, SdkError)
            myLogger.XmlLog("WriteNetworkSnmpSetting_Out", XmlSerializeToString(SdkOUT.NetworkParaInf.Snmp))

            '' SDK戻り値チェック
            If SdkError = 1 Then
                log("WriteNetworkSnmpSetting", True)
            Else
                ' On failure the error code is kept in LastSdkError. WriteNetworkSetting then
                ' stops before the TCP/IP and later kinds.
                LastSdkError = SdkError
                log("WriteNetworkSnmpSetting", False)
                Return False
            End If

            Return True
        End Function


        ''' <summary>
        ''' TCP/IP共通設定書き込み
        ''' </summary>
        ''' <returns>True：成功、False：失敗</returns>
        Protected Function WriteNetworkTcpipGeneral() As Boolean
            '' SDK I/F定義
            Dim SdkError As Integer
            ' Same pattern as the SNMP write, with the TcpipGeneral flag and member. No password
            ' flag is set here.
            Dim SdkIN As New cSetNetworkSettingIPData
            Dim SdkOUT As New cSetNetworkSettingOPData
            Dim SdkResult As Integer

            '' SDK I/F項目作成
            SdkIN.SetNetworkInfFlag = eNetworkInfFlag.TcpipGeneral
            CAdminConverter.UpdateFromNetworkTcpipGeneralToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral, SdkIN.SetNetworkInf.TcpipGeneral)

            '' SDK実行
            myLogger.XmlLog("WriteNetworkTcpipGeneral_In", XmlSerializeToString(SdkIN.SetNetworkInf.TcpipGeneral))
            ' Only the TcpipGeneral members of input and output appear in the log on either side
            ' of this call.
            SdkResult = m_sdk.Set_Network_Setting(SdkIN, SdkOUT, SdkError)
            myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", XmlSerializeToString(SdkOUT.NetworkParaInf.TcpipGeneral))

            '' SDK戻り値チェック
            If SdkError = 1 Then
                log("WriteNetworkTcpipGeneral", True)
            Else
                LastSdkError = SdkError
                log("WriteNetworkTcpipGeneral", False)
                Return False
            End If

            Return True
        End Function


        ''' <summary>
        ''' LPR書き込み
        ''' </summary>
        ''' <returns>True：成功、False：失敗</returns>
        Protected Function WriteNetworkLpr() As Boolean
            '' SDK I/F定義
            Dim SdkError As Integer
            ' Same pattern, with the Lpr flag and the Lpr member filled from m_targetDevice's
            ' network settings.
            Dim SdkIN As New cSetNetworkSettingIPData
            Dim SdkOUT As New cSetNetworkSettingOPData
            Dim SdkResult As Integer

            '' SDK I/F項目作成
            SdkIN.SetNetworkInfFlag = eNetworkInfFlag.Lpr
            CAdminConverter.UpdateFromNetworkLprToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Lpr, SdkIN.SetNetworkInf.Lpr)

            '' SDK実行
            myLogger.XmlLog("WriteNetworkLpr_In", XmlSerializeToString(SdkIN.SetNetworkInf.Lpr))
            ' The logged output is NetworkParaInf.Lpr, so other members of the reply are not
            ' recorded.
            SdkResult = m_sdk.Set_Network_Setting(SdkIN, SdkOUT, SdkError)
            myLogger.XmlLog("WriteNetworkLpr_Out", XmlSerializeToString(SdkOUT.NetworkParaInf.Lpr))

            '' SDK戻り値チェック
            If SdkError = 1 Then
                log("WriteNetworkLpr", True)
            Else
                LastSdkError = SdkError
                log("WriteNetworkLpr", False)
                Return False
            End If

            Return True
        End Function



        ''' <summary>
        ''' RAW印刷設定書き込み
        ''' </summary>
        ''' <returns>True：成功、False：失敗</returns>
        Protected Function WriteNetworkRawPort() As Boolean
            '' SDK I/F定義
            Dim SdkError As Integer
            ' Same pattern, with the RawPort flag and the RawPort member filled from
            ' m_targetDevice's network settings.
            Dim SdkIN As New cSetNetworkSettingIPData
            Dim SdkOUT As New cSetNetworkSettingOPData
            Dim SdkResult As Integer

            '' SDK I/F項目作成
            SdkIN.SetNetworkInfFlag = eNetworkInfFlag.RawPort
            CAdminConverter.UpdateFromNetworkRawPortToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.RawPort, SdkIN.SetNetworkInf.RawPort)

            '' SDK実行
            myLogger.XmlLog("WriteNetworkRawPort_In", XmlSerializeToString(SdkIN.SetNetworkInf.RawPort))
            ' As in the other network writers, only SdkError equal to 1 counts as success, and any
            ' other code ends WriteNetworkSetting's sequence.
            SdkResult = m_sdk.Set_Network_Setting(SdkIN, SdkOUT, SdkError)
            myLogger.XmlLog("WriteNetworkRawPort_Out", XmlSerializeToString(SdkOUT.NetworkParaInf.RawPort))

            '' SDK戻り値チェック
            If SdkError = 1 Then
                log("WriteNetworkRawPort", True)
            Else
                LastSdkError = SdkError
                log("WriteNetworkRawPort", False)
                Return False
            End If

            ' Reached only when SdkError was 1 for the RawPort write.
            Return True
        End Function


#End Region

    End Class
End Namespace
