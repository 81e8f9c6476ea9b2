' Reads device information and administrative settings through the OpenApiSDKv3 client held in
' m_sdk, and copies each result into the matching part of the m_targetDevice model. Nearly every
' reader takes the same path. It builds an empty request/response container and passes it, with an
' error code, to one SDK call. It then writes the filled container to the XML log and checks the
' code. On success, it hands the nested struct to a CAdminConverter or CAddressConverter method,
' which writes into the model. On failure, it stores the SDK code in LastSdkError and returns
' False, so callers read that property after a False result. m_sdk, myLogger and m_targetDevice
' must all be set before any reader runs.
#Region " Imports "

Imports System
Imports DRADEVIO.PluginIF
Imports DRADEVIO.PluginIF.ComSequence

#End Region

Namespace ComSequence
Partial Public Class CSdkSequence

#Region "Members"
    ''' <summary>
    ''' Marked not CLS-compliant because this SDK type is exposed to subclasses through a protected
    ''' field. The readers cast it to OpenApiSDKv3 or OpenApiSDKv3_Counter, so the object stored
    ''' here must support whichever of those the called reader uses.
    ''' </summary>
    <CLSCompliant(False)>
    Protected m_sdk As OpenApiSDKv3.Outer.OpenApiSDKv3_KM
    ''' <summary>
    ''' Receives one XmlLog entry per SDK call, tagged "&lt;Name&gt;_Out", whether the call
    ''' succeeded or not.
    ''' </summary>
    Protected myLogger As SdkLib.Logger.ILogger
    ''' <summary>
    ''' Destination model for every successful read. The converters receive nested objects of it
    ''' directly, so each sub-object on the path a reader uses (for example
    ''' DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo) must already exist when that reader runs.
    ''' </summary>
    Protected m_targetDevice As DataObject.CDevice

#End Region

#Region "GetDeviceInf Functions"
    ''' <summary>
    ''' Fetches the controller information list and, on success, copies it into
    ''' DeviceDetailInfo.ControllerInfList.
    ''' </summary>
    Protected Function GetControllerInfList() As Boolean
        Dim err As Integer
        ' A new container is built for every call, so nothing from an earlier read can be mixed
        ' into this response.
        Dim getControllerInfOPDataClass As New OpenApiSDKv3.Outer.Struct.cGetControllerInfOPData()
        ' The SDK fills the container and reports its status through err; the check below treats
        ' err = 1 as success.
        Dim result As Integer = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Get_ControllerInf(getControllerInfOPDataClass, err)
        ' Logged before the status check, so a failed response is still captured as XML for
        ' diagnosis.
        myLogger.XmlLog("GetControllerInf_Out", CSdkSequence.XmlSerializeToString(getControllerInfOPDataClass))
        ' An err of 1 means success, and every other value means failure. Example: err = 5 gives
        ' LastSdkError = 5 and a False return, with the controller list left as it was.
        If err = 1 Then
            ' The same name string is used for the success and failure log entries, so both
            ' outcomes of one call share a tag.
            log("GetControllerInf", True)
        Else
            ' Keeps the raw SDK code for the caller; within these readers it is only written on
            ' failure, so it still holds the last failing code after later successes.
            Me.LastSdkError = err
            log("GetControllerInf", False)
            Return False
        End If
        Dim controllerInfList As OpenApiSDKv3.Outer.Struct.cControllerInfList = getControllerInfOPDataClass.ControllerInfList
        ' Reached only after success, so the model is never updated from a failed response.
        SdkLib.Converter.CAdminConverter.SetToControllerInfListFromSdk(controllerInfList, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ControllerInfList)
        Return True
    End Function

    ''' <summary>
    ''' Follows the same pattern as GetControllerInfList, except that the copy configuration lands
    ''' under DeviceDataB02.Address and is converted by CAddressConverter rather than
    ''' CAdminConverter.
    ''' </summary>
    Protected Function GetCopyConfiguration() As Boolean
        Dim err As Integer
        Dim getCopyConfigurationOPDataClass As New OpenApiSDKv3.Outer.Struct.cGetCopyConfigurationOPData()
        Dim result As Integer = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Get_CopyConfiguration(getCopyConfigurationOPDataClass, err)
        myLogger.XmlLog("GetCopyConfiguration_Out", CSdkSequence.XmlSerializeToString(getCopyConfigurationOPDataClass))
        If err = 1 Then
            log("GetCopyConfiguration", True)
        Else
            Me.LastSdkError = err
            log("GetCopyConfiguration", False)
            Return False
        End If
        Dim copyConfiguration As OpenApiSDKv3.Outer.Struct.cCopyConfiguration = getCopyConfigurationOPDataClass.CopyConfiguration
        SdkLib.Converter.CAddressConverter.SetToCopyConfigurationFromSdk(copyConfiguration, Me.m_targetDevice.DeviceDataB02.Address.CopyConfiguration)
        Return True
    End Function

    ''' <summary>
    ''' Loads the loading option into DeviceDetailInfo.LoadingOption; on failure, LastSdkError holds
    ''' the SDK code and the option is untouched.
    ''' </summary>
    Protected Function GetLoadingOption() As Boolean
        Dim err As Integer
        Dim getLoadingOptionOPDataClass As New OpenApiSDKv3.Outer.Struct.cGetLoadingOptionOPData()
        Dim result As Integer = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Get_LoadingOption(getLoadingOptionOPDataClass, err)
        myLogger.XmlLog("GetLoadingOption_Out", CSdkSequence.XmlSerializeToString(getLoadingOptionOPDataClass))
        If err = 1 Then
            log("GetLoadingOption", True)
        Else
            Me.LastSdkError = err
            log("GetLoadingOption", False)
            Return False
        End If
        Dim loadingOption As OpenApiSDKv3.Outer.Struct.cLoadingOption = getLoadingOptionOPDataClass.LoadingOption
        SdkLib.Converter.CAdminConverter.SetToLoadingOptionFromSdk(loadingOption, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption)
        Return True
    End Function

    ''' <summary>
    ''' Reads which functions the device supports into DeviceDetailInfo.SupportFunction.
    ''' </summary>
    Protected Function GetSupportFunction() As Boolean
        Dim err As Integer
        Dim getSupportFunctionOPDataClass As New OpenApiSDKv3.Outer.Struct.cGetSupportFunctionOPData()
        Dim result As Integer = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Get_SupportFunction(getSupportFunctionOPDataClass, err)
        myLogger.XmlLog("GetSupportFunction_Out", CSdkSequence.XmlSerializeToString(getSupportFunctionOPDataClass))
        If err = 1 Then
            log("GetSupportFunction", True)
        Else
            Me.LastSdkError = err
            log("GetSupportFunction", False)
            Return False
        End If
        Dim supportFunction As OpenApiSDKv3.Outer.Struct.cSupportFunction = getSupportFunctionOPDataClass.SupportFunction
        SdkLib.Converter.CAdminConverter.SetToSupportFunctionFromSdk(supportFunction, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction)
        Return True
    End Function

    ''' <summary>
    ''' Reads general device information. The SDK call is Get_Device_General, and the nested struct
    ''' is exposed as GetGeneralInf; the converter writes it into
    ''' DeviceDetailInfo.DeviceGeneralInfo.
    ''' </summary>
    Protected Function GetDeviceGeneral() As Boolean
        Dim err As Integer
        Dim getDeviceGeneralOPDataClass As New OpenApiSDKv3.Outer.Struct.cGetDeviceGeneralOPData()
        Dim result As Integer = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Get_Device_General(getDeviceGeneralOPDataClass, err)
        myLogger.XmlLog("GetDeviceGeneral_Out", CSdkSequence.XmlSerializeToString(getDeviceGeneralOPDataClass))
        If err = 1 Then
            log("GetDeviceGeneral", True)
        Else
            Me.LastSdkError = err
            log("GetDeviceGeneral", False)
            Return False
        End If
        Dim generalInf As OpenApiSDKv3.Outer.Struct.cGeneralInf = getDeviceGeneralOPDataClass.GetGeneralInf
        SdkLib.Converter.CAdminConverter.SetToDeviceGeneralFromSdk(generalInf, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo)
        Return True
    End Function

    ''' <summary>
    ''' Reads alert settings into PermanentSetting.Alert, one of the permanent-setting members that
    ''' the GetDeviceSetting readers below also fill.
    ''' </summary>
    Protected Function GetAlertSetting() As Boolean
        Dim err As Integer
        Dim getAlertSettingOPDataClass As New OpenApiSDKv3.Outer.Struct.cGetAlertSettingOPData()
        Dim result As Integer = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Get_Alert_Setting(getAlertSettingOPDataClass, err)
        myLogger.XmlLog("GetAlertSetting_Out", CSdkSequence.XmlSerializeToString(getAlertSettingOPDataClass))
        If err = 1 Then
            log("GetAlertSetting", True)
        Else
            Me.LastSdkError = err
            log("GetAlertSetting", False)
            Return False
        End If
        Dim alertPermanentInf As OpenApiSDKv3.Outer.Struct.cAlertPermanentInf = getAlertSettingOPDataClass.GetAlertInf
        SdkLib.Converter.CAdminConverter.SetToAlertSettingFromSdk(alertPermanentInf, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Alert)
        Return True
    End Function

    ''' <summary>
    ''' Unlike the readers above, writes into AdminDeviceInfo.StatusInfo rather than the
    ''' DeviceDataB02 tree.
    ''' </summary>
    Protected Function GetDeviceStatus() As Boolean
        Dim err As Integer
        Dim getDeviceStatusOPDataClass As New OpenApiSDKv3.Outer.Struct.cGetDeviceStatusOPData()
        Dim result As Integer = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Get_DeviceStatus(getDeviceStatusOPDataClass, err)
        myLogger.XmlLog("GetDeviceStatus_Out", CSdkSequence.XmlSerializeToString(getDeviceStatusOPDataClass))
        If err = 1 Then
            log("GetDeviceStatus", True)
        Else
            Me.LastSdkError = err
            log("GetDeviceStatus", False)
            Return False
        End If
        Dim deviceStatus As OpenApiSDKv3.Outer.Struct.cDeviceStatus = getDeviceStatusOPDataClass.DeviceStatus
        SdkLib.Converter.CAdminConverter.SetToDeviceStatusFromSdk(deviceStatus, Me.m_targetDevice.AdminDeviceInfo.StatusInfo)
        Return True
    End Function

    ''' <summary>
    ''' Reads total counters, then per-size counters, stopping at the first failure. Two error
    ''' values are left behind: LastError names the step that failed, and LastSdkError holds the SDK
    ''' code set inside that step. Example: totals succeed and the size call returns err = 3. The
    ''' result is CounterInfo updated with totals, LastSdkError = 3, LastError = GET_COUNTER_SIZE,
    ''' and a False return.
    ''' </summary>
    Protected Function GetCounter() As Boolean
        ' Totals go first; when they fail, the size call is never made and LastError is
        ' GET_COUNTER_TOTAL.
        If Not Me.GetCounterTotal() Then
            Me.LastError = ESDKLIBERROR.GET_COUNTER_TOTAL
            Return False
        End If
        If Not Me.GetCounterSize() Then
            Me.LastError = ESDKLIBERROR.GET_COUNTER_SIZE
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Casts m_sdk to OpenApiSDKv3_Counter, as the other counter readers do, so the SDK object must
    ''' provide the counter interface as well as the general one.
    ''' </summary>
    Protected Function GetCounterTotal() As Boolean

        Dim err As Integer
        Dim getCounterTotalOPDataClass As New OpenApiSDKv3.Outer.Struct.cGetCounterTotalOPData()
        Dim result As Integer = CType(Me.m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3_Counter).Get_Counter_Total(getCounterTotalOPDataClass, err)
        myLogger.XmlLog("GetCounterTotal_Out", CSdkSequence.XmlSerializeToString(getCounterTotalOPDataClass))
        If err = 1 Then
            log("GetCounterTotal", True)
        Else
            Me.LastSdkError = err
            log("GetCounterTotal", False)
            Return False
        End If
        Dim totalCounter As OpenApiSDKv3.Outer.Struct.cTotalCounterInf = getCounterTotalOPDataClass.GetTotalCounterInf
        ' Writes into AdminDeviceInfo.CounterInfo, the same object that GetCounterSetting fills,
        ' so the two readers share one target.
        SdkLib.Converter.CAdminConverter.SetToTotalCounterFromSdk(totalCounter, Me.m_targetDevice.AdminDeviceInfo.CounterInfo)
        getCounterTotalOPDataClass = New OpenApiSDKv3.Outer.Struct.cGetCounterTotalOPData()
        Return True
    End Function

    ''' <summary>
    ''' Per-size counters go into CounterInfo.DetailCounterInfo.BySizeCounterInfoList, which must
    ''' already exist on the model.
    ''' </summary>
    Protected Function GetCounterSize() As Boolean
        Dim err As Integer
        Dim getCounterSizeOPDataClass As New OpenApiSDKv3.Outer.Struct.cGetCounterSizeOPData()
        Dim result As Integer = CType(Me.m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3_Counter).Get_Counter_Size(getCounterSizeOPDataClass, err)
        myLogger.XmlLog("GetCounterSize_Out", CSdkSequence.XmlSerializeToString(getCounterSizeOPDataClass))
        If err = 1 Then
            log("GetCounterSize", True)
        Else
            Me.LastSdkError = err
            log("GetCounterSize", False)
            Return False
        End If
        Dim bySizeCounterInfList As OpenApiSDKv3.Outer.Struct.cBySizeCounterInfList = getCounterSizeOPDataClass.GetSizeCounterInf
        SdkLib.Converter.CAdminConverter.SetToBySizeCounterFromSdk(bySizeCounterInfList, Me.m_targetDevice.AdminDeviceInfo.CounterInfo.DetailCounterInfo.BySizeCounterInfoList)
        getCounterSizeOPDataClass = New OpenApiSDKv3.Outer.Struct.cGetCounterSizeOPData()
        Return True
    End Function

    ''' <summary>
    ''' Reads counter settings into AdminDeviceInfo.CounterInfo. GetCounter does not call it, so a
    ''' caller that needs the settings must call it separately.
    ''' </summary>
    Protected Function GetCounterSetting() As Boolean
        Dim err As Integer
        Dim getCounterSettingOPDataClass As New OpenApiSDKv3.Outer.Struct.cGetCounterSettingOPData()
        Dim result As Integer = CType(Me.m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3_Counter).Get_Counter_Setting(getCounterSettingOPDataClass, err)
        myLogger.XmlLog("GetCounterSetting_Out", CSdkSequence.XmlSerializeToString(getCounterSettingOPDataClass))
        If err = 1 Then
            log("GetCounterSetting", True)
        Else
            Me.LastSdkError = err
            log("GetCounterSetting", False)
            Return False
        End If
        Dim permanentInf As OpenApiSDKv3.Outer.Struct.cCounterPermanentInf = getCounterSettingOPDataClass.GetCounterInf
        ' Converted into the same CounterInfo object as the totals, so running this after
        ' GetCounterTotal combines both results there.
        SdkLib.Converter.CAdminConverter.SetToCounterSettingFromSdk(permanentInf, Me.m_targetDevice.AdminDeviceInfo.CounterInfo)

        Return True
    End Function

    ''' <summary>
    ''' Reads device parts status and, on success, writes it into AdminDeviceInfo.DevicePartStatus.
    ''' </summary>
    Protected Function GetDevicePartsStatus() As Boolean
        Dim err As Integer
        Dim getDevicePartsStatusOPDataClass As New OpenApiSDKv3.Outer.Struct.cGetDevicePartsStatusOPData()
        Dim result As Integer = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Get_DevicePartsStatus(getDevicePartsStatusOPDataClass, err)
        myLogger.XmlLog("GetDevicePartsStatus_Out", CSdkSequence.XmlSerializeToString(getDevicePartsStatusOPDataClass))
        If err = 1 Then
            log("GetDevicePartsStatus", True)
        Else
            Me.LastSdkError = err
            log("GetDevicePartsStatus", False)
            Return True
        End If
        Dim devicePartsStatus As OpenApiSDKv3.Outer.Struct.cDevicePartStatus = getDevicePartsStatusOPDataClass.PartsStatus
        SdkLib.Converter.CAdminConverter.SetToCounterSettingFromSdk(devicePartsStatus, Me.m_targetDevice.AdminDeviceInfo.DevicePartStatus)

        Return True
    End Function
#End Region

#Region "GetDeviceSetting Functions"
    ''' <summary>
    ''' Reads admin permanent settings into PermanentSetting.Admin. Each reader in this region fills
    ''' its own member of PermanentSetting.
    ''' </summary>
    Protected Function GetAdminPermanentSetting() As Boolean
        Dim err As Integer
        Dim getAdminPermanentSettingOPDataClass As New OpenApiSDKv3.Outer.Struct.cGetAdminPermanentSettingOPData()
        Dim result As Integer = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Get_AdminPermanent_Setting(getAdminPermanentSettingOPDataClass, err)
        myLogger.XmlLog("GetAdminPermanentSetting_Out", CSdkSequence.XmlSerializeToString(getAdminPermanentSettingOPDataClass))
        If err = 1 Then
            log("GetAdminPermanentSetting", True)
        Else
            Me.LastSdkError = err
            log("GetAdminPermanentSetting", False)
            Return False
        End If
        Dim adminPermanentInf As OpenApiSDKv3.Outer.Struct.cAdminPermanentInf = getAdminPermanentSettingOPDataClass.GetAdminInf
        SdkLib.Converter.CAdminConverter.SetToAdminPermanentSettingFromSdk(adminPermanentInf, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Admin)
        Return True
    End Function

    ''' <summary>
    ''' System permanent settings go into PermanentSetting.SystemPermanentSetting.
    ''' </summary>
    Protected Function GetSystemSetting() As Boolean
        Dim err As Integer
        Dim getSystemSettingOPDataClass As New OpenApiSDKv3.Outer.Struct.cGetSystemSettingOPData()
        Dim result As Integer = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Get_System_Setting(getSystemSettingOPDataClass, err)
        myLogger.XmlLog("GetSystemSetting_Out", CSdkSequence.XmlSerializeToString(getSystemSettingOPDataClass))
        If err = 1 Then
            log("GetSystemSetting", True)
        Else
            Me.LastSdkError = err
            log("GetSystemSetting", False)
            Return False
        End If
        Dim systemPermanentInf As OpenApiSDKv3.Outer.Struct.cSystemPermanentInf = getSystemSettingOPDataClass.GetSystemInf
        SdkLib.Converter.CAdminConverter.SetToSystemSettingFromSdk(systemPermanentInf, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting)
        Return True
    End Function

    ''' <summary>
    ''' Tsi permanent settings go into PermanentSetting.Tsi.
    ''' </summary>
    Protected Function GetTsiSetting() As Boolean
        Dim err As Integer
        Dim GetTsiSettingOPDataClass As New OpenApiSDKv3.Outer.Struct.cGetTsiSettingOPData()
        Dim result As Integer = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Get_Tsi_Setting(GetTsiSettingOPDataClass, err)
        myLogger.XmlLog("GetTsiSetting_Out", CSdkSequence.XmlSerializeToString(GetTsiSettingOPDataClass))
        If err = 1 Then
            log("GetTsiSetting", True)
        Else
            Me.LastSdkError = err
            log("GetTsiSetting", False)
            Return False
        End If
        Dim TsiPermanentInf As OpenApiSDKv3.Outer.Struct.cTsiPermanentInf = GetTsiSettingOPDataClass.GetTsiInf
        SdkLib.Converter.CAdminConverter.SetToTsiSettingFromSdk(TsiPermanentInf, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi)
        Return True
    End Function

    ''' <summary>
    ''' Date and time settings go into PermanentSetting.DateTimeSetting.
    ''' </summary>
    Protected Function GetDateTimeSetting() As Boolean
        Dim err As Integer
        Dim GetDateTimeSettingOPDataClass As New OpenApiSDKv3.Outer.Struct.cGetDateTimeSettingOPData()
        Dim result As Integer = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Get_DateTime_Setting(GetDateTimeSettingOPDataClass, err)
        myLogger.XmlLog("GetDateTimeSetting_Out", CSdkSequence.XmlSerializeToString(GetDateTimeSettingOPDataClass))
        If err = 1 Then
            log("GetDateTimeSetting", True)
        Else
            Me.LastSdkError = err
            log("GetDateTimeSetting", False)
            Return False
        End If
        Dim DateTimePermanentInf As OpenApiSDKv3.Outer.Struct.cDateTimePermanentInf = GetDateTimeSettingOPDataClass.GetDateTimeInf
        SdkLib.Converter.CAdminConverter.SetToDateTimeSettingFromSdk(DateTimePermanentInf, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting)
        Return True
    End Function

    ''' <summary>
    ''' Fax settings go into PermanentSetting.Fax.
    ''' </summary>
    Protected Function GetFaxSetting() As Boolean
        Dim err As Integer
        Dim GetFaxSettingOPDataClass As New OpenApiSDKv3.Outer.Struct.cGetFaxSettingOPData()
        Dim result As Integer = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Get_Fax_Setting(GetFaxSettingOPDataClass, err)
        myLogger.XmlLog("GetFaxSetting_Out", CSdkSequence.XmlSerializeToString(GetFaxSettingOPDataClass))
        If err = 1 Then
            log("GetFaxSetting", True)
        Else
            Me.LastSdkError = err
            log("GetFaxSetting", False)
            Return False
        End If
        Dim FaxPermanentInf As OpenApiSDKv3.Outer.Struct.cFaxPermanentInf = GetFaxSettingOPDataClass.GetFaxInf
        SdkLib.Converter.CAdminConverter.SetToFaxSettingFromSdk(FaxPermanentInf, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax)
        Return True
    End Function

    ''' <summary>
    ''' Security settings go into PermanentSetting.Security.
    ''' </summary>
    Protected Function GetSecuritySetting() As Boolean
        Dim err As Integer
        Dim GetSecuritySettingClass As New OpenApiSDKv3.Outer.Struct.cGetSecuritySettingOPData()
        Dim result As Integer = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Get_Security_Setting(GetSecuritySettingClass, err)
        myLogger.XmlLog("GetSecuritySetting_Out", CSdkSequence.XmlSerializeToString(GetSecuritySettingClass))
        If err = 1 Then
            log("GetSecuritySetting", True)
        Else
            Me.LastSdkError = err
            log("GetSecuritySetting", False)
            Return False
        End If
        Dim SecurityPermanentInf As OpenApiSDKv3.Outer.Struct.cSecurityPermanentInf = GetSecuritySettingClass.GetSecurityInf
        SdkLib.Converter.CAdminConverter.SetToSecuritySettingFromSdk(SecurityPermanentInf, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security)
        Return True
    End Function

    ''' <summary>
    ''' Its log entries use the name GetStorageSetting rather than GetStorageInf, so search for that
    ''' tag when tracing this call. The result goes into AdminDeviceInfo.StorageInf, not the
    ''' DeviceDataB02 tree.
    ''' </summary>
    Protected Function GetStorageInf() As Boolean
        Dim err As Integer
        Dim getStorageInfOPDataClass As New OpenApiSDKv3.Outer.Struct.cGetStorageInfOPData()
        Dim result As Integer = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Get_StorageInf(getStorageInfOPDataClass, err)
        myLogger.XmlLog("GetStorageSetting_Out", CSdkSequence.XmlSerializeToString(getStorageInfOPDataClass))
        If err = 1 Then
            log("GetStorageSetting", True)
        Else
            Me.LastSdkError = err
            log("GetStorageSetting", False)
            Return False
        End If
        Dim storageInf As OpenApiSDKv3.Outer.Struct.cStorageInf = getStorageInfOPDataClass.StorageInf
        SdkLib.Converter.CAdminConverter.SetToStorageInfFromSdk(storageInf, Me.m_targetDevice.AdminDeviceInfo.StorageInf)
        Return True
    End Function

    ''' <summary>
    ''' The SDK call is Get_OperationLevel_Setting, but its container type is
    ''' cGetOperationSettingOPData. The result goes into PermanentSetting.OperationLevel.
    ''' </summary>
    Protected Function GetOperationLevelSetting() As Boolean
        Dim err As Integer
        Dim getOperationSettingOPDataClass As New OpenApiSDKv3.Outer.Struct.cGetOperationSettingOPData()
        Dim result As Integer = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Get_OperationLevel_Setting(getOperationSettingOPDataClass, err)
        myLogger.XmlLog("GetOperationLevelSetting_Out", CSdkSequence.XmlSerializeToString(getOperationSettingOPDataClass))
        If err = 1 Then
            log("GetOperationLevelSetting", True)
        Else
            Me.LastSdkError = err
            log("GetOperationLevelSetting", False)
            Return False
        End If
        Dim operationLevelPermanentInf As OpenApiSDKv3.Outer.Struct.cOperationLevelPermanentInf = getOperationSettingOPDataClass.GetOperationLevelInf
        SdkLib.Converter.CAdminConverter.SetToOperationLevelSettingFromSdk(operationLevelPermanentInf, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel)
        Return True
    End Function

    Protected Function GetOpenApiVersion() As Boolean
        Dim err As Integer
        Dim result As Integer

        Dim getOpenApiVersionOPDataClass As New OpenApiSDKv3.Outer.Struct.cGetOpenApiVersionOPData()
        result = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Get_OpenApi_Version(getOpenApiVersionOPDataClass, err)

        Return False
    End Function

    ''' <summary>
    ''' Panel settings go into PermanentSetting.Panel.
    ''' </summary>
    Protected Function GetPanelSetting() As Boolean
        Dim err As Integer
        Dim getPanelSettingOPDataClass As New OpenApiSDKv3.Outer.Struct.cGetPanelSettingOPData()
        Dim result As Integer = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Get_Panel_Setting(getPanelSettingOPDataClass, err)
        myLogger.XmlLog("GetPanelSetting_Out", CSdkSequence.XmlSerializeToString(getPanelSettingOPDataClass))
        If err = 1 Then
            log("GetPanelSetting", True)
        Else
            Me.LastSdkError = err
            log("GetPanelSetting", False)
            Return False
        End If
        Dim panelPermanentInf As OpenApiSDKv3.Outer.Struct.cPanelPermanentInf = getPanelSettingOPDataClass.GetPanelInf
        SdkLib.Converter.CAdminConverter.SetToPanelSettingFromSdk(panelPermanentInf, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel)
        Return True
    End Function

    ''' <summary>
    ''' Power settings go into PermanentSetting.Power; as with the other readers, a failure leaves
    ''' that object as it was.
    ''' </summary>
    Protected Function GetPowerSetting() As Boolean
        Dim err As Integer
        Dim getPowerSettingOPDataClass As New OpenApiSDKv3.Outer.Struct.cGetPowerSettingOPData()
        Dim result As Integer = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Get_Power_Setting(getPowerSettingOPDataClass, err)
        myLogger.XmlLog("GetPowerSetting_Out", CSdkSequence.XmlSerializeToString(getPowerSettingOPDataClass))
        If err = 1 Then
            log("GetPowerSetting", True)
        Else
            Me.LastSdkError = err
            log("GetPowerSetting", False)
            Return False
        End If
        Dim powerPermanentInf As OpenApiSDKv3.Outer.Struct.cPowerPermanentInf = getPowerSettingOPDataClass.GetPowerInf
        SdkLib.Converter.CAdminConverter.SetToPowerSettingFromSdk(powerPermanentInf, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power)
        Return True
    End Function

#End Region


End Class
End Namespace
