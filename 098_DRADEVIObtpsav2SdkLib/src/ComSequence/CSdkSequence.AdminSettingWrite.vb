' Pushes device admin settings and selected network settings from the in-memory device data in
' m_targetDevice to the device through m_sdk. Each Write method creates a fresh SDK input/output
' pair and fills the input from one part of the device data with a CAdminConverter
' UpdateFrom...ToSdk call. It then logs input and output as XML around a single Set_ call and
' returns True only when sOpErr comes back as 1; any other value is stored in LastSdkError before
' returning False. WriteNetworkSetting runs the per-protocol network writers in a fixed order and
' stops at the first failure. WriteWorkingDaySetting repeats its SDK call once per month across a
' year/month range.
#Region "Imports"
Option Explicit On

Imports DRADEVIO.BusinessTechnologies
Imports WeltaRel = DRADEVIO.BusinessTechnologies

Imports WeltaRelPsaV2SdkLibLogger = DRADEVIO.bt.psa.v2.SdkLib.Logger
Imports WeltaRelPsaV2DataObject = DRADEVIO.bt.psa.v2.DataObject
Imports WeltaRelPsaV2SdkLibConconst = DRADEVIO.bt.psa.v2.SdkLib.Const
Imports WeltaRelPsaV2SdkLibConverter = DRADEVIO.bt.psa.v2.SdkLib.Converter

Imports KmOapi = DRADEVIO.OpenApiSDKv3
Imports KmOapiIf = DRADEVIO.OpenApiSDKv3.Outer
Imports KmOapiIfS = DRADEVIO.OpenApiSDKv3.Outer.Struct
Imports KmOapiIfE = DRADEVIO.OpenApiSDKv3.Outer.Enumerate
Imports KmSdkConvert = DradeVio.SdkConvert

Imports System.Xml.Serialization

#End Region

Namespace ComSequence
    Partial Public Class CSdkSequence

#Region "Member variables"
#End Region


#Region "Admin"

        ''' <summary>
        ''' Write DateTimeSettings to the device
        ''' </summary>
        Protected Function WriteDateTimeSetting(ByVal setToLocalPC As Boolean) As Boolean
            ' Success is decided by sOpErr, which the SDK call fills ByRef; retCd receives the
            ' call's return value.
            Dim retCd As Integer
            Dim sOpErr As Integer
            Dim SdkIpData As New KmOapiIfS.cSetDateTimeSettingIPData
            Dim SdkOpData As New KmOapiIfS.cSetDateTimeSettingOPData

            ' When setToLocalPC is True, the held DateTimeSetting is overwritten with the local
            ' clock before conversion, so the device receives the PC's time. The data object keeps
            ' that new value even if the SDK call later fails. When False, whatever time the data
            ' object already holds is sent.
            If setToLocalPC Then
                Dim now As Date = Microsoft.VisualBasic.Now
                m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting.Update(now)
            End If
            ' The converter fills only the SetDateTimeInf sub-structure, so DateTimeFlag on the
            ' outer input object must be set separately below.
            WeltaRelPsaV2SdkLibConverter.CAdminConverter.UpdateFromDateTimeSettingToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting, SdkIpData.SetDateTimeInf)
            SdkIpData.DateTimeFlag = 1 ' operation flag (For option = DateTime/Ntp)
            ' The input is logged before the call, so the request is recorded even when the device
            ' rejects it.
            myLogger.XmlLog("WriteDateTimeSetting_In", XmlSerializeToString(SdkIpData))
            ' sOpErr is passed ByRef and read on the next check; its value after the call is the
            ' only thing that decides the method's result.
            retCd = m_sdk.Set_DateTime_Setting(SdkIpData, SdkOpData, sOpErr)
            myLogger.XmlLog("WriteDateTimeSetting_Out", XmlSerializeToString(SdkOpData))

            'check the result.
            If sOpErr = 1 Then
                ' 1 is the only value treated as success. For example, 0 or 2 both take the
                ' failure branch.
                log("WriteDateTimeSetting", True)
            Else
                ' LastSdkError keeps the SDK's code after a False return, so the caller can find
                ' out why the write failed. It is only written on failure, so a later success
                ' leaves an older code in place.
                LastSdkError = sOpErr
                log("WriteDateTimeSetting", False)
                Return False
            End If
            Return True
        End Function


        ''' <summary>
        ''' Write ScanSettings to the device
        ''' </summary>
        Protected Function WriteScanSetting() As Boolean
            Dim retCd As Integer
            Dim sOpErr As Integer
            ' The input and output objects are new on each call, so nothing from an earlier write
            ' carries over into this request.
            Dim SdkIpData As New KmOapiIfS.cSetScanSettingIPData
            Dim SdkOpData As New KmOapiIfS.cSetScanSettingOPData

            ' Scan settings come from PermanentSetting.Scan and fill only SetScanInf inside the
            ' input object.
            WeltaRelPsaV2SdkLibConverter.CAdminConverter.UpdateFromScanSettingToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, SdkIpData.SetScanInf)

            myLogger.XmlLog("WriteScanSetting_In", XmlSerializeToString(SdkIpData))
            ' The output object is logged right after the call, whatever sOpErr reports, so failed
            ' responses are kept for diagnosis.
            retCd = m_sdk.Set_Scan_Setting(SdkIpData, SdkOpData, sOpErr)
            myLogger.XmlLog("WriteScanSetting_Out", XmlSerializeToString(SdkOpData))

            'check the result.
            If sOpErr = 1 Then
                log("WriteScanSetting", True)
            Else
                ' This is the same failure handling as the other writers: store the code, log
                ' False, and return False.
                LastSdkError = sOpErr
                log("WriteScanSetting", False)
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Write DeviceGeneralSetting to the device
        ''' </summary>
        Protected Function WriteDeviceGeneralSetting() As Boolean
            Dim retCd As Integer
            Dim sOpErr As Integer
            Dim SdkIpData As New KmOapiIfS.cSetDeviceGeneralIPData
            Dim SdkOpData As New KmOapiIfS.cSetDeviceGeneralOPData

            ' Unlike the PermanentSetting-based writers, the source here is
            ' DeviceDetailInfo.DeviceGeneralInfo. It fills SetGeneralInf.
            WeltaRelPsaV2SdkLibConverter.CAdminConverter.UpdateFromDeviceGeneralSettingToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo, SdkIpData.SetGeneralInf)

            myLogger.XmlLog("WriteDeviceGeneralSetting_In", XmlSerializeToString(SdkIpData))
            ' Device general data goes through its own Set_Device_General call rather than a
            ' settings-specific Set_ call.
            retCd = m_sdk.Set_Device_General(SdkIpData, SdkOpData, sOpErr)
            myLogger.XmlLog("WriteDeviceGeneralSetting_Out", XmlSerializeToString(SdkOpData))

            'check the result.
            If sOpErr = 1 Then
                log("WriteDeviceGeneralSetting", True)
            Else
                LastSdkError = sOpErr
                log("WriteDeviceGeneralSetting", False)
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Write OperationLevelSetting to the device
        ''' </summary>
        Protected Function WriteOperationLevelSetting() As Boolean
            Dim retCd As Integer
            Dim sOpErr As Integer
            Dim SdkIpData As New KmOapiIfS.cSetOperationLevelSettingIPData
            Dim SdkOpData As New KmOapiIfS.cSetOperationLevelSettingOPData

            ' Operation level data comes from PermanentSetting.OperationLevel and fills
            ' SetOperationLevelInf.
            WeltaRelPsaV2SdkLibConverter.CAdminConverter.UpdateFromOperationLevelSettingToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, SdkIpData.SetOperationLevelInf)

            myLogger.XmlLog("WriteOperationLevelSetting_In", XmlSerializeToString(SdkIpData))
            ' The outcome is judged by sOpErr below, as in the other writers.
            retCd = m_sdk.Set_OperationLevel_Setting(SdkIpData, SdkOpData, sOpErr)
            myLogger.XmlLog("WriteOperationLevelSetting_Out", XmlSerializeToString(SdkOpData))

            'check the result.
            If sOpErr = 1 Then
                log("WriteOperationLevelSetting", True)
            Else
                LastSdkError = sOpErr
                log("WriteOperationLevelSetting", False)
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Write PanelSetting to the device
        ''' </summary>
        Protected Function WritePanelSetting() As Boolean
            Dim retCd As Integer
            Dim sOpErr As Integer
            Dim SdkIpData As New KmOapiIfS.cSetPanelSettingIPData
            Dim SdkOpData As New KmOapiIfS.cSetPanelSettingOPData

            ' Panel settings come from PermanentSetting.Panel and fill SetPanelInf.
            WeltaRelPsaV2SdkLibConverter.CAdminConverter.UpdateFromPanelSettingToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel, SdkIpData.SetPanelInf)

            myLogger.XmlLog("WritePanelSetting_In", XmlSerializeToString(SdkIpData))
            ' Only the single Set_Panel_Setting call is made; there is no retry when it fails.
            retCd = m_sdk.Set_Panel_Setting(SdkIpData, SdkOpData, sOpErr)
            myLogger.XmlLog("WritePanelSetting_Out", XmlSerializeToString(SdkOpData))

            'check the result.
            If sOpErr = 1 Then
                log("WritePanelSetting", True)
            Else
                LastSdkError = sOpErr
                log("WritePanelSetting", False)
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Write TsiSetting to the device
        ''' </summary>
        Protected Function WriteTsiSetting() As Boolean
            Dim retCd As Integer
            Dim sOpErr As Integer
            Dim SdkIpData As New KmOapiIfS.cSetTsiSettingIPData
            Dim SdkOpData As New KmOapiIfS.cSetTsiSettingOPData

            ' The converter receives the whole SdkIpData here, not a sub-structure, so it sets
            ' top-level fields of the input directly.
            WeltaRelPsaV2SdkLibConverter.CAdminConverter.UpdateFromTsiSettingToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi, SdkIpData)

            myLogger.XmlLog("WriteTsiSetting_In", XmlSerializeToString(SdkIpData))
            ' The whole input object is logged above, including any top-level fields the converter
            ' set.
            retCd = m_sdk.Set_Tsi_Setting(SdkIpData, SdkOpData, sOpErr)
            myLogger.XmlLog("WriteTsiSetting_Out", XmlSerializeToString(SdkOpData))

            'check the result.
            If sOpErr = 1 Then
                log("WriteTsiSetting", True)
            Else
                LastSdkError = sOpErr
                log("WriteTsiSetting", False)
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Write FaxSetting to the device
        ''' </summary>
        Protected Function WriteFaxSetting() As Boolean
            Dim retCd As Integer
            Dim sOpErr As Integer
            Dim SdkIpData As New KmOapiIfS.cSetFaxSettingIPData
            Dim SdkOpData As New KmOapiIfS.cSetFaxSettingOPData

            ' Fax settings come from PermanentSetting.Fax and fill SetFaxInf.
            WeltaRelPsaV2SdkLibConverter.CAdminConverter.UpdateFromFaxSettingToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax, SdkIpData.SetFaxInf)

            myLogger.XmlLog("WriteFaxSetting_In", XmlSerializeToString(SdkIpData))
            ' If this call fails, LastSdkError holds the fax write's code for the caller.
            retCd = m_sdk.Set_Fax_Setting(SdkIpData, SdkOpData, sOpErr)
            myLogger.XmlLog("WriteFaxSetting_Out", XmlSerializeToString(SdkOpData))

            'check the result.
            If sOpErr = 1 Then
                log("WriteFaxSetting", True)
            Else
                LastSdkError = sOpErr
                log("WriteFaxSetting", False)
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Write PowerSetting to the device
        ''' </summary>
        Protected Function WritePowerSetting() As Boolean
            Dim retCd As Integer
            Dim sOpErr As Integer
            Dim SdkIpData As New KmOapiIfS.cSetPowerSettingIPData
            Dim SdkOpData As New KmOapiIfS.cSetPowerSettingOPData

            ' Power settings come from PermanentSetting.Power and fill SetPowerInf.
            WeltaRelPsaV2SdkLibConverter.CAdminConverter.UpdateFromPowerSettingToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power, SdkIpData.SetPowerInf)

            myLogger.XmlLog("WritePowerSetting_In", XmlSerializeToString(SdkIpData))
            ' The success check below treats only sOpErr = 1 as a completed write.
            retCd = m_sdk.Set_Power_Setting(SdkIpData, SdkOpData, sOpErr)
            myLogger.XmlLog("WritePowerSetting_Out", XmlSerializeToString(SdkOpData))

            'check the result.
            If sOpErr = 1 Then
                log("WritePowerSetting", True)
            Else
                LastSdkError = sOpErr
                log("WritePowerSetting", False)
                Return False
            End If

            Return True

        End Function

        ''' <summary>
        ''' Write WeeklyTimerSetting to the device
        ''' </summary>
        Protected Function WriteWeeklyTimerSetting() As Boolean
            Dim retCd As Integer
            Dim sOpErr As Integer
            Dim SdkIpData As New KmOapiIfS.cSetWeeklyTimerSettingIPData
            Dim SdkOpData As New KmOapiIfS.cSetWeeklyTimerSettingOPData

            ' As with the Tsi writer, the whole input object is handed to the converter rather
            ' than a sub-structure.
            WeltaRelPsaV2SdkLibConverter.CAdminConverter.UpdateFromWeeklyTimerSettingToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer, SdkIpData)

            myLogger.XmlLog("WriteWeeklyTimerSetting_In", XmlSerializeToString(SdkIpData))
            ' One call sends the whole weekly timer setting; there is no per-day loop, unlike the
            ' working-day writer.
            retCd = m_sdk.Set_WeeklyTimer_Setting(SdkIpData, SdkOpData, sOpErr)
            myLogger.XmlLog("WriteWeeklyTimerSetting_Out", XmlSerializeToString(SdkOpData))

            'check the result.
            If sOpErr = 1 Then
                log("WriteWeeklyTimerSetting", True)
            Else
                LastSdkError = sOpErr
                log("WriteWeeklyTimerSetting", False)
                Return False
            End If

            Return True

        End Function

        ''' <summary>
        ''' Write WorkingDaySetting to the device
        ''' </summary>
        ''' <returns>success or not</returns>
        Protected Function WriteWorkingDaySetting() As Boolean

            ' One SDK call is made per month in the range the list reports. The input and output
            ' objects are created once and reused for every month, so fields the converter does
            ' not rewrite keep the previous month's values.
            Dim retCd As Integer
            Dim sOpErr As Integer
            Dim SdkIpData As New KmOapiIfS.cSetWorkingDaySettingIPData
            Dim SdkOpData As New KmOapiIfS.cSetWorkingDaySettingOPData
            ' finalRet records whether every monthly call succeeded. It starts True, so an empty
            ' range also returns True.
            Dim finalRet As Boolean

            finalRet = True
            Dim workingDaySetting As WeltaRelPsaV2DataObject.Device.AdminSetting.Permanent.CWorkingDaySetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            ' The range bounds come from the list's Get... methods. If the start lies after the
            ' end, both loops run zero times and the method logs success without calling the SDK.
            Dim StartYear As Integer = workingDaySetting.WorkingDaySettingList.GetStartYear()
            Dim StartMonth As Integer = workingDaySetting.WorkingDaySettingList.GetStartMonth()
            Dim EndYear As Integer = workingDaySetting.WorkingDaySettingList.GetEndYear()
            Dim EndMonth As Integer = workingDaySetting.WorkingDaySettingList.GetEndMonth()

            ' This walks every month from start to end. For example, StartYear Y with StartMonth
            ' 11 and EndYear Y+1 with EndMonth 2 gives months 11 and 12 of Y, then 1 and 2 of Y+1:
            ' four calls.
            For y = StartYear To EndYear
                ' Only the first year starts at StartMonth and only the last year stops at
                ' EndMonth; middle years cover months 1 to 12. When start and end are the same
                ' year, both bounds apply to that one year.
                Dim firstMonth As Integer = If(y = StartYear, StartMonth, 1)
                Dim lastMonth As Integer = If(y = EndYear, EndMonth, 12)
                For m = firstMonth To lastMonth
                    ' Convert.ToInt16 throws OverflowException for a year outside the Int16 range
                    ' rather than truncating it.
                    SdkIpData.SetWorkingDayInf.Year = Convert.ToInt16(y)
                    SdkIpData.SetWorkingDayInf.Month = Convert.ToInt16(m)
                    ' Year and Month are set before the converter runs, and the same whole
                    ' WorkingDaySetting is passed on every pass.
                    WeltaRelPsaV2SdkLibConverter.CAdminConverter.UpdateFromWorkingDaySettingToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting, SdkIpData.SetWorkingDayInf)

                    myLogger.XmlLog("WriteWorkingDaySetting_In", XmlSerializeToString(SdkIpData))
                    ' Each month's request is logged and sent separately, so the log shows one
                    ' In/Out pair per month.
                    retCd = m_sdk.Set_WorkingDay_Setting(SdkIpData, SdkOpData, sOpErr)
                    myLogger.XmlLog("WriteWorkingDaySetting_Out", XmlSerializeToString(SdkOpData))

                    'check the result.
                    If sOpErr = 1 Then

                    Else
                        ' The first failing month stops the inner loop, and its code is kept in
                        ' LastSdkError. Calls already made for earlier months are not undone here.
                        LastSdkError = sOpErr
                        finalRet = False
                        Exit For
                    End If
                Next
                ' This exits the outer loop too, so no later year is attempted after a failure.
                If False = finalRet Then
                    Exit For
                End If
            Next

            ' The success or failure log is written once for the whole range, not per month.
            If finalRet Then
                log("WriteWorkingDaySetting", True)
            Else
                log("WriteWorkingDaySetting", False)
                Return False
            End If

            Return True
        End Function
#End Region


#Region "Network"

        ''' <summary>
        ''' The network kinds are checked in this fixed order, and only those
        ''' isModifiedNetworkSetting flags are written. The first writer that fails returns False at
        ''' once, so later kinds are skipped while earlier ones have already been sent. If no kind
        ''' is flagged, the method returns True without any SDK call.
        ''' </summary>
        Protected Function WriteNetworkSetting() As Boolean
            ' Each block uses the same pattern: check the kind, call its writer, and stop on
            ' failure. A new kind needs both a check and a writer added here.
            If isModifiedNetworkSetting(ENetworkKind.Snmp) Then
                If Not WriteNetworkSnmpSetting() Then Return False
            End If
            If isModifiedNetworkSetting(ENetworkKind.TcpipGeneral) Then
                If Not WriteNetworkTcpipGeneral() Then Return False
            End If
            If isModifiedNetworkSetting(ENetworkKind.Lpr) Then
                If Not WriteNetworkLpr() Then Return False
            End If
            If isModifiedNetworkSetting(ENetworkKind.RawPort) Then
                If Not WriteNetworkRawPort() Then Return False
            End If
            If isModifiedNetworkSetting(ENetworkKind.Ipp) Then
                If Not WriteNetworkIpp() Then Return False
            End If
            If isModifiedNetworkSetting(ENetworkKind.Ftpd) Then
                If Not WriteNetworkFtpd() Then Return False
            End If
            If isModifiedNetworkSetting(ENetworkKind.FtpClient) Then
                If Not WriteNetworkFtpClient() Then Return False
            End If
            If isModifiedNetworkSetting(ENetworkKind.Http) Then
                If Not WriteNetworkHttp() Then Return False
            End If
            If isModifiedNetworkSetting(ENetworkKind.MailSend) Then
                If Not WriteNetworkMailSend() Then Return False
            End If
            If isModifiedNetworkSetting(ENetworkKind.MailReceive) Then
                If Not WriteNetworkMailReceive() Then Return False
            End If
            If isModifiedNetworkSetting(ENetworkKind.Slp) Then
                If Not WriteNetworkSlp() Then Return False
            End If
            If isModifiedNetworkSetting(ENetworkKind.Ldap) Then
                If Not WriteNetworkLdap() Then Return False
            End If
            If isModifiedNetworkSetting(ENetworkKind.OpenApi) Then
                If Not WriteNetworkOpenApi() Then Return False
            End If
            If isModifiedNetworkSetting(ENetworkKind.Filtering) Then
                If Not WriteNetworkFiltering() Then Return False
            End If
            If isModifiedNetworkSetting(ENetworkKind.Ntp) Then
                If Not WriteNetworkNtp() Then Return False
            End If
            If isModifiedNetworkSetting(ENetworkKind.NetWare) Then
                If Not WriteNetworkNetWare() Then Return False
            End If
            If isModifiedNetworkSetting(ENetworkKind.AppleTalk) Then
                If Not WriteNetworkAppleTalk() Then Return False
            End If
            If isModifiedNetworkSetting(ENetworkKind.WindowsNetwork) Then
                If Not WriteNetworkWindowsNetwork() Then Return False
            End If
            If isModifiedNetworkSetting(ENetworkKind.TcpSocket) Then
                If Not WriteNetworkTcpSocket() Then Return False
            End If
            If isModifiedNetworkSetting(ENetworkKind.Bonjour) Then
                If Not WriteNetworkBonjour() Then Return False
            End If

            ' Reached only when every flagged writer returned True.
            Return True
        End Function

        ''' <summary>
        ''' Write Network-Snmp to the device
        ''' </summary>
        Protected Function WriteNetworkSnmpSetting() As Boolean
            ' All network writers share the generic Set_Network_Setting call. The flag tells which
            ' part of SetNetworkInf this request carries, and the converter fills only that part.
            Dim retCd As Integer
            Dim sOpErr As Integer
            Dim SdkIpData As New KmOapiIfS.cSetNetworkSettingIPData
            Dim SdkOpData As New KmOapiIfS.cSetNetworkSettingOPData

            ' The flag must match the sub-structure the converter fills below. Setting the flag to
            ' one kind while filling another would send the wrong section.
            SdkIpData.SetNetworkInfFlag = KmOapiIfS.eNetworkInfFlag.Snmp

            WeltaRelPsaV2SdkLibConverter.CAdminConverter.UpdateFromNetworkSnmpToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Snmp, SdkIpData.SetNetworkInf.Snmp)

            ' Only the Snmp sub-structure is logged, not the whole input; the output log likewise
            ' reads only NetworkParaInf.Snmp.
            myLogger.XmlLog("WriteNetworkSnmpSetting_In", XmlSerializeToString(SdkIpData.SetNetworkInf.Snmp))
            retCd = m_sdk.Set_Network_Setting(SdkIpData, SdkOpData, sOpErr)
            myLogger.XmlLog("WriteNetworkSnmpSetting_Out", XmlSerializeToString(SdkOpData.NetworkParaInf.Snmp))

            'check the result.
            If sOpErr = 1 Then
                log("WriteNetworkSnmpSetting", True)
            Else
                ' On failure the SNMP code is kept in LastSdkError, and WriteNetworkSetting stops
                ' before the remaining kinds.
                LastSdkError = sOpErr
                log("WriteNetworkSnmpSetting", False)
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Write Network-TcpipGeneral to the device
        ''' </summary>
        Protected Function WriteNetworkTcpipGeneral() As Boolean
            Dim retCd As Integer
            Dim sOpErr As Integer
            Dim SdkIpData As New KmOapiIfS.cSetNetworkSettingIPData
            Dim SdkOpData As New KmOapiIfS.cSetNetworkSettingOPData

            ' The flag selects the general TCP/IP section, matching the TcpipGeneral sub-structure
            ' filled next.
            SdkIpData.SetNetworkInfFlag = KmOapiIfS.eNetworkInfFlag.Tcpip_General

            WeltaRelPsaV2SdkLibConverter.CAdminConverter.UpdateFromNetworkTcpipGeneralToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral, SdkIpData.SetNetworkInf.TcpipGeneral)

            ' Input and output logs cover only the TcpipGeneral parts of the request and response.
            myLogger.XmlLog("WriteNetworkTcpipGeneral_In", XmlSerializeToString(SdkIpData.SetNetworkInf.TcpipGeneral))
            retCd = m_sdk.Set_Network_Setting(SdkIpData, SdkOpData, sOpErr)
            myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", XmlSerializeToString(SdkOpData.NetworkParaInf.TcpipGeneral))

            'check the result.
            If sOpErr = 1 Then
                log("WriteNetworkTcpipGeneral", True)
            Else
                ' A failure here stops WriteNetworkSetting before LPR and the later kinds are
                ' written.
                LastSdkError = sOpErr
                log("WriteNetworkTcpipGeneral", False)
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Write Network-Lpr to the device
        ''' </summary>
        Protected Function WriteNetworkLpr() As Boolean
            Dim retCd As Integer
            Dim sOpErr As Integer
            Dim SdkIpData As New KmOapiIfS.cSetNetworkSettingIPData
            Dim SdkOpData As New KmOapiIfS.cSetNetworkSettingOPData

            ' The flag selects the LPR section, matching the Lpr sub-structure filled next.
            SdkIpData.SetNetworkInfFlag = KmOapiIfS.eNetworkInfFlag.Lpr

            WeltaRelPsaV2SdkLibConverter.CAdminConverter.UpdateFromNetworkLprToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Lpr, SdkIpData.SetNetworkInf.Lpr)

            ' Only the Lpr parts of input and output are logged.
            myLogger.XmlLog("WriteNetworkLpr_In", XmlSerializeToString(SdkIpData.SetNetworkInf.Lpr))
            retCd = m_sdk.Set_Network_Setting(SdkIpData, SdkOpData, sOpErr)
            myLogger.XmlLog("WriteNetworkLpr_Out", XmlSerializeToString(SdkOpData.NetworkParaInf.Lpr))

            'check the result.
            If sOpErr = 1 Then
                log("WriteNetworkLpr", True)
            Else
                LastSdkError = sOpErr
                log("WriteNetworkLpr", False)
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Write Network-RawPort to the device
        ''' </summary>
        Protected Function WriteNetworkRawPort() As Boolean
            Dim retCd As Integer
            Dim sOpErr As Integer
            Dim SdkIpData As New KmOapiIfS.cSetNetworkSettingIPData
            Dim SdkOpData As New KmOapiIfS.cSetNetworkSettingOPData

            ' The flag selects the raw port section, matching the RawPort sub-structure filled
            ' next.
            SdkIpData.SetNetworkInfFlag = KmOapiIfS.eNetworkInfFlag.RawPort

            WeltaRelPsaV2SdkLibConverter.CAdminConverter.UpdateFromNetworkRawPortToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.RawPort, SdkIpData.SetNetworkInf.RawPort)

            ' Only the RawPort parts of input and output are logged.
            myLogger.XmlLog("WriteNetworkRawPort_In", XmlSerializeToString(SdkIpData.SetNetworkInf.RawPort))
            retCd = m_sdk.Set_Network_Setting(SdkIpData, SdkOpData, sOpErr)
            myLogger.XmlLog("WriteNetworkRawPort_Out", XmlSerializeToString(SdkOpData.NetworkParaInf.RawPort))

            'check the result.
            If sOpErr = 1 Then
                log("WriteNetworkRawPort", True)
            Else
                LastSdkError = sOpErr
                log("WriteNetworkRawPort", False)
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Write Network-Ipp to the device
        ''' </summary>
        Protected Function WriteNetworkIpp() As Boolean
            Dim retCd As Integer
            Dim sOpErr As Integer
            Dim SdkIpData As New KmOapiIfS.cSetNetworkSettingIPData
            Dim SdkOpData As New KmOapiIfS.cSetNetworkSettingOPData

            ' The flag selects the IPP section, matching the Ipp sub-structure filled next.
            SdkIpData.SetNetworkInfFlag = KmOapiIfS.eNetworkInfFlag.Ipp

            WeltaRelPsaV2SdkLibConverter.CAdminConverter.UpdateFromNetworkIppToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ipp, SdkIpData.SetNetworkInf.Ipp)
            ' SetPassword is a top-level input field outside SetNetworkInf.Ipp, so the converter
            ' does not set it; it is copied from IsPasswordEnable after conversion. Because only
            ' the Ipp sub-structure is logged, this value does not appear in the input log.
            SdkIpData.SetPassword = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ipp.IppAuthentication.IsPasswordEnable

            myLogger.XmlLog("WriteNetworkIpp_In", XmlSerializeToString(SdkIpData.SetNetworkInf.Ipp))
            retCd = m_sdk.Set_Network_Setting(SdkIpData, SdkOpData, sOpErr)
            myLogger.XmlLog("WriteNetworkIpp_Out", XmlSerializeToString(SdkOpData.NetworkParaInf.Ipp))

            'check the result.
            If sOpErr = 1 Then
                log("WriteNetworkIpp", True)
            Else
                ' As in the other network writers, the IPP code is kept and the remaining kinds
                ' are skipped by the caller.
                LastSdkError = sOpErr
                log("WriteNetworkIpp", False)
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Write Network-Ftpd to the device
        ''' </summary>
        Protected Function WriteNetworkFtpd() As Boolean
            Dim retCd As Integer
            Dim sOpErr As Integer
            Dim SdkIpData As New KmOapiIfS.cSetNetworkSettingIPData
            Dim SdkOpData As New KmOapiIfS.cSetNetworkSettingOPData

            ' The flag selects the FTP server section, matching the Ftpd sub-structure filled
            ' next.
            SdkIpData.SetNetworkInfFlag = KmOapiIfS.eNetworkInfFlag.Ftpd

            WeltaRelPsaV2SdkLibConverter.CAdminConverter.UpdateFromNetworkFtpdToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ftpd, SdkIpData.SetNetworkInf.Ftpd)

            ' Only the Ftpd parts of input and output are logged.
            myLogger.XmlLog("WriteNetworkFtpd_In", XmlSerializeToString(SdkIpData.SetNetworkInf.Ftpd))
            retCd = m_sdk.Set_Network_Setting(SdkIpData, SdkOpData, sOpErr)
            myLogger.XmlLog("WriteNetworkFtpd_Out", XmlSerializeToString(SdkOpData.NetworkParaInf.Ftpd))

            'check the result.
            If sOpErr = 1 Then
                log("WriteNetworkFtpd", True)
            Else
                LastSdkError = sOpErr
                log("WriteNetworkFtpd", False)
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Write Network-FtpClient to the device
        ''' </summary>
        Protected Function WriteNetworkFtpClient() As Boolean
            Dim retCd As Integer
            Dim sOpErr As Integer
            Dim SdkIpData As New KmOapiIfS.cSetNetworkSettingIPData
            Dim SdkOpData As New KmOapiIfS.cSetNetworkSettingOPData

            ' The flag selects the FTP client section, matching the FtpClient sub-structure filled
            ' next.
            SdkIpData.SetNetworkInfFlag = KmOapiIfS.eNetworkInfFlag.FtpClient

            WeltaRelPsaV2SdkLibConverter.CAdminConverter.UpdateFromNetworkFtpClientToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.FtpClient, SdkIpData.SetNetworkInf.FtpClient)

            ' Only the FtpClient parts of input and output are logged.
            myLogger.XmlLog("WriteNetworkFtpClient_In", XmlSerializeToString(SdkIpData.SetNetworkInf.FtpClient))
            retCd = m_sdk.Set_Network_Setting(SdkIpData, SdkOpData, sOpErr)
            myLogger.XmlLog("WriteNetworkFtpClient_Out", XmlSerializeToString(SdkOpData.NetworkParaInf.FtpClient))

            'check the result.
            If sOpErr = 1 Then
                log("WriteNetworkFtpClient", True)
            Else
                LastSdkError = sOpErr
                log("WriteNetworkFtpClient", False)
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Write Network-Http to the device
        ''' </summary>
        Protected Function WriteNetworkHttp() As Boolean
            Dim retCd As Integer
            Dim sOpErr As Integer
            Dim SdkIpData As New KmOapiIfS.cSetNetworkSettingIPData
            Dim SdkOpData As New KmOapiIfS.cSetNetworkSettingOPData

            ' The flag selects the HTTP section, matching the Http sub-structure filled next.
            SdkIpData.SetNetworkInfFlag = KmOapiIfS.eNetworkInfFlag.Http

            WeltaRelPsaV2SdkLibConverter.CAdminConverter.UpdateFromNetworkHttpToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Http, SdkIpData.SetNetworkInf.Http)

            ' Only the Http parts of input and output are logged.
            myLogger.XmlLog("WriteNetworkHttp_In", XmlSerializeToString(SdkIpData.SetNetworkInf.Http))
            retCd = m_sdk.Set_Network_Setting(SdkIpData, SdkOpData, sOpErr)
            myLogger.XmlLog("WriteNetworkHttp_Out", XmlSerializeToString(SdkOpData.NetworkParaInf.Http))

            'check the result.
            If sOpErr = 1 Then
                log("WriteNetworkHttp", True)
            Else
                ' On failure the HTTP code is kept in LastSdkError, and WriteNetworkSetting
                ' returns False before the mail and later kinds.
                LastSdkError = sOpErr
                log("WriteNetworkHttp", False)
                Return False
            End If

            Return True
        End Function

#End Region


    End Class

End Namespace
