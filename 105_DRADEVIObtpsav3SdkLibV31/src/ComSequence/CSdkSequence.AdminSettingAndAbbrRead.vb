' Reads administrator settings and address book entries from the target device through m_sdk and
' copies them into the m_targetDevice data model. Each Get method creates an SDK output object,
' calls one SDK getter and writes the reply to myLogger as XML. It treats an error code of 1 as
' success; any other code is stored in LastSdkError, a failure is logged and False is returned
' without that part of the model being written. On success a CAdminConverter or CAddressConverter
' method maps the SDK structure into the matching part of DeviceDataB02 or AdminDeviceInfo. The
' working-day reader makes one call per month over three years, and the two address book readers
' page through the device in fixed-size batches, converting everything they gathered in one step
' after the loop.
#Region "Imports"
Imports System
Imports System.Collections
Imports DRADEVIO.OpenApiSDKv3.Outer
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct
Imports DRADEVIO.OpenApiSDKv3.Outer.SubStruct
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Converter
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Logger
Imports DRADEVIO.bt.psa.v3.SdkLibV31.UserUtil
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Util

#End Region

Namespace ComSequence

    Partial Public Class CSdkSequence

#Region "Protected member"

#End Region

#Region "Get Admin Info Method"
        ''' <summary>
        ''' Get Fax setting from target device
        ''' </summary>
        ''' <returns>boolean</returns>
        Protected Function GetFaxSetting() As Boolean
            Dim v_sdkError As Integer
            Dim v_GetFaxSettingOPData As New cGetFaxSettingOPData

            'Call Sdk
            Dim rev As Integer = m_sdk.Get_Fax_Setting(v_GetFaxSettingOPData, v_sdkError)
            ' The reply is logged before the result check, so the raw SDK data is recorded even
            ' when the call failed.
            myLogger.XmlLog("GetFaxSetting_Out", Me.XmlSerializeToString(v_GetFaxSettingOPData))

            'Check Result
            If Not (v_sdkError = 1) Then ' 1 -> CComRet.SDK_RET_SUCCESS
                ' Success is judged only from v_sdkError, not from the returned rev value; the
                ' failing code is kept in LastSdkError for the caller to inspect.
                LastSdkError = v_sdkError
                log("GetFaxSetting", False)
                Return False
            End If
            log("GetFaxSetting", True)
            With v_GetFaxSettingOPData
                With .GetFaxInf
                    With m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting
                        ' The converter is the only step that changes the model, so on the failure
                        ' path above PermanentSetting.Fax keeps whatever it held before.
                        CAdminConverter.SetToFaxSettingFromSdk(v_GetFaxSettingOPData.GetFaxInf, .Fax)
                    End With
                End With

            End With

            ' True means the SDK reported success and the conversion finished without an
            ' exception.
            Return True

        End Function

        ''' <summary>
        ''' Get NetworkFax setting from target device
        ''' </summary>
        ''' <returns>boolean</returns>
        Protected Function GetNetworkFaxSetting() As Boolean
            Dim v_sdkError As Integer
            Dim v_GetNetworkFaxSettingOPData As New cGetNetworkFaxSettingOPData

            'Call Sdk
            Dim rev As Integer = m_sdk.Get_NetworkFax_Setting(v_GetNetworkFaxSettingOPData, v_sdkError)
            ' As in GetFaxSetting, the reply is logged whether or not the call succeeded.
            myLogger.XmlLog("GetNetworkFaxSetting_Out", Me.XmlSerializeToString(v_GetNetworkFaxSettingOPData))

            'Check Result
            If Not (v_sdkError = 1) Then ' 1 -> CComRet.SDK_RET_SUCCESS
                ' On failure LastSdkError takes the device code and NetworkFaxPermanentInf is left
                ' untouched.
                LastSdkError = v_sdkError
                log("GetFaxSetting", False)
                Return False
            End If
            log("GetFaxSetting", True)
            With v_GetNetworkFaxSettingOPData
                With .GetNetworkFaxInf
                    With m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting
                        ' Only the NetworkFaxPermanentInf part of PermanentSetting is written; the
                        ' other permanent settings keep what the other readers stored.
                        CAdminConverter.SetToNetworkFaxSettingFromSdk(v_GetNetworkFaxSettingOPData.GetNetworkFaxInf, .NetworkFaxPermanentInf)
                    End With
                End With

            End With

            Return True

        End Function

        ''' <summary>
        ''' Get IFax setting from target device
        ''' </summary>
        ''' <returns>boolean</returns>
        Protected Function GetIFaxSetting() As Boolean
            Dim v_sdkError As Integer
            Dim v_GetIFaxSettingOPData As New cGetIfaxSettingOPData

            'Call Sdk
            Dim rev As Integer = m_sdk.Get_Ifax_Setting(v_GetIFaxSettingOPData, v_sdkError)
            ' The IFax reply is logged before its error code is checked.
            myLogger.XmlLog("GetIFaxSetting_Out", Me.XmlSerializeToString(v_GetIFaxSettingOPData))

            'Check Result
            If Not (v_sdkError = 1) Then ' 1 -> CComRet.SDK_RET_SUCCESS
                ' Any code other than 1 ends the read here with the Ifax part of the model
                ' unchanged.
                LastSdkError = v_sdkError
                log("GetFaxSetting", False)
                Return False
            End If
            log("GetFaxSetting", True)
            With v_GetIFaxSettingOPData
                With .GetIfaxInf
                    With m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting
                        ' Maps the SDK IFax block into PermanentSetting.Ifax, replacing nothing
                        ' outside that member.
                        CAdminConverter.SetToIFaxSettingFromSdk(v_GetIFaxSettingOPData.GetIfaxInf, .Ifax)
                    End With
                End With

            End With

            Return True

        End Function

        ''' <summary>
        ''' Get Security setting from target device
        ''' </summary>
        ''' <returns>boolean</returns>
        Protected Function GetSecuritySetting() As Boolean
            Dim v_sdkError As Integer
            Dim v_GetSecuritySettingOPData As New cGetSecuritySettingOPData

            'Call Sdk
            Dim rev As Integer = m_sdk.Get_Security_Setting(v_GetSecuritySettingOPData, v_sdkError)
            ' The security reply is logged before its error code is checked.
            myLogger.XmlLog("GetSecuritySetting_Out", Me.XmlSerializeToString(v_GetSecuritySettingOPData))

            'Check Result
            If Not (v_sdkError = 1) Then ' 1 -> CComRet.SDK_RET_SUCCESS
                ' A failed read leaves PermanentSetting.Security as it was and keeps the code in
                ' LastSdkError.
                LastSdkError = v_sdkError
                log("GetSecuritySetting", False)
                Return False
            End If
            log("GetSecuritySetting", True)
            With v_GetSecuritySettingOPData
                With .GetSecurityInf
                    With m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting
                        ' Maps the SDK security block into PermanentSetting.Security.
                        CAdminConverter.SetToSecuritySettingFromSdk(v_GetSecuritySettingOPData.GetSecurityInf, .Security)
                    End With
                End With

            End With

            Return True

        End Function

        ''' <summary>
        ''' Get Storage Information from target device
        ''' </summary>
        ''' <returns>boolean</returns>
        Protected Function GetStorageInf() As Boolean
            Dim v_sdkError As Integer
            Dim v_GetStorageInfOPData As New cGetStorageInfOPData

            'Call Sdk
            Dim rev As Integer = m_sdk.Get_StorageInf(v_GetStorageInfOPData, v_sdkError)
            ' Logged under the tag GetStorageSetting_Out even though the SDK call is
            ' Get_StorageInf.
            myLogger.XmlLog("GetStorageSetting_Out", Me.XmlSerializeToString(v_GetStorageInfOPData))


            'Check Result
            If Not (v_sdkError = 1) Then ' 1 -> CComRet.SDK_RET_SUCCESS
                ' On failure the storage information in the model is not changed.
                LastSdkError = v_sdkError
                log("GetStorageSetting", False)
                Return False
            End If
            log("GetStorageSetting", True)
            With v_GetStorageInfOPData
                With .StorageInf
                    ' Unlike the other readers in this file, the target is AdminDeviceInfo rather
                    ' than DeviceDataB02.DeviceAdminSetting.PermanentSetting.
                    With m_targetDevice.AdminDeviceInfo
                        CAdminConverter.SetToStorageInfFromSdk(v_GetStorageInfOPData.StorageInf, .StorageInf)
                    End With
                End With

            End With

            Return True

        End Function

        ''' <summary>
        ''' Get Operation Level Setting from target device
        ''' </summary>
        ''' <returns>boolean</returns>
        Protected Function GetOperationLevelSetting() As Boolean
            Dim v_sdkError As Integer
            Dim v_GetOperationLevelSettingOPData As New cGetOperationSettingOPData

            'Call Sdk
            Dim rev As Integer = m_sdk.Get_OperationLevel_Setting(v_GetOperationLevelSettingOPData, v_sdkError)
            ' The operation level reply is logged before its error code is checked.
            myLogger.XmlLog("GetOperationLevelSetting_Out", Me.XmlSerializeToString(v_GetOperationLevelSettingOPData))

            'Check Result
            If Not (v_sdkError = 1) Then ' 1 -> CComRet.SDK_RET_SUCCESS
                ' A failed read leaves PermanentSetting.OperationLevel as it was.
                LastSdkError = v_sdkError
                log("GetOperationLevelSetting", False)
                Return False
            End If
            log("GetOperationLevelSetting", True)
            With v_GetOperationLevelSettingOPData
                With .GetOperationLevelInf
                    With m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting
                        ' Maps the SDK operation level block into PermanentSetting.OperationLevel.
                        CAdminConverter.SetToOperationLevelSettingFromSdk(v_GetOperationLevelSettingOPData.GetOperationLevelInf, .OperationLevel)
                    End With
                End With

            End With

            Return True

        End Function

        ''' <summary>
        ''' Get Open Api Version from target device
        ''' </summary>
        ''' <returns>boolean</returns>
        Protected Function GetOpenApiVersion() As Boolean
            Dim v_sdkError As Integer
            Dim v_GetOpenApiVersionOPData As New cGetOpenApiVersionOPData


            'Call Sdk
            Dim rev As Integer = m_sdk.Get_OpenApi_Version(v_GetOpenApiVersionOPData, v_sdkError)

        End Function

        ''' <summary>
        ''' Get Panel setting from target device
        ''' </summary>
        ''' <returns>boolean</returns>
        Protected Function GetPanelSetting() As Boolean
            Dim v_sdkError As Integer
            Dim v_GetPanelSettingOPData As New cGetPanelSettingOPData

            'Call Sdk
            Dim rev As Integer = m_sdk.Get_Panel_Setting(v_GetPanelSettingOPData, v_sdkError)
            ' The panel reply is logged before its error code is checked.
            myLogger.XmlLog("GetPanelSetting_Out", Me.XmlSerializeToString(v_GetPanelSettingOPData))

            'Check Result
            If Not (v_sdkError = 1) Then ' 1 -> CComRet.SDK_RET_SUCCESS
                ' A failed read leaves PermanentSetting.Panel unchanged and records the code in
                ' LastSdkError.
                LastSdkError = v_sdkError
                log("GetPanelSetting", False)
                Return False
            End If
            log("GetPanelSetting", True)
            With v_GetPanelSettingOPData
                With .GetPanelInf
                    With m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting
                        ' Maps the SDK panel block into PermanentSetting.Panel.
                        CAdminConverter.SetToPanelSettingFromSdk(v_GetPanelSettingOPData.GetPanelInf, .Panel)
                    End With
                End With

            End With

            Return True

        End Function

        ''' <summary>
        ''' Get Power setting from target device
        ''' </summary>
        ''' <returns>boolean</returns>
        Protected Function GetPowerSetting() As Boolean
            Dim v_sdkError As Integer
            Dim v_GetPowerSettingOPData As New cGetPowerSettingOPData

            'Call Sdk
            Dim rev As Integer = m_sdk.Get_Power_Setting(v_GetPowerSettingOPData, v_sdkError)
            ' The power reply is logged before its error code is checked.
            myLogger.XmlLog("GetPowerSetting_Out", Me.XmlSerializeToString(v_GetPowerSettingOPData))

            'Check Result
            If Not (v_sdkError = 1) Then ' 1 -> CComRet.SDK_RET_SUCCESS
                ' A failed read leaves PermanentSetting.Power unchanged.
                LastSdkError = v_sdkError
                log("GetPowerSetting", False)
                Return False
            End If
            log("GetPowerSetting", True)
            With v_GetPowerSettingOPData
                With .GetPowerInf
                    With m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting
                        ' Maps the SDK power block into PermanentSetting.Power.
                        CAdminConverter.SetToPowerSettingFromSdk(v_GetPowerSettingOPData.GetPowerInf, .Power)
                    End With
                End With

            End With

            Return True

        End Function

        ''' <summary>
        ''' Get Weekly timer setting from target device
        ''' </summary>
        ''' <returns>boolean</returns>
        Protected Function GetWeeklyTimerSetting() As Boolean
            Dim v_sdkError As Integer
            Dim v_GetWeeklyTimerSettingOPData As New cGetWeeklyTimerSettingOPData

            'Call Sdk
            Dim rev As Integer = m_sdk.Get_WeeklyTimer_Setting(v_GetWeeklyTimerSettingOPData, v_sdkError)
            ' The weekly timer reply is logged before its error code is checked.
            myLogger.XmlLog("GetWeeklyTimerSetting_Out", Me.XmlSerializeToString(v_GetWeeklyTimerSettingOPData))

            'Check Result
            If Not (v_sdkError = 1) Then ' 1 -> CComRet.SDK_RET_SUCCESS
                ' A failed read leaves PermanentSetting.WeeklyTimer unchanged.
                LastSdkError = v_sdkError
                log("GetWeeklyTimerSetting", False)
                Return False
            End If
            log("GetWeeklyTimerSetting", True)
            With v_GetWeeklyTimerSettingOPData
                With .GetWeeklyTimerInf
                    With m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting
                        ' Maps the SDK weekly timer block into PermanentSetting.WeeklyTimer.
                        CAdminConverter.SetToWeeklyTimerSettingFromSdk(v_GetWeeklyTimerSettingOPData.GetWeeklyTimerInf, .WeeklyTimer)
                    End With
                End With

            End With

            Return True

        End Function

        ''' <summary>
        ''' Get working day setting from target device
        ''' </summary>
        ''' <returns>boolean</returns>
        Protected Function GetWorkingDaySetting() As Boolean
            Dim v_sdkError As Integer
            Dim v_YearEnd As Integer
            Dim v_YearStart As Integer
            Dim v_Year As Integer
            Dim v_Month As Integer
            Dim v_GetWorkingDaySettingOPData As New cGetWorkingDaySettingOPData
            Dim v_GetWorkingDaySettingIPData As New cGetWorkingDaySettingIPData

            ' The list is emptied once, before any monthly call, so each run starts from an empty
            ' list instead of keeping entries from an earlier run.
            m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList.Clear()
            v_YearStart = Me.getWorkingDayStartYear
            ' The span covers three years inclusive: a start year N gives N, N+1 and N+2, so a
            ' full read takes 3 × 12 = 36 SDK calls.
            v_YearEnd = v_YearStart + 3 - 1
            For v_Year = v_YearStart To v_YearEnd
                For v_Month = 1 To 12
                    ' A fresh output object is used for each month, so nothing from the previous
                    ' month's reply carries over into this one.
                    v_GetWorkingDaySettingOPData = New cGetWorkingDaySettingOPData
                    ' The same input object is reused for every call; only Year and Month change
                    ' between iterations.
                    v_GetWorkingDaySettingIPData.Year = Convert.ToInt16(v_Year)
                    v_GetWorkingDaySettingIPData.Month = Convert.ToInt16(v_Month)

                    ' The request is logged as well as the reply, giving one In/Out pair per
                    ' month, up to 36 pairs.
                    myLogger.XmlLog("GetWorkingDaySetting_In", Me.XmlSerializeToString(v_GetWorkingDaySettingIPData))
                    'Call Sdk
                    Dim rev As Integer = m_sdk.Get_WorkingDay_Setting(v_GetWorkingDaySettingIPData, v_GetWorkingDaySettingOPData, v_sdkError)
                    myLogger.XmlLog("GetWorkingDaySetting_Out", Me.XmlSerializeToString(v_GetWorkingDaySettingOPData))

                    'Check Result
                    If v_sdkError = 1 Then     ' 1 -> CComRet.SDK_RET_SUCCESS
                        With v_GetWorkingDaySettingOPData
                            With .GetWorkingDayInf
                                With m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting
                                    ' Every successful month is converted into the same
                                    ' WorkingDaySetting target, so the months accumulate there.
                                    CAdminConverter.SetToWorkingDaySettingFromSdk(v_GetWorkingDaySettingOPData.GetWorkingDayInf, .WorkingDaySetting)
                                End With
                                'Flg clear
                                System.Array.Clear(v_GetWorkingDaySettingOPData.GetWorkingDayInf.WorkingDayList.WorkingDay, 0, v_GetWorkingDaySettingOPData.GetWorkingDayInf.WorkingDayList.WorkingDay.Length)
                                ' These arrays are reset only after the converter has read them;
                                ' moving the clearing above the conversion would hand it emptied
                                ' data.
                                System.Array.Clear(v_GetWorkingDaySettingOPData.WorkingDayParaInf.WorkingDayList.WorkingDay, 0, v_GetWorkingDaySettingOPData.WorkingDayParaInf.WorkingDayList.WorkingDay.Length)
                            End With
                        End With
                        Me.log("GetWorkingDaySetting", True)
                    Else
                        ' The first failing month ends the whole read. Months already converted
                        ' stay in the list, so after a False result it may hold only part of the
                        ' three-year span.
                        LastSdkError = v_sdkError
                        Me.log("GetWorkingDaySetting", False)
                        Return False
                    End If

                Next

            Next

            Return True

        End Function

        ''' <summary>
        ''' Get working day start year
        ''' </summary>
        Protected Function getWorkingDayStartYear() As Integer
            ' Uses the local system date, so the three-year window moves forward when the calendar
            ' year changes.
            Return Today.Year
        End Function

        ''' <summary>
        ''' Get Network setting
        ''' </summary>
        Protected Function GetNetworkSetting() As Boolean
            Dim v_sdkError As Integer
            Dim v_GetNetworkSettingOPData As New cGetNetworkSettingOPData

            'Call Sdk
            Dim rev As Integer = m_sdk.Get_Network_Setting(v_GetNetworkSettingOPData, v_sdkError)
            ' Each sub-block of the network reply is logged separately under its own tag, and all
            ' of them are logged before the error code is checked.
            myLogger.XmlLog("GetNetworkSnmp_Out", Me.XmlSerializeToString(v_GetNetworkSettingOPData.GetNetworkInf.Snmp))
            myLogger.XmlLog("GetNetworkTcpipGeneral_Out", Me.XmlSerializeToString(v_GetNetworkSettingOPData.GetNetworkInf.TcpipGeneral))
            myLogger.XmlLog("GetNetworkLpr_Out", Me.XmlSerializeToString(v_GetNetworkSettingOPData.GetNetworkInf.Lpr))
            myLogger.XmlLog("GetNetworkRawPort_Out", Me.XmlSerializeToString(v_GetNetworkSettingOPData.GetNetworkInf.RawPort))
            myLogger.XmlLog("GetNetworkIpp_Out", Me.XmlSerializeToString(v_GetNetworkSettingOPData.GetNetworkInf.Ipp))
            myLogger.XmlLog("GetNetworkFtpd_Out", Me.XmlSerializeToString(v_GetNetworkSettingOPData.GetNetworkInf.Ftpd))
            myLogger.XmlLog("GetNetworkFtpClient_Out", Me.XmlSerializeToString(v_GetNetworkSettingOPData.GetNetworkInf.FtpClient))
            myLogger.XmlLog("GetNetworkHttp_Out", Me.XmlSerializeToString(v_GetNetworkSettingOPData.GetNetworkInf.Http))
            myLogger.XmlLog("GetNetworkMailSend_Out", Me.XmlSerializeToString(v_GetNetworkSettingOPData.GetNetworkInf.MailSend))
            myLogger.XmlLog("GetNetworkMailReceive_Out", Me.XmlSerializeToString(v_GetNetworkSettingOPData.GetNetworkInf.MailReceive))
            myLogger.XmlLog("GetNetworkSlp_Out", Me.XmlSerializeToString(v_GetNetworkSettingOPData.GetNetworkInf.Slp))
            myLogger.XmlLog("GetNetworkLdap_Out", Me.XmlSerializeToString(v_GetNetworkSettingOPData.GetNetworkInf.Ldap))
            myLogger.XmlLog("GetNetworkOpenApi_Out", Me.XmlSerializeToString(v_GetNetworkSettingOPData.GetNetworkInf.OpenApi))
            myLogger.XmlLog("GetNetworkFiltering_Out", Me.XmlSerializeToString(v_GetNetworkSettingOPData.GetNetworkInf.Filtering))
            myLogger.XmlLog("GetNetworkNtp_Out", Me.XmlSerializeToString(v_GetNetworkSettingOPData.GetNetworkInf.Ntp))
            myLogger.XmlLog("GetNetworkNetWare_Out", Me.XmlSerializeToString(v_GetNetworkSettingOPData.GetNetworkInf.NetWare))
            myLogger.XmlLog("GetNetworkAppleTalk_Out", Me.XmlSerializeToString(v_GetNetworkSettingOPData.GetNetworkInf.AppleTalk))
            myLogger.XmlLog("GetNetworkWindowsNetwork_Out", Me.XmlSerializeToString(v_GetNetworkSettingOPData.GetNetworkInf.WindowsNetwork))
            myLogger.XmlLog("GetNetworkTcpSocket_Out", Me.XmlSerializeToString(v_GetNetworkSettingOPData.GetNetworkInf.TcpSocket))
            myLogger.XmlLog("GetNetworkBonjour_Out", Me.XmlSerializeToString(v_GetNetworkSettingOPData.GetNetworkInf.Bonjour))
            myLogger.XmlLog("GetNetworkSmime_Out", Me.XmlSerializeToString(v_GetNetworkSettingOPData.GetNetworkInf.Smime))
            myLogger.XmlLog("GetNetworkMailReceiveSmtp_Out", Me.XmlSerializeToString(v_GetNetworkSettingOPData.GetNetworkInf.MailReceiveSmtp))

            'Check Result
            If Not (v_sdkError = 1) Then ' 1 -> CComRet.SDK_RET_SUCCESS
                ' On failure the network setting in the model is left unchanged.
                LastSdkError = v_sdkError
                log("GetNetworkSetting", False)
                Return False
            End If
            log("GetNetworkSetting", True)

            With v_GetNetworkSettingOPData
                With .GetNetworkInf
                    With m_targetDevice.DeviceDataB02.DeviceAdminSetting
                        ' The target is DeviceAdminSetting.NetworkSetting, one level above
                        ' PermanentSetting, which the other admin readers use.
                        CAdminConverter.SetToNetworkSettingFromSdk(v_GetNetworkSettingOPData.GetNetworkInf, .NetworkSetting)
                    End With
                End With
            End With

            Return True
        End Function

        ''' <summary>
        ''' get Addressbook data (Abbr)
        ''' </summary>
        ''' <returns>boolean</returns>
        Protected Function GetAbbrAll() As Boolean
            Dim v_sdkError As Integer
            Dim v_IsSuccess As Boolean

            Dim v_GetAbbrParamData As New cGetAbbrIPData_KM
            Dim v_GetAbbrLogData As cGetAbbrIPData_KM
            Dim v_GetAbbrReturn As New cGetAbbrOPData_KM
            ' Page size for each SDK request; it also serves as the full-page test that decides
            ' whether another page is fetched.
            Dim v_MaxGetAbbr As Integer = 100 'change to user list per call
            ' Accumulates the entries from all pages so that the model is converted only once,
            ' after the loop.
            Dim v_AllAbbr As New ArrayList
            Dim i_PageNum As Integer
            Dim ptrDest As Integer
            Dim v_Abbr As cAbbr

            ' These search parameters stay the same for every page; only OffsetRange changes
            ' inside the loop.
            v_GetAbbrParamData.SearchKey = 0 'default
            v_GetAbbrParamData.WellUse = False
            v_GetAbbrParamData.BackUp = True 'true in admin mode
            v_GetAbbrParamData.BackUpPassword = BACKUP_PASSWORD
            v_GetAbbrParamData.Range.Type = 0 'Type offest range
            ' IndexRange and SpecifiedNo are filled in with fixed values, but Range.Type is set to
            ' the offset range, so OffsetRange is what selects each page.
            v_GetAbbrParamData.Range.IndexRange.Start = 1
            v_GetAbbrParamData.Range.IndexRange.End = 1
            v_GetAbbrParamData.Range.SpecifiedNo = 1

            v_IsSuccess = True
            ' Page numbers run from 0 to 100, so the loop makes at most 101 calls and reads up to
            ' 10,100 entries.
            For i_PageNum = 0 To 100
                v_GetAbbrReturn = New cGetAbbrOPData_KM
                ' Offsets are 1-based: page 0 starts at 1 and page 3 at 301, each asking for 100
                ' entries.
                v_GetAbbrParamData.Range.OffsetRange.Start = Long.Parse(v_MaxGetAbbr * i_PageNum + 1)
                v_GetAbbrParamData.Range.OffsetRange.Length = Long.Parse(v_MaxGetAbbr)
                'Keep the backup password out of the log
                v_GetAbbrLogData = v_GetAbbrParamData
                v_GetAbbrLogData.BackUpPassword = "********"
                myLogger.XmlLog("GetAbbrKM_In", Me.XmlSerializeToString(v_GetAbbrLogData))
                Dim rev As Integer = m_sdk.Get_Abbr_KM(v_GetAbbrParamData, v_GetAbbrReturn, v_sdkError)
                myLogger.XmlLog("GetAbbrKM_Out", Me.XmlSerializeToString(v_GetAbbrReturn))
                If v_sdkError = 1 Then 'Success
                    ' Entries are appended in the order the device returned them; an empty array
                    ' adds nothing.
                    For ptrDest = 0 To v_GetAbbrReturn.AbbrList.Abbr.Length - 1 Step 1
                        v_Abbr = v_GetAbbrReturn.AbbrList.Abbr(ptrDest)
                        v_AllAbbr.Add(v_Abbr)
                    Next
                    ' Array.Clear resets the elements but not Length, so the full-page test below
                    ' still sees how many entries this page returned.
                    Array.Clear(v_GetAbbrReturn.AbbrList.Abbr, 0, v_GetAbbrReturn.AbbrList.Abbr.Length)
                    Array.Clear(v_GetAbbrReturn.AbbrParaInf.Abbr, 0, v_GetAbbrReturn.AbbrParaInf.Abbr.Length)
                    ' A full page of 100 leads to the next request. For 250 entries the pages
                    ' return 100, 100 and 50, which takes three calls. For exactly 200 entries a
                    ' third call returns a short page and ends the loop.
                    If v_GetAbbrReturn.AbbrList.Abbr.Length >= v_MaxGetAbbr Then
                        ''Next page
                    Else
                        'Stop get more User
                        Exit For
                    End If
                Else
                    ' A failure on any page discards everything gathered so far: the converter is
                    ' not called and the address book in the model is not changed.
                    LastSdkError = v_sdkError
                    v_IsSuccess = False
                    Exit For
                End If
            Next
            'Clear memory
            v_GetAbbrReturn = New cGetAbbrOPData_KM

            If v_IsSuccess Then
                log("Get_Abbr", True)
                ' Converts all gathered entries at once, passing the configured AbbrConfiguration
                ' maximum as an Int32.
                CAddressConverter.SetToAbbrListFromSdk(v_AllAbbr, _
                                                       m_targetDevice.DeviceDataB02.Address.AbbrCollection, _
                                                       Convert.ToInt32(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.MaxValue))
            Else
                log("Get_Abbr", False)
                Return False
            End If
            Return True
        End Function
        ''' <summary>
        ''' get Addressbook data (GroupAbbr)
        ''' </summary>
        ''' <returns>boolean</returns>
        Protected Function GetGroupAbbrAll() As Boolean
            Dim v_sdkError As Integer
            Dim v_IsSuccess As Boolean

            Dim v_GetGroupAbbrParamData As New cGetGroupAbbrIPData
            Dim v_GetGroupAbbrReturn As New cGetGroupAbbrOPData
            ' Group pages hold 20 entries, and this value is also used for the full-page test.
            Dim v_MaxGetGroupAbbr As Integer = 20 'change to user list per call
            Dim v_AllGroupAbbr As New ArrayList
            Dim i_PageNum As Integer
            Dim ptrDest As Integer

            v_GetGroupAbbrParamData.Range.Type = 0 'Type offest range
            v_GetGroupAbbrParamData.Range.IndexRange.Start = 1
            v_GetGroupAbbrParamData.Range.IndexRange.End = 1
            v_GetGroupAbbrParamData.Range.SpecifiedNo = 1

            v_IsSuccess = True

            ' The request asks for all group abbreviations; no backup password is set here, so the
            ' request is logged unmasked.
            v_GetGroupAbbrParamData.SendGroup = eComSendGroup.AllGroupAbbrs

            ' Pages 0 to 20 allow at most 21 calls, which is 420 group entries.
            For i_PageNum = 0 To 20
                v_GetGroupAbbrReturn = New cGetGroupAbbrOPData
                ' Page 2 starts at offset 41 with a length of 20.
                v_GetGroupAbbrParamData.Range.OffsetRange.Start = Long.Parse(v_MaxGetGroupAbbr * i_PageNum + 1)
                v_GetGroupAbbrParamData.Range.OffsetRange.Length = Long.Parse(v_MaxGetGroupAbbr)
                myLogger.XmlLog("GetGroupAbbr_In", Me.XmlSerializeToString(v_GetGroupAbbrParamData))
                Dim rev As Integer = m_sdk.Get_GroupAbbr(v_GetGroupAbbrParamData, v_GetGroupAbbrReturn, v_sdkError)
                myLogger.XmlLog("GetGroupAbbr_Out", Me.XmlSerializeToString(v_GetGroupAbbrReturn))
                If v_sdkError = 1 Then 'Success
                    For ptrDest = 0 To v_GetGroupAbbrReturn.GroupAbbrList.GroupAbbr.Length - 1 Step 1
                        v_AllGroupAbbr.Add(v_GetGroupAbbrReturn.GroupAbbrList.GroupAbbr(ptrDest))
                    Next
                    ' As in GetAbbrAll, clearing keeps the array Length, so the test below still
                    ' sees this page's count.
                    Array.Clear(v_GetGroupAbbrReturn.GroupAbbrList.GroupAbbr, 0, v_GetGroupAbbrReturn.GroupAbbrList.GroupAbbr.Length)
                    Array.Clear(v_GetGroupAbbrReturn.GroupAbbrParaInf.GroupAbbr, 0, v_GetGroupAbbrReturn.GroupAbbrParaInf.GroupAbbr.Length)
                    ' A full page of 20 continues the loop; a shorter or empty page ends it.
                    If v_GetGroupAbbrReturn.GroupAbbrList.GroupAbbr.Length >= v_MaxGetGroupAbbr Then
                        ''Next page
                    Else
                        'Stop get more User
                        Exit For
                    End If
                Else
                    ' Any failing page ends the read with nothing converted, leaving
                    ' GroupAbbrCollection unchanged.
                    LastSdkError = v_sdkError
                    v_IsSuccess = False
                    Exit For
                End If
            Next
            'Clear memory
            v_GetGroupAbbrReturn = New cGetGroupAbbrOPData

            If v_IsSuccess Then
                log("Get_GroupAbbr", True)
                ' All pages are converted together into GroupAbbrCollection, with the
                ' GroupAbbrConfiguration maximum passed as an Int32.
                CAddressConverter.SetToGroupListFromSdk(v_AllGroupAbbr, _
                                                       m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection, _
                                                       Convert.ToInt32(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue))
            Else
                log("Get_GroupAbbr", False)
                Return False
            End If
            Return True
        End Function
#End Region

    End Class


End Namespace
