' Each function here reads one category of device information or counters through m_sdk and stores
' it in the matching part of m_targetDevice. Every call follows the same path: create an output
' structure, call the SDK, write the structure to the XML log, test iSdkErrNo, then hand the
' structure to a converter that fills the target object. Success is decided only by iSdkErrNo
' being exactly 1, and the Integer each SDK call returns into ret is not read anywhere in these
' functions. On failure the SDK number goes into LastSdkError and most functions return False
' without touching m_targetDevice. The exceptions are GetDevicePartsStatus, which returns True
' even on failure, and GetFileInfStamp and GetHeaderFooterInf, which run their converter before
' testing the result.
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Converter
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Logger
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports DRADEVIO.OpenApiSDKv3.Outer
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct

Namespace ComSequence

    Partial Public Class CSdkSequence
        '< summary >

        '< summary >

        '< summary >

#Region "情報取得処理"
        ''' <summary>
        ''' Returns True only when the SDK reports 1, after copying the box configuration into
        ''' DeviceBox.BoxConfigurationInfo; on any other number it returns False and leaves that
        ''' object unchanged.
        ''' </summary>
        Protected Function GetBoxConfiguration() As Boolean

            '処理結果
            Dim iSdkErrNo As Integer

            '取得データ構造体
            Dim opStruct As New cGetBoxConfigurationOPData
            ' iSdkErrNo starts at 0 and is read after this call, so the SDK call is what sets it;
            ' if it stayed 0, the test below would take the failure path.
            Dim ret As Integer = m_sdk.Get_Box_Configuration(opStruct, iSdkErrNo)

            ' The output is logged before the result is tested, so the log also holds the
            ' structure from a failed call.
            myLogger.XmlLog("GetBoxConfiguration_Out", XmlSerializeToString(opStruct))

            ' Only the exact value 1 counts as success; 0, negative numbers and any other code all
            ' lead to the failure branch.
            If iSdkErrNo = 1 Then
                log("GetBoxConfiguration", True)
            Else
                ' The raw SDK number is kept in LastSdkError so the caller can report it once this
                ' function returns False.
                LastSdkError = iSdkErrNo
                log("GetBoxConfiguration", False)
                Return False
            End If

            ' Runs only after success, so a failed call never copies partial data into the device
            ' model.
            CBoxDataConverter.UpdateBoxConfigurationFromSdk(opStruct.BoxConfiguration, m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo)

            Return True
        End Function

        ''' <summary>
        ''' Same sequence as GetBoxConfiguration, but the result goes into AdminDeviceInfo rather
        ''' than under DeviceDataB02.
        ''' </summary>
        Protected Function GetConsumableList() As Boolean

            '処理結果
            Dim iSdkErrNo As Integer

            '取得データ構造体
            Dim opStruct As New cGetConsumableListOPData
            Dim ret As Integer = m_sdk.Get_ConsumableList(opStruct, iSdkErrNo)

            myLogger.XmlLog("GetConsumableList_Out", XmlSerializeToString(opStruct))

            If iSdkErrNo = 1 Then
                log("GetConsumableList", True)
            Else
                LastSdkError = iSdkErrNo
                log("GetConsumableList", False)
                Return False
            End If

            ' The converter writes into the existing ConsumableList object held by m_targetDevice;
            ' nothing is replaced when the call fails.
            CAdminConverter.SetToConsumableListFromSdk(opStruct.ConsumableList, m_targetDevice.AdminDeviceInfo.ConsumableList)

            Return True
        End Function

        ''' <summary>
        ''' The log tag and SDK call both use "GetControllerInf" and not this function's name, so
        ''' searches of the XML and result logs must use that tag.
        ''' </summary>
        Protected Function GetControllerInfList() As Boolean

            '処理結果
            Dim iSdkErrNo As Integer

            '取得データ構造体
            Dim opStruct As New cGetControllerInfOPData
            Dim ret As Integer = m_sdk.Get_ControllerInf(opStruct, iSdkErrNo)

            myLogger.XmlLog("GetControllerInf_Out", XmlSerializeToString(opStruct))

            If iSdkErrNo = 1 Then
                log("GetControllerInf", True)
            Else
                LastSdkError = iSdkErrNo
                log("GetControllerInf", False)
                Return False
            End If

            ' Fills ControllerInfList under DeviceDetailInfo, which GetLoadingOption,
            ' GetSupportFunction and GetDeviceGeneral also fill in other members.
            CAdminConverter.SetToControllerInfListFromSdk(opStruct.ControllerInfList, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ControllerInfList)

            Return True
        End Function

        ''' <summary>
        ''' The copy configuration goes to the Address part of DeviceDataB02 and uses
        ''' CAddressConverter, unlike the admin settings in this file.
        ''' </summary>
        Protected Function GetCopyConfiguration() As Boolean

            '処理結果
            Dim iSdkErrNo As Integer

            '取得データ構造体
            Dim opStruct As New cGetCopyConfigurationOPData
            Dim ret As Integer = m_sdk.Get_CopyConfiguration(opStruct, iSdkErrNo)

            myLogger.XmlLog("GetCopyConfiguration_Out", XmlSerializeToString(opStruct))

            If iSdkErrNo = 1 Then
                log("GetCopyConfiguration", True)
            Else
                LastSdkError = iSdkErrNo
                log("GetCopyConfiguration", False)
                Return False
            End If

            CAddressConverter.SetToCopyConfigurationFromSdk(opStruct.CopyConfiguration, m_targetDevice.DeviceDataB02.Address.CopyConfiguration)

            Return True
        End Function

        ''' <summary>
        ''' Same sequence; on success the loading option is stored in
        ''' DeviceDetailInfo.LoadingOption.
        ''' </summary>
        Protected Function GetLoadingOption() As Boolean

            '処理結果
            Dim iSdkErrNo As Integer

            '取得データ構造体
            Dim opStruct As New cGetLoadingOptionOPData
            Dim ret As Integer = m_sdk.Get_LoadingOption(opStruct, iSdkErrNo)

            myLogger.XmlLog("GetLoadingOption_Out", XmlSerializeToString(opStruct))

            If iSdkErrNo = 1 Then
                log("GetLoadingOption", True)
            Else
                LastSdkError = iSdkErrNo
                log("GetLoadingOption", False)
                Return False
            End If

            CAdminConverter.SetToLoadingOptionFromSdk(opStruct.LoadingOption, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption)

            Return True
        End Function

        ''' <summary>
        ''' Same sequence; on success the supported functions are stored in
        ''' DeviceDetailInfo.SupportFunction.
        ''' </summary>
        Protected Function GetSupportFunction() As Boolean

            '処理結果
            Dim iSdkErrNo As Integer

            '取得データ構造体
            Dim opStruct As New cGetSupportFunctionOPData
            Dim ret As Integer = m_sdk.Get_SupportFunction(opStruct, iSdkErrNo)

            myLogger.XmlLog("GetSupportFunction_Out", XmlSerializeToString(opStruct))

            If iSdkErrNo = 1 Then
                log("GetSupportFunction", True)
            Else
                LastSdkError = iSdkErrNo
                log("GetSupportFunction", False)
                Return False
            End If

            CAdminConverter.SetToSupportFunctionFromSdk(opStruct.SupportFunction, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction)

            Return True
        End Function

        ''' <summary>
        ''' The log tag and SDK call use "Device_General"/"GetDeviceGeneral"; the data is read from
        ''' the structure member GetGeneralInf.
        ''' </summary>
        Protected Function GetDeviceGeneral() As Boolean

            '処理結果
            Dim iSdkErrNo As Integer

            '取得データ構造体
            Dim opStruct As New cGetDeviceGeneralOPData
            Dim ret As Integer = m_sdk.Get_Device_General(opStruct, iSdkErrNo)

            myLogger.XmlLog("GetDeviceGeneral_Out", XmlSerializeToString(opStruct))

            If iSdkErrNo = 1 Then
                log("GetDeviceGeneral", True)
            Else
                LastSdkError = iSdkErrNo
                log("GetDeviceGeneral", False)
                Return False
            End If

            CAdminConverter.SetToDeviceGeneralFromSdk(opStruct.GetGeneralInf, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo)

            Return True
        End Function

        Protected Function GetAlertSetting() As Boolean

            '処理結果
            Dim iSdkErrNo As Integer

            '取得データ構造体
            Dim opStruct As New cGetAlertSettingOPData
            Dim ret As Integer = m_sdk.Get_Alert_Setting(opStruct, iSdkErrNo)

            myLogger.XmlLog("GetAlertSetting_Out", XmlSerializeToString(opStruct))

            If iSdkErrNo = 1 Then
                log("GetAlertSetting", True)
            Else
                LastSdkError = iSdkErrNo
                log("GetAlertSetting", False)
                Return False
            End If

            ' Alert settings go under PermanentSetting, next to the Admin, Tsi, DateTime and other
            ' permanent settings filled further down.
            CAdminConverter.SetToAlertSettingFromSdk(opStruct.GetAlertInf, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Alert)

            Return True
        End Function

        ''' <summary>
        ''' Device status goes into AdminDeviceInfo.StatusInfo, not under DeviceDataB02.
        ''' </summary>
        Protected Function GetDeviceStatus() As Boolean

            '処理結果
            Dim iSdkErrNo As Integer

            '取得データ構造体
            Dim opStruct As New cGetDeviceStatusOPData
            Dim ret As Integer = m_sdk.Get_DeviceStatus(opStruct, iSdkErrNo)

            myLogger.XmlLog("GetDeviceStatus_Out", XmlSerializeToString(opStruct))

            If iSdkErrNo = 1 Then
                log("GetDeviceStatus", True)
            Else
                LastSdkError = iSdkErrNo
                log("GetDeviceStatus", False)
                Return False
            End If

            CAdminConverter.SetToDeviceStatusFromSdk(opStruct.DeviceStatus, m_targetDevice.AdminDeviceInfo.StatusInfo)

            Return True
        End Function

        ''' <summary>
        ''' Reads the totals first and the per-size counters second; if the totals fail, the size
        ''' call is never made.
        ''' </summary>
        Protected Function GetCounter() As Boolean
            '累計取得
            If GetCounterTotal() = False Then
                ' LastError names which step failed, while LastSdkError already holds the SDK
                ' number set by the failing function.
                LastError = ESDKLIBERROR.GET_COUNTER_TOTAL
                Return False
            End If

            'サイズ別取得
            If GetCounterSize() = False Then
                ' Example: totals succeed and the size call reports 5, so LastSdkError becomes 5,
                ' LastError becomes GET_COUNTER_SIZE, False is returned, and CounterInfo still
                ' holds the totals already written.
                LastError = ESDKLIBERROR.GET_COUNTER_SIZE
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Fills AdminDeviceInfo.CounterInfo with total counters; called from GetCounter, which
        ''' supplies its own LastError on failure.
        ''' </summary>
        Protected Function GetCounterTotal() As Boolean

            Dim iSdkErrNo As Integer

            Dim opStruct As New cGetCounterTotalOPData
            Dim ret As Integer = m_sdk.Get_Counter_Total(opStruct, iSdkErrNo)

            myLogger.XmlLog("GetCounterTotal_Out", XmlSerializeToString(opStruct))

            If iSdkErrNo = 1 Then
                log("GetCounterTotal", True)
            Else
                LastSdkError = iSdkErrNo
                log("GetCounterTotal", False)
                Return False
            End If

            CAdminConverter.SetToTotalCounterFromSdk(opStruct.GetTotalCounterInf, m_targetDevice.AdminDeviceInfo.CounterInfo)

            ' Only the local reference is cleared; the converter has already finished with the
            ' structure.
            opStruct = Nothing

            Return True

        End Function

        ''' <summary>
        ''' The per-size list it fills is reached through CounterInfo.DetailCounterInfo, the same
        ''' CounterInfo that GetCounterTotal and GetCounterSetting write to.
        ''' </summary>
        Protected Function GetCounterSize() As Boolean

            Dim iSdkErrNo As Integer

            Dim opStruct As New cGetCounterSizeOPData
            Dim ret As Integer = m_sdk.Get_Counter_Size(opStruct, iSdkErrNo)

            myLogger.XmlLog("GetCounterSize_Out", XmlSerializeToString(opStruct))

            If iSdkErrNo = 1 Then
                log("GetCounterSize", True)
            Else
                LastSdkError = iSdkErrNo
                log("GetCounterSize", False)
                Return False
            End If

            CAdminConverter.SetToBySizeCounterFromSdk(opStruct.GetSizeCounterInf, m_targetDevice.AdminDeviceInfo.CounterInfo.DetailCounterInfo.BySizeCounterInfoList)

            opStruct = Nothing

            Return True

        End Function

        ''' <summary>
        ''' Writes counter settings into the same AdminDeviceInfo.CounterInfo object as
        ''' GetCounterTotal, so both contribute to one object.
        ''' </summary>
        Protected Function GetCounterSetting() As Boolean

            Dim iSdkErrNo As Integer

            Dim opStruct As New cGetCounterSettingOPData
            Dim ret As Integer = m_sdk.Get_Counter_Setting(opStruct, iSdkErrNo)

            myLogger.XmlLog("GetCounterSetting_Out", XmlSerializeToString(opStruct))

            If iSdkErrNo = 1 Then
                log("GetCounterSetting", True)
            Else
                LastSdkError = iSdkErrNo
                log("GetCounterSetting", False)
                Return False
            End If

            CAdminConverter.SetToCounterSettingFromSdk(opStruct.GetCounterInf, m_targetDevice.AdminDeviceInfo.CounterInfo)

            Return True

        End Function

        ''' <summary>
        ''' Unlike the other readers, a failed SDK call still yields True, so a calling sequence
        ''' keeps going without parts data.
        ''' </summary>
        Protected Function GetDevicePartsStatus() As Boolean

            Dim iSdkErrNo As Integer

            Dim opStruct As New cGetDevicePartsStatusOPData
            Dim ret As Integer = m_sdk.Get_DevicePartsStatus(opStruct, iSdkErrNo)

            myLogger.XmlLog("GetDevicePartsStatus_Out", XmlSerializeToString(opStruct))

            If iSdkErrNo = 1 Then
                log("GetDevicePartsStatus", True)
            Else
                ' LastSdkError is still overwritten here even though True is returned, and
                ' DevicePartStatus keeps whatever it held before.
                LastSdkError = iSdkErrNo
                log("GetDevicePartsStatus", False)
                '部品情報について取得不能でも処理継続する
                Return True
            End If

            ' On success the parts status structure is converted into
            ' AdminDeviceInfo.DevicePartStatus.
            CAdminConverter.SetToCounterSettingFromSdk(opStruct.PartsStatus, m_targetDevice.AdminDeviceInfo.DevicePartStatus)

            Return True

        End Function

        ''' <summary>
        ''' On success the admin permanent settings are stored in PermanentSetting.Admin.
        ''' </summary>
        Protected Function GetAdminPermanentSetting() As Boolean

            '処理結果
            Dim iSdkErrNo As Integer

            '取得データ構造体
            Dim opStruct As New cGetAdminPermanentSettingOPData
            Dim ret As Integer = m_sdk.Get_AdminPermanent_Setting(opStruct, iSdkErrNo)

            myLogger.XmlLog("GetAdminPermanentSetting_Out", XmlSerializeToString(opStruct))

            If iSdkErrNo = 1 Then
                log("GetAdminPermanentSetting", True)
            Else
                LastSdkError = iSdkErrNo
                log("GetAdminPermanentSetting", False)
                Return False
            End If

            CAdminConverter.SetToAdminPermanentSettingFromSdk(opStruct.GetAdminInf, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Admin)

            Return True
        End Function

        ''' <summary>
        ''' The only function in this file that sends an input structure; its condition is built
        ''' from fixed values, so every call requests the same range.
        ''' </summary>
        Protected Function GetFileInfStamp() As Boolean

            Dim iSdkErrNo As Integer

            Dim opStruct As New cGetFileInfStampOPData
            Dim ipStruct As New cGetFileInfStampIPData

            ' サインファイル情報取得条件設定
            With ipStruct.ObtainCondition
                ' RANGE_MODE is chosen together with both OffsetRange and IndexRange limits and a
                ' SpecifiedNo; all six values are constants set here.
                .Type = eComObtainType.RANGE_MODE
                .OffsetRange.Start = 1
                .OffsetRange.Length = 8
                .IndexRange.Start = 1
                .IndexRange.End = 1
                .SpecifiedNo = 1
            End With

            ' The request is logged before the call so the log shows the exact condition alongside
            ' the output logged after it.
            myLogger.XmlLog("GetFileInfStamp_In", XmlSerializeToString(ipStruct))


            Dim ret As Integer = m_sdk.Get_FileInf_Stamp(ipStruct, opStruct, iSdkErrNo)

            myLogger.XmlLog("GetFileInfStamp_Out", XmlSerializeToString(opStruct))

            ' The conversion runs before iSdkErrNo is tested, so FileListStamp is written from
            ' opStruct.FileInf even when the call fails.
            CAdminConverter.SetToFileListStampFromSDK(opStruct.FileInf, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp)

            ' 呼び出し結果を返す
            If iSdkErrNo = 1 Then
                ' The result test comes last; True or False reflects only the SDK number, not the
                ' conversion that already ran.
                log("GetFileInfStamp", True)
                Return True
            Else
                LastSdkError = iSdkErrNo
                log("GetFileInfStamp", False)
                Return False
            End If
        End Function

        ''' <summary>
        ''' Like GetFileInfStamp, the output is converted before the result is tested.
        ''' </summary>
        Protected Function GetHeaderFooterInf() As Boolean

            Dim iSdkErrNo As Integer

            Dim opStruct As New cGetHeaderFooterInfOPData

            Dim ret As Integer = m_sdk.Get_HeaderFooterInf(opStruct, iSdkErrNo)

            myLogger.XmlLog("GetHeaderFooterInf_Out", XmlSerializeToString(opStruct))

            ' Reads the nested HeaderFooterStampList from GetHeaderFooterInf and writes it into
            ' PermanentSetting.HeaderFooterInf whatever iSdkErrNo holds.
            CAdminConverter.SetToHeaderFooterInfFromSDK(opStruct.GetHeaderFooterInf.HeaderFooterStampList, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf)

            ' 呼び出し結果を返す
            If iSdkErrNo = 1 Then
                log("GetHeaderFooterInf", True)
                Return True
            Else
                ' On failure LastSdkError is set after HeaderFooterInf has already been written.
                LastSdkError = iSdkErrNo
                log("GetHeaderFooterInf", False)
                Return False
            End If
        End Function

        ''' <summary>
        ''' Same sequence; on success the licence reference settings are stored in
        ''' PermanentSetting.ReferLicenceSetting.
        ''' </summary>
        Protected Function GetReferLicenceSetting() As Boolean

            '処理結果
            Dim iSdkErrNo As Integer

            '取得データ構造体
            Dim opStruct As New cGetReferLicenceSettingOPData
            Dim ret As Integer = m_sdk.Get_ReferLicence_Setting(opStruct, iSdkErrNo)

            myLogger.XmlLog("GetReferLicenceSetting_Out", XmlSerializeToString(opStruct))

            If iSdkErrNo = 1 Then
                log("GetReferLicenceSetting", True)
            Else
                LastSdkError = iSdkErrNo
                log("GetReferLicenceSetting", False)
                Return False
            End If

            CAdminConverter.SetToReferLicenceSettingFromSdk(opStruct.GetReferLicenceInf, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)

            Return True
        End Function

        ''' <summary>
        ''' Same sequence; on success the authentication device settings are stored in
        ''' PermanentSetting.AuthDeviceSetting.
        ''' </summary>
        Protected Function GetAuthDeviceSetting() As Boolean

            '処理結果
            Dim iSdkErrNo As Integer

            '取得データ構造体
            Dim opStruct As New cGetAuthDeviceSettingOPData
            Dim ret As Integer = m_sdk.Get_AuthDevice_Setting(opStruct, iSdkErrNo)

            myLogger.XmlLog("GetAuthDeviceSetting_Out", XmlSerializeToString(opStruct))

            If iSdkErrNo = 1 Then
                log("GetAuthDeviceSetting", True)
            Else
                LastSdkError = iSdkErrNo
                log("GetAuthDeviceSetting", False)
                Return False
            End If

            CAdminConverter.SetToAuthDeviceSettingFromSdk(opStruct.GetAuthDeviceInf, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting)

            Return True
        End Function

        ''' <summary>
        ''' Same sequence; on success the system settings are stored in
        ''' PermanentSetting.SystemPermanentSetting.
        ''' </summary>
        Protected Function GetSystemSetting() As Boolean

            '処理結果
            Dim iSdkErrNo As Integer

            '取得データ構造体
            Dim opStruct As New cGetSystemSettingOPData
            Dim ret As Integer = m_sdk.Get_System_Setting(opStruct, iSdkErrNo)

            myLogger.XmlLog("GetSystemSetting_Out", XmlSerializeToString(opStruct))

            If iSdkErrNo = 1 Then
                log("GetSystemSetting", True)
            Else
                LastSdkError = iSdkErrNo
                log("GetSystemSetting", False)
                Return False
            End If

            CAdminConverter.SetToSystemSettingFromSdk(opStruct.GetSystemInf, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting)

            Return True
        End Function

        ''' <summary>
        ''' Same sequence; on success the data from GetTsiInf is stored in PermanentSetting.Tsi.
        ''' </summary>
        Protected Function GetTsiSetting() As Boolean

            '処理結果
            Dim iSdkErrNo As Integer

            '取得データ構造体
            Dim opStruct As New cGetTsiSettingOPData
            Dim ret As Integer = m_sdk.Get_Tsi_Setting(opStruct, iSdkErrNo)

            myLogger.XmlLog("GetTsiSetting_Out", XmlSerializeToString(opStruct))

            If iSdkErrNo = 1 Then
                log("GetTsiSetting", True)
            Else
                LastSdkError = iSdkErrNo
                log("GetTsiSetting", False)
                Return False
            End If

            CAdminConverter.SetToTsiSettingFromSdk(opStruct.GetTsiInf, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi)

            Return True
        End Function

        ''' <summary>
        ''' Same sequence; on success the date and time settings are stored in
        ''' PermanentSetting.DateTimeSetting, and a failure leaves them unchanged.
        ''' </summary>
        Protected Function GetDateTimeSetting() As Boolean

            '処理結果
            Dim iSdkErrNo As Integer

            '取得データ構造体
            Dim opStruct As New cGetDateTimeSettingOPData
            Dim ret As Integer = m_sdk.Get_DateTime_Setting(opStruct, iSdkErrNo)

            myLogger.XmlLog("GetDateTimeSetting_Out", XmlSerializeToString(opStruct))

            If iSdkErrNo = 1 Then
                log("GetDateTimeSetting", True)
            Else
                LastSdkError = iSdkErrNo
                log("GetDateTimeSetting", False)
                Return False
            End If

            CAdminConverter.SetToDateTimeSettingFromSdk(opStruct.GetDateTimeInf, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting)

            Return True
        End Function

#End Region

    End Class

End Namespace
