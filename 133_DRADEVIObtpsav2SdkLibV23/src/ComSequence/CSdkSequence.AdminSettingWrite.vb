' Pushes the administrator settings held in the target device's data model to the device through
' m_sdk. Each single-call writer follows the same steps: it creates new SDK input and output
' structures, fills the input from the model with a CAdminConverter method, logs the input as XML,
' calls the matching SDK setter and logs the output. It then treats an error code of 1 as success;
' any other code is copied into the class's LastSdkError and the method returns False.
' WriteWorkingDaySetting repeats its call once per month of the model's period.
' WriteNetworkSetting runs the per-protocol network writers in a fixed order, writes only the
' kinds that isModifiedNetworkSetting reports as changed, and stops at the first failure.
Option Strict On

Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.SdkLibV23.Converter
Imports DRADEVIO.bt.psa.v2.SdkLibV23.Logger
Imports DRADEVIO.OpenApiSDK
Imports DRADEVIO.OpenApiSDK.Struct
Imports DRADEVIO.OpenApiSDKv3

Imports System.Xml.Serialization

Namespace ComSequence

Partial Public Class CSdkSequence

#Region "member"


#End Region

#Region "Administrator Setting Write Method"

#Region "Specific function "

    ''' <summary>
    ''' Sends the model's PermanentSetting.Alert section. The result depends only on the error code
    ''' the SDK call reports, not on the call's integer return value.
    ''' </summary>
    Protected Function WriteAlertSetting() As Boolean
        Dim SdkResult As Integer
        ' This local has the same name as the class member LastSdkError. The unqualified name here
        ' and in the SDK call refers to this local, and the member is reached only through Me.
        Dim LastSdkError As Integer
        ' New input and output objects are built on every call, so nothing from an earlier write
        ' carries over into this request.
        Dim setParam As New Outer.Struct.cSetAlertSettingIPData
        Dim setResult As New Outer.Struct.cSetAlertSettingOPData

        ' The converter copies values from the model's Alert object into the SetAlertInf member of
        ' the input. The model itself is only read here.
        CAdminConverter.UpdateFromAlertSettingToSdk(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Alert, _
                                                    setParam.SetAlertInf)

        ' The request is logged before the call, so a failed or throwing SDK call still leaves the
        ' data that was sent in the log.
        myLogger.XmlLog("WriteAlertSetting_In", XmlSerializeToString(setParam))

        ' The SDK fills setResult and reports its error code through the local LastSdkError.
        SdkResult = m_sdk.Set_Alert_Setting(setParam, setResult, LastSdkError)

        myLogger.XmlLog("WriteAlertSetting_Out", XmlSerializeToString(setResult))

        ' Only the value 1 counts as success. The local starts at 0, so if the call leaves it
        ' untouched the write is treated as a failure.
        If LastSdkError <> 1 Then
            ' The class member is updated only on failure. After a successful write it still holds
            ' whatever code an earlier failure left there.
            Me.LastSdkError = LastSdkError
            ' Every writer logs its own name with a success flag exactly once per call, on
            ' whichever branch it takes.
            log("WriteAlertSetting", False)
            Return False
        Else
            log("WriteAlertSetting", True)
            Return True
        End If
    End Function

    ''' <summary>
    ''' Same steps as WriteAlertSetting, but the source is PermanentSetting.SystemPermanentSetting
    ''' and the target is SetSystemInf, sent with Set_System_Setting.
    ''' </summary>
    Protected Function WriteSystemSetting() As Boolean
        Dim SdkResult As Integer
        Dim LastSdkError As Integer
        Dim setParam As New Outer.Struct.cSetSystemSettingIPData
        Dim setResult As New Outer.Struct.cSetSystemSettingOPData

        'SystemSetting
        CAdminConverter.UpdateFromSystemSettingToSdk(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting, _
                                                     setParam.SetSystemInf)

        myLogger.XmlLog("WriteSystemSetting_In", XmlSerializeToString(setParam))

        SdkResult = m_sdk.Set_System_Setting(setParam, setResult, LastSdkError)

        myLogger.XmlLog("WriteSystemSetting_Out", XmlSerializeToString(setResult))

        If LastSdkError <> 1 Then
            Me.LastSdkError = LastSdkError
            log("WriteSystemSetting", False)
            Return False
        Else
            log("WriteSystemSetting", True)
            Return True
        End If
    End Function


    ''' <summary>
    ''' When setToLocalPC is True, the model's date/time is first overwritten with the PC's current
    ''' local time, and that value is what gets sent. When it is False, whatever the model already
    ''' holds is sent unchanged.
    ''' </summary>
    Protected Function WriteDateTimeSetting(ByVal setToLocalPC As Boolean) As Boolean
        Dim SdkResult As Integer
        Dim LastSdkError As Integer
        Dim setParam As New Outer.Struct.cSetDateTimeSettingIPData
        Dim setResult As New Outer.Struct.cSetDateTimeSettingOPData

        '日時設定書込(SetDateTimeSetting)

        If (setToLocalPC = True) Then
            Dim date_time As Date

            ' DateAndTime.Now gives the local time of the machine running this code, not UTC and
            ' not the device's own clock.
            date_time = DateAndTime.Now

            ' This changes the shared model, not just the request. After the call, even a failed
            ' one, the model keeps the PC time, and later reads of DateTimeSetting will see it.
            Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting.Update(date_time)
        End If

        ' Conversion runs after the optional update, so with setToLocalPC True the request carries
        ' the time just captured.
        CAdminConverter.UpdateFromDateTimeSettingToSdk(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting, _
                                                       setParam.SetDateTimeInf)
        ' The flag is set to 1 on every call, whether or not the PC clock was used.
        setParam.DateTimeFlag = 1

        myLogger.XmlLog("WriteDateTimeSetting_In", XmlSerializeToString(setParam))

        SdkResult = m_sdk.Set_DateTime_Setting(setParam, setResult, LastSdkError)

        myLogger.XmlLog("WriteDateTimeSetting_Out", XmlSerializeToString(setResult))

        If LastSdkError <> 1 Then
            Me.LastSdkError = LastSdkError
            log("WriteDateTimeSetting", False)
            Return False
        Else
            log("WriteDateTimeSetting", True)
            Return True
        End If
    End Function

    ''' <summary>
    ''' Same steps for the scan section, taken from PermanentSetting.Scan into SetScanInf and sent
    ''' with Set_Scan_Setting.
    ''' </summary>
    Protected Function WriteScanSetting() As Boolean
        Dim SdkResult As Integer
        Dim LastSdkError As Integer
        Dim setParam As New Outer.Struct.cSetScanSettingIPData
        Dim setResult As New Outer.Struct.cSetScanSettingOPData

        '-------------------------------------------------------
        'Set Scan setting to SDK
        CAdminConverter.UpdateFromScanSettingToSdk(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, _
                                                   setParam.SetScanInf)

        myLogger.XmlLog("WriteScanSetting_In", XmlSerializeToString(setParam))

        SdkResult = m_sdk.Set_Scan_Setting(setParam, setResult, LastSdkError)

        myLogger.XmlLog("WriteScanSetting_Out", XmlSerializeToString(setResult))

        If LastSdkError <> 1 Then
            Me.LastSdkError = LastSdkError
            log("WriteScanSetting", False)
            Return False
        Else
            log("WriteScanSetting", True)
            Return True
        End If

    End Function

    ''' <summary>
    ''' Unlike the other writers in this group, the source here is
    ''' DeviceDetailInfo.DeviceGeneralInfo rather than a PermanentSetting member. The values go into
    ''' SetGeneralInf and are sent with Set_Device_General.
    ''' </summary>
    Protected Function WriteDeviceGeneralSetting() As Boolean
        Dim SdkResult As Integer
        Dim LastSdkError As Integer
        Dim setParam As New Outer.Struct.cSetDeviceGeneralIPData
        Dim setResult As New Outer.Struct.cSetDeviceGeneralOPData

        '装置情報設定書込(SetDeviceGeneralSetting)
        CAdminConverter.UpdateFromDeviceGeneralSettingToSdk(Me.m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo, _
                                                            setParam.SetGeneralInf)

        myLogger.XmlLog("WriteDeviceGeneralSetting_In", XmlSerializeToString(setParam))

        SdkResult = m_sdk.Set_Device_General(setParam, setResult, LastSdkError)

        myLogger.XmlLog("WriteDeviceGeneralSetting_Out", XmlSerializeToString(setResult))

        If LastSdkError <> 1 Then
            Me.LastSdkError = LastSdkError
            log("WriteDeviceGeneralSetting", False)
            Return False
        Else
            log("WriteDeviceGeneralSetting", True)
            Return True
        End If

    End Function

    ''' <summary>
    ''' 動作レベル設定書込処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function WriteOperationLevelSetting() As Boolean
        ' Same steps, taking PermanentSetting.OperationLevel into SetOperationLevelInf and sending
        ' it with Set_OperationLevel_Setting.
        Dim SdkResult As Integer
        Dim LastSdkError As Integer
        Dim setParam As New Outer.Struct.cSetOperationLevelSettingIPData
        Dim setResult As New Outer.Struct.cSetOperationLevelSettingOPData

        'OperationLevelSetting
        CAdminConverter.UpdateFromOperationLevelSettingToSdk(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, _
                                                             setParam.SetOperationLevelInf)

        myLogger.XmlLog("WriteOperationLevelSetting_In", XmlSerializeToString(setParam))

        SdkResult = m_sdk.Set_OperationLevel_Setting(setParam, setResult, LastSdkError)

        myLogger.XmlLog("WriteOperationLevelSetting_Out", XmlSerializeToString(setResult))

        If LastSdkError <> 1 Then
            Me.LastSdkError = LastSdkError
            log("WriteOperationLevelSetting", False)
            Return False
        Else
            log("WriteOperationLevelSetting", True)
            Return True
        End If

    End Function


    ''' <summary>
    ''' Same steps for PermanentSetting.Panel, converted into SetPanelInf and sent with
    ''' Set_Panel_Setting.
    ''' </summary>
    Protected Function WritePanelSetting() As Boolean
        Dim SdkResult As Integer
        Dim LastSdkError As Integer
        Dim setParam As New Outer.Struct.cSetPanelSettingIPData
        Dim setResult As New Outer.Struct.cSetPanelSettingOPData

        '初期表示設定書込(SetPanelSetting)

        CAdminConverter.UpdateFromPanelSettingToSdk(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel, _
                                                    setParam.SetPanelInf)

        myLogger.XmlLog("WritePanelSetting_In", XmlSerializeToString(setParam))

        SdkResult = m_sdk.Set_Panel_Setting(setParam, setResult, LastSdkError)

        myLogger.XmlLog("WritePanelSetting_Out", XmlSerializeToString(setResult))

        If LastSdkError <> 1 Then
            Me.LastSdkError = LastSdkError
            log("WritePanelSetting", False)
            Return False
        Else
            log("WritePanelSetting", True)
            Return True
        End If
    End Function


    ''' <summary>
    ''' Unlike most writers here, the converter receives the whole setParam instead of a
    ''' sub-structure, so it fills the top-level fields of the Tsi input directly.
    ''' </summary>
    Protected Function WriteTsiSetting() As Boolean
        Dim SdkResult As Integer
        Dim LastSdkError As Integer
        Dim setParam As New Outer.Struct.cSetTsiSettingIPData
        Dim setResult As New Outer.Struct.cSetTsiSettingOPData

        '簡易ネットワーク設定書込(SetTsiSetting)
        CAdminConverter.UpdateFromTsiSettingToSdk(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi, _
                                                  setParam)

        myLogger.XmlLog("WriteTsiSetting_In", XmlSerializeToString(setParam))

        SdkResult = m_sdk.Set_Tsi_Setting(setParam, setResult, LastSdkError)

        myLogger.XmlLog("WriteTsiSetting_Out", XmlSerializeToString(setResult))

        If LastSdkError <> 1 Then
            Me.LastSdkError = LastSdkError
            log("WriteTsiSetting", False)
            Return False
        Else
            log("WriteTsiSetting", True)
            Return True
        End If

    End Function

    ''' <summary>
    ''' Same steps for PermanentSetting.Fax, converted into SetFaxInf and sent with Set_Fax_Setting.
    ''' </summary>
    Protected Function WriteFaxSetting() As Boolean
        Dim SdkResult As Integer
        Dim LastSdkError As Integer
        Dim setParam As New Outer.Struct.cSetFaxSettingIPData
        Dim setResult As New Outer.Struct.cSetFaxSettingOPData

        'FAX設定書込(SetFaxSetting)
        CAdminConverter.UpdateFromFaxSettingToSdk(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax, _
                                                  setParam.SetFaxInf)

        myLogger.XmlLog("WriteFaxSetting_In", XmlSerializeToString(setParam))

        SdkResult = m_sdk.Set_Fax_Setting(setParam, setResult, LastSdkError)

        myLogger.XmlLog("WriteFaxSetting_Out", XmlSerializeToString(setResult))

        If LastSdkError <> 1 Then
            Me.LastSdkError = LastSdkError
            log("WriteFaxSetting", False)
            Return False
        Else
            log("WriteFaxSetting", True)
            Return True
        End If

    End Function

    ''' <summary>
    ''' Same steps for PermanentSetting.Power, converted into SetPowerInf and sent with
    ''' Set_Power_Setting.
    ''' </summary>
    Protected Function WritePowerSetting() As Boolean
        Dim SdkResult As Integer
        Dim LastSdkError As Integer
        Dim setParam As New Outer.Struct.cSetPowerSettingIPData
        Dim setResult As New Outer.Struct.cSetPowerSettingOPData

        '省電力機能設定書込(SetPowerSetting)
        CAdminConverter.UpdateFromPowerSettingToSdk(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power, _
                                                    setParam.SetPowerInf)

        myLogger.XmlLog("WritePowerSetting_In", XmlSerializeToString(setParam))

        SdkResult = m_sdk.Set_Power_Setting(setParam, setResult, LastSdkError)

        myLogger.XmlLog("WritePowerSetting_Out", XmlSerializeToString(setResult))

        If LastSdkError <> 1 Then
            Me.LastSdkError = LastSdkError
            log("WritePowerSetting", False)
            Return False
        Else
            log("WritePowerSetting", True)
            Return True
        End If
    End Function

    ''' <summary>
    ''' As in WriteTsiSetting, the converter is given the whole setParam rather than a
    ''' sub-structure, and the result goes out in one Set_WeeklyTimer_Setting call.
    ''' </summary>
    Protected Function WriteWeeklyTimerSetting() As Boolean
        Dim SdkResult As Integer
        Dim LastSdkError As Integer
        Dim setParam As New Outer.Struct.cSetWeeklyTimerSettingIPData
        Dim setResult As New Outer.Struct.cSetWeeklyTimerSettingOPData

        '週間タイマー設定書込(SetWeeklyTimerSetting)
        CAdminConverter.UpdateFromWeeklyTimerSettingToSdk(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer, _
                                                          setParam)
        myLogger.XmlLog("WriteWeeklyTimerSetting_In", XmlSerializeToString(setParam))

        SdkResult = m_sdk.Set_WeeklyTimer_Setting(setParam, setResult, LastSdkError)

        myLogger.XmlLog("WriteWeeklyTimerSetting_Out", XmlSerializeToString(setResult))

        If LastSdkError <> 1 Then
            Me.LastSdkError = LastSdkError
            log("WriteWeeklyTimerSetting", False)
            Return False
        Else
            log("WriteWeeklyTimerSetting", True)
            Return True
        End If

    End Function

    ''' <summary>
    ''' Writes working-day data one month at a time, making one SDK call for each month from the
    ''' list's start month to its end month inclusive. The loop stops at the first month whose call
    ''' fails.
    ''' </summary>
    Protected Function WriteWorkingDaySetting() As Boolean
        Dim ret As Boolean

        ' The period bounds are read once from WorkingDaySettingList before the loop starts. Year
        ' and month here are plain numbers, not Date values.
        Dim start_year As Integer
        Dim start_month As Integer
        Dim end_year As Integer
        Dim end_month As Integer

        Dim year As Integer
        Dim month As Integer
        Dim first_month As Integer
        Dim last_month As Integer
        Dim ans_value As Integer
        Dim LastSdkError As Integer

        'Set Setting Value
        Dim setParam As New Outer.Struct.cSetWorkingDaySettingIPData
        ' setParam and setResult are created once and reused for every month, so each pass
        ' overwrites the previous month's Year and Month in place.
        Dim setResult As New Outer.Struct.cSetWorkingDaySettingOPData

        ' This flag starts as True and is cleared only by a failed month. If the period contains
        ' no months, no SDK call is made and the method reports success.
        ret = True

        '書き込み期間指定
        With Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting

            ' If start_year is greater than end_year, the outer loop never runs. Within a single
            ' year, a start month later than the end month gives an empty inner loop.
            start_year = .WorkingDaySettingList.GetStartYear
            start_month = .WorkingDaySettingList.GetStartMonth

            end_year = .WorkingDaySettingList.GetEndYear
            end_month = .WorkingDaySettingList.GetEndMonth

            '書き込み期間が同一年であっても、複数年であっても対応可能なループ処理とする
            For year = start_year To end_year
                ' Only the first year starts mid-year and only the last year ends mid-year. For
                ' example, a start of month 11 in year Y and an end of month 2 in year Y+1 gives
                ' months 11 and 12 of Y, then 1 and 2 of Y+1: four calls.
                first_month = If(year = start_year, start_month, 1)
                ' When the start and end years are the same, both bounds come from the list, so
                ' only months start_month through end_month are written.
                last_month = If(year = end_year, end_month, 12)
                For month = first_month To last_month
                    '指定月設定書込(SetSetWorkingDaySetting)

                    setParam.SetWorkingDayInf.Year = System.Convert.ToInt16(year)
                    ' Convert.ToInt16 throws OverflowException for values outside the Int16 range.
                    ' Months 1 to 12 always fit.
                    setParam.SetWorkingDayInf.Month = System.Convert.ToInt16(month)
                    ' The whole WorkingDaySetting model is passed on every pass. Year and Month
                    ' are assigned just before this call, so the request being filled already
                    ' names the month.
                    CAdminConverter.UpdateFromWorkingDaySettingToSdk(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting, _
                                                                     setParam.SetWorkingDayInf)

                    myLogger.XmlLog("WriteWorkingDaySetting_In", XmlSerializeToString(setParam))

                    ' One SDK call per month. The error code is checked right after each call,
                    ' before the next month is tried.
                    ans_value = m_sdk.Set_WorkingDay_Setting(setParam, setResult, LastSdkError)

                    myLogger.XmlLog("WriteWorkingDaySetting_Out", XmlSerializeToString(setResult))

                    ' Success again means an error code of exactly 1. The failing code is stored
                    ' in the class member before the loops are left.
                    If LastSdkError <> 1 Then
                        Me.LastSdkError = LastSdkError
                        ret = False
                        ' This Exit For leaves only the month loop. The year loop is left by the
                        ' check on ret that follows it. Months already written stay written;
                        ' nothing is undone.
                        Exit For
                    End If

                Next
                'フラグが倒れていればエラー発生のため、ループを抜ける
                If ret = False Then
                    ' Without this exit, the year loop would go on and write the following years
                    ' even though a month has already failed.
                    Exit For
                End If
            Next
        End With

        ' Only one log entry is made for the whole period, not one per month, so the log does not
        ' show which month failed.
        If ret = False Then
            log("WriteWorkingDaySetting", False)
            Return False
        End If

        log("WriteWorkingDaySetting", True)
        Return True

    End Function

#End Region

#Region "Network Settings function"

    ''' <summary>
    ''' ネットワーク設定書込処理
    ''' </summary>
    ''' <returns>True:成功  False:失敗</returns>
    ''' <remarks>【注意】　正常終了(0)以外のエラーが発生する可能性がある関数！</remarks>
    Protected Function WriteNetworkSetting() As Boolean

        'SNMP送信：修正あり？
        If isModifiedNetworkSetting(ENetworkKind.Snmp) Then
            'SNMP送信書込(SetNetworkInfFlag=0)
            If WriteNetworkSnmpSetting() = False Then
                ' Returning here skips every later kind, including modified ones. Kinds already
                ' written earlier in this sequence keep their new values on the device.
                Return False
            End If
        End If
        'TCP/IP共通：修正あり？
        If isModifiedNetworkSetting(ENetworkKind.TcpipGeneral) Then
            'TCP/IP共通書込(SetNetworkInfFlag=1)
            If WriteNetworkTcpipGeneral() = False Then
                Return False
            End If
        End If
        'LPR：修正あり？
        If isModifiedNetworkSetting(ENetworkKind.Lpr) Then
            'LPR:書込(SetNetworkInfFlag=2)
            If WriteNetworkLpr() = False Then
                Return False
            End If
        End If
        'RAW Port：修正あり？
        If isModifiedNetworkSetting(ENetworkKind.RawPort) Then
            'RAW Port書込(SetNetworkInfFlag=3)
            If WriteNetworkRawPort() = False Then
                Return False
            End If
        End If
        'IPP：修正あり？
        If isModifiedNetworkSetting(ENetworkKind.Ipp) Then
            'IPP書込(SetNetworkInfFlag=4)
            If WriteNetworkIpp() = False Then
                Return False
            End If
        End If
        'FTPサーバ：修正あり？
        If isModifiedNetworkSetting(ENetworkKind.Ftpd) Then
            'FTPサーバ書込(SetNetworkInfFlag=5)
            If WriteNetworkFtpd() = False Then
                Return False
            End If
        End If
        'FTPクライアント：修正あり？
        If isModifiedNetworkSetting(ENetworkKind.FtpClient) Then
            'FTPクライアント書込(SetNetworkInfFlag=6)
            If WriteNetworkFtpClient() = False Then
                Return False
            End If
        End If
        'HTTP：修正あり？
        If isModifiedNetworkSetting(ENetworkKind.Http) Then
            'HTTP書込(SetNetworkInfFlag=7)
            If WriteNetworkHttp() = False Then
                Return False
            End If
        End If
        'メール送信：修正あり？
        If isModifiedNetworkSetting(ENetworkKind.MailSend) Then
            'メール送信書込(SetNetworkInfFlag=8)
            If WriteNetworkMailSend() = False Then
                Return False
            End If
        End If
        'メール受信：修正あり？
        If isModifiedNetworkSetting(ENetworkKind.MailReceive) Then
            'メール受信書込(SetNetworkInfFlag=9)
            If WriteNetworkMailReceive() = False Then
                Return False
            End If
        End If
        'SLP：修正あり？
        If isModifiedNetworkSetting(ENetworkKind.Slp) Then
            'SLP書込(SetNetworkInfFlag=10)
            If WriteNetworkSlp() = False Then
                Return False
            End If
        End If
        'LDAP：修正あり？
        If isModifiedNetworkSetting(ENetworkKind.Ldap) Then
            'LDAP書込(SetNetworkInfFlag=11)
            If WriteNetworkLdap() = False Then
                Return False
            End If
        End If
        'OpenAPI：修正あり？
        If isModifiedNetworkSetting(ENetworkKind.OpenApi) Then
            'OpenAPI書込(SetNetworkInfFlag=12)
            If WriteNetworkOpenApi() = False Then
                Return False
            End If
        End If
        'フィルタリング：修正あり？
        If isModifiedNetworkSetting(ENetworkKind.Filtering) Then
            'フィルタリング書込(SetNetworkInfFlag=13)
            If WriteNetworkFiltering() = False Then
                Return False
            End If
        End If
        'ネットワークタイム：修正あり？
        If isModifiedNetworkSetting(ENetworkKind.Ntp) Then
            'ネットワークタイム書込(SetNetworkInfFlag=14)
            If WriteNetworkNtp() = False Then
                Return False
            End If
        End If
        'NetWare：修正あり？
        If isModifiedNetworkSetting(ENetworkKind.NetWare) Then
            'NetWare書込(SetNetworkInfFlag=15)
            If WriteNetworkNetWare() = False Then
                Return False
            End If
        End If
        'AppleTalk：修正あり？
        If isModifiedNetworkSetting(ENetworkKind.AppleTalk) Then
            'AppleTalk書込(SetNetworkInfFlag=16)
            If WriteNetworkAppleTalk() = False Then
                Return False
            End If
        End If
        'ネットワーク共通：修正あり？
        If isModifiedNetworkSetting(ENetworkKind.WindowsNetwork) Then
            'ネットワーク共通書込(SetNetworkInfFlag=17)
            If WriteNetworkWindowsNetwork() = False Then
                Return False
            End If
        End If
        'TCPソケット：修正あり？
        If isModifiedNetworkSetting(ENetworkKind.TcpSocket) Then
            'TCPソケット書込(SetNetworkInfFlag=18)
            If WriteNetworkTcpSocket() = False Then
                Return False
            End If
        End If
        'ネットワーク設定(隠し機能)：修正あり？
        If isModifiedNetworkSetting(ENetworkKind.Bonjour) Then
            'ネットワーク設定(隠し機能)書込(SetNetworkInfFlag=19)
            If WriteNetworkBonjour() = False Then
                Return False
            End If
        End If

        ' Reached when no kind was modified or when every modified kind was written successfully.
        ' In both cases the method returns True.
        Return True
    End Function

    ''' <summary>
    ''' NetworkSettings - Snmp変更
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function WriteNetworkSnmpSetting() As Boolean
        Dim SdkResult As Integer
        Dim LastSdkError As Integer
        Dim setParam As New Outer.Struct.cSetNetworkSettingIPData
        Dim setResult As New Outer.Struct.cSetNetworkSettingOPData


        ' Every network writer uses the same Set_Network_Setting call and input type. The flag
        ' names the single sub-structure this call fills, so the flag and the filled member must
        ' be changed together.
        setParam.SetNetworkInfFlag = Outer.Struct.eNetworkInfFlag.DoSetSnmp

        CAdminConverter.UpdateFromNetworkSnmpToSdk(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Snmp, _
                                                   setParam.SetNetworkInf.Snmp)

        'SNMPパスワード修正ありフラグ
        setParam.SetPassword = Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Snmp.UserList.IsSetPassword()


        ' Only the Snmp sub-structure is logged, not the whole setParam, so SetNetworkInfFlag and
        ' SetPassword do not appear in this log entry.
        myLogger.XmlLog("WriteNetworkSnmpSetting_In", XmlSerializeToString(setParam.SetNetworkInf.Snmp))

        ' setParam now carries the flag, the converted Snmp values and the password-changed flag
        ' taken from the model's SNMP user list.
        SdkResult = m_sdk.Set_Network_Setting(setParam, setResult, LastSdkError)

        ' Only the Snmp part of the result is logged. Other members of NetworkParaInf are not
        ' recorded.
        myLogger.XmlLog("WriteNetworkSnmpSetting_Out", XmlSerializeToString(setResult.NetworkParaInf.Snmp))

        If LastSdkError <> 1 Then
            Me.LastSdkError = LastSdkError
            log("WriteNetworkSnmpSetting", False)
            Return False
        Else
            log("WriteNetworkSnmpSetting", True)
            Return True
        End If

    End Function

    ''' <summary>
    ''' Writes the TCP/IP common settings. This writer never assigns SetPassword, so that field
    ''' keeps the value a newly created input object starts with.
    ''' </summary>
    Protected Function WriteNetworkTcpipGeneral() As Boolean
        Dim SdkResult As Integer
        Dim LastSdkError As Integer
        Dim setParam As New Outer.Struct.cSetNetworkSettingIPData
        Dim setResult As New Outer.Struct.cSetNetworkSettingOPData

        ' The flag matches the TcpipGeneral member filled below. Both the logged input and the
        ' logged output are limited to that member.
        setParam.SetNetworkInfFlag = Outer.Struct.eNetworkInfFlag.DoSetTcpipGeneral

        CAdminConverter.UpdateFromNetworkTcpipGeneralToSdk(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral, _
                                                           setParam.SetNetworkInf.TcpipGeneral)

        myLogger.XmlLog("WriteNetworkTcpipGeneral_In", XmlSerializeToString(setParam.SetNetworkInf.TcpipGeneral))

        SdkResult = m_sdk.Set_Network_Setting(setParam, setResult, LastSdkError)

        myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", XmlSerializeToString(setResult.NetworkParaInf.TcpipGeneral))

        If LastSdkError <> 1 Then
            Me.LastSdkError = LastSdkError
            log("WriteNetworkTcpipGeneral", False)
            Return False
        Else
            log("WriteNetworkTcpipGeneral", True)
            Return True
        End If
    End Function

    ''' <summary>
    ''' Writes the LPR section through the shared network call. Only the Lpr input and output
    ''' members are logged.
    ''' </summary>
    Protected Function WriteNetworkLpr() As Boolean
        Dim SdkResult As Integer
        Dim LastSdkError As Integer
        Dim setParam As New Outer.Struct.cSetNetworkSettingIPData
        Dim setResult As New Outer.Struct.cSetNetworkSettingOPData

        ' This flag pairs with filling SetNetworkInf.Lpr in the next step.
        setParam.SetNetworkInfFlag = Outer.Struct.eNetworkInfFlag.DoSetLpr


        CAdminConverter.UpdateFromNetworkLprToSdk(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Lpr, _
                                                  setParam.SetNetworkInf.Lpr)

        myLogger.XmlLog("WriteNetworkLpr_In", XmlSerializeToString(setParam.SetNetworkInf.Lpr))

        SdkResult = m_sdk.Set_Network_Setting(setParam, setResult, LastSdkError)

        myLogger.XmlLog("WriteNetworkLpr_Out", XmlSerializeToString(setResult.NetworkParaInf.Lpr))

        If LastSdkError <> 1 Then
            Me.LastSdkError = LastSdkError
            log("WriteNetworkLpr", False)
            Return False
        Else
            log("WriteNetworkLpr", True)
            Return True
        End If
    End Function

    ''' <summary>
    ''' Writes the RAW port section using the same steps as the other network writers.
    ''' </summary>
    Protected Function WriteNetworkRawPort() As Boolean
        Dim SdkResult As Integer
        Dim LastSdkError As Integer
        Dim setParam As New Outer.Struct.cSetNetworkSettingIPData
        Dim setResult As New Outer.Struct.cSetNetworkSettingOPData

        ' This flag pairs with filling SetNetworkInf.RawPort in the next step.
        setParam.SetNetworkInfFlag = Outer.Struct.eNetworkInfFlag.DoSetRawPort


        CAdminConverter.UpdateFromNetworkRawPortToSdk(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.RawPort, _
                                                      setParam.SetNetworkInf.RawPort)

        myLogger.XmlLog("WriteNetworkRawPort_In", XmlSerializeToString(setParam.SetNetworkInf.RawPort))

        SdkResult = m_sdk.Set_Network_Setting(setParam, setResult, LastSdkError)

        myLogger.XmlLog("WriteNetworkRawPort_Out", XmlSerializeToString(setResult.NetworkParaInf.RawPort))

        If LastSdkError <> 1 Then
            Me.LastSdkError = LastSdkError
            log("WriteNetworkRawPort", False)
            Return False
        Else
            log("WriteNetworkRawPort", True)
            Return True
        End If
    End Function

    ''' <summary>
    ''' Writes the IPP section. Like the SNMP writer, it also sets SetPassword before the call.
    ''' </summary>
    Protected Function WriteNetworkIpp() As Boolean
        Dim SdkResult As Integer
        Dim LastSdkError As Integer
        Dim setParam As New Outer.Struct.cSetNetworkSettingIPData
        Dim setResult As New Outer.Struct.cSetNetworkSettingOPData

        ' This flag pairs with filling SetNetworkInf.Ipp in the next step.
        setParam.SetNetworkInfFlag = Outer.Struct.eNetworkInfFlag.DoSetIpp

        CAdminConverter.UpdateFromNetworkIppToSdk(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ipp, _
                                                  setParam.SetNetworkInf.Ipp)

        'Password change flag
        setParam.SetPassword = Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ipp.IppAuthentication.IsPasswordEnable

        ' By this point SetPassword holds IppAuthentication.IsPasswordEnable from the model,
        ' whereas the SNMP writer takes its flag from UserList.IsSetPassword().
        myLogger.XmlLog("WriteNetworkIpp_In", XmlSerializeToString(setParam.SetNetworkInf.Ipp))

        SdkResult = m_sdk.Set_Network_Setting(setParam, setResult, LastSdkError)

        myLogger.XmlLog("WriteNetworkIpp_Out", XmlSerializeToString(setResult.NetworkParaInf.Ipp))

        If LastSdkError <> 1 Then
            Me.LastSdkError = LastSdkError
            log("WriteNetworkIpp", False)
            Return False
        Else
            log("WriteNetworkIpp", True)
            Return True
        End If
    End Function

    ''' <summary>
    ''' Writes the FTP server section using the same steps as the other network writers, without
    ''' setting SetPassword.
    ''' </summary>
    Protected Function WriteNetworkFtpd() As Boolean
        Dim SdkResult As Integer
        Dim LastSdkError As Integer
        Dim setParam As New Outer.Struct.cSetNetworkSettingIPData
        Dim setResult As New Outer.Struct.cSetNetworkSettingOPData

        ' This flag pairs with filling SetNetworkInf.Ftpd in the next step. Only that member is
        ' logged, on both input and output.
        setParam.SetNetworkInfFlag = Outer.Struct.eNetworkInfFlag.DoSetFtpd

        CAdminConverter.UpdateFromNetworkFtpdToSdk(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ftpd, _
                                                   setParam.SetNetworkInf.Ftpd)

        myLogger.XmlLog("WriteNetworkFtpd_In", XmlSerializeToString(setParam.SetNetworkInf.Ftpd))

        SdkResult = m_sdk.Set_Network_Setting(setParam, setResult, LastSdkError)

        myLogger.XmlLog("WriteNetworkFtpd_Out", XmlSerializeToString(setResult.NetworkParaInf.Ftpd))

        If LastSdkError <> 1 Then
            Me.LastSdkError = LastSdkError
            log("WriteNetworkFtpd", False)
            Return False
        Else
            log("WriteNetworkFtpd", True)
            Return True
        End If

    End Function

#End Region
#End Region

End Class

End Namespace
