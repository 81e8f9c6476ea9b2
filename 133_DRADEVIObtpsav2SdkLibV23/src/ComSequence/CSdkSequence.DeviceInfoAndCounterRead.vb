' Reads device information, settings and counters through the SDK object m_sdk and copies each
' result into the matching part of m_targetDevice. Apart from the Open API version call, each
' getter follows one path: it creates an empty SDK output structure and lets the SDK call fill it
' and set a status in ret. It then writes the structure to the XML log and, when the status is 1,
' passes the relevant sub-object and the current device-model object to a CAdminConverter or
' CAddressConverter method and stores the result back. On any other status the getter keeps the
' code in LastSdkError, logs the failure and leaves the model untouched; all but the parts-status
' read then return False. GetCounter is the one composite step: it runs the total counter read
' before the by-size read and stops at the first failure.
Imports DRADEVIO.bt.psa.v2.SdkLibV23.Converter
Imports DRADEVIO.bt.psa.v2.SdkLibV23.Logger

Namespace ComSequence
    Partial Public Class CSdkSequence

#Region "メンバー"

#End Region
#Region "プロパティ"

#End Region
#Region "メソッド"

#Region "Protectedメソッド"
#Region "取得系"


        ''' <summary>
        ''' 該当機器の本体情報を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetControllerInfList() As Boolean
            ' The SDK call sets ret to its status. Only 1 counts as success, and any other value
            ' is kept as the error code.
            Dim ret As Integer 'SDKの応答値を受け取る
            ' A new output structure per call keeps data from an earlier read out of this one; the
            ' SDK fills its ControllerInfList member.
            Dim indata As New OpenApiSDKv3.Outer.Struct.cGetControllerInfOPData
            Dim result As Integer = m_sdk.Get_ControllerInf(indata, ret)
            ' The output is logged before the status is checked, so the XML log shows what the SDK
            ' returned even when the call failed.
            myLogger.XmlLog("GetControllerInf_Out", XmlSerializeToString(indata))

            'ログ
            If ret = 1 Then
                log("GetControllerInf", True)
            Else
                ' The raw status is kept for the caller: a ret of 3, for example, leaves
                ' LastSdkError at 3. Returning here skips the conversion, so the device model
                ' keeps its earlier controller list.
                LastSdkError = ret
                log("GetControllerInf", False)
                Return False
            End If

            ' Only the ControllerInfList member of the SDK output is taken; the target is the list
            ' already held in DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.
            Dim SdkObject = indata.ControllerInfList
            Dim myObject = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
            Dim myTarget = myObject.ControllerInfList
            ' The converter receives both the SDK list and the current model list and fills
            ' myTarget from the SDK data.
            CAdminConverter.SetToControllerInfListFromSdk(SdkObject, myTarget)
            ' Assigning myTarget back means the property ends up holding whatever myTarget refers
            ' to after conversion, even if the converter replaced the reference.
            myObject.ControllerInfList = myTarget

            Return True
        End Function

        ''' <summary>
        ''' 該当機器のコピー設定を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetCopyConfiguration() As Boolean
            Dim ret As Integer 'SDKの応答値を受け取る
            Dim indata As New OpenApiSDKv3.Outer.Struct.cGetCopyConfigurationOPData
            ' Success is decided by ret alone, the same as in the other getters.
            Dim result As Integer = m_sdk.Get_CopyConfiguration(indata, ret)
            myLogger.XmlLog("GetCopyConfiguration_Out", XmlSerializeToString(indata))

            'ログ
            If ret = 1 Then
                log("GetCopyConfiguration", True)
            Else
                LastSdkError = ret
                log("GetCopyConfiguration", False)
                Return False
            End If
            ' The copy configuration goes into DeviceDataB02.Address and goes through
            ' CAddressConverter, not CAdminConverter, so it lives beside the address data rather
            ' than under DeviceAdminSetting.
            Dim SdkObject = indata.CopyConfiguration
            Dim myObject = Me.m_targetDevice.DeviceDataB02.Address
            Dim myTarget = myObject.CopyConfiguration
            CAddressConverter.SetToCopyConfigurationFromSdk(SdkObject, myTarget)
            ' Storing myTarget back keeps Address.CopyConfiguration pointing at the converted
            ' object.
            myObject.CopyConfiguration = myTarget
            Return True
        End Function

        ''' <summary>
        ''' 読み込みオプションを取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetLoadingOption() As Boolean
            Dim ret As Integer 'SDKの応答値を受け取る
            Dim indata As New OpenApiSDKv3.Outer.Struct.cGetLoadingOptionOPData
            Dim result As Integer = m_sdk.Get_LoadingOption(indata, ret)
            myLogger.XmlLog("GetLoadingOption_Out", XmlSerializeToString(indata))

            'ログ
            If ret = 1 Then
                log("GetLoadingOption", True)
            Else
                LastSdkError = ret
                log("GetLoadingOption", False)
                Return False
            End If
            ' Loading option goes into DeviceDetailInfo, the same parent as the controller list,
            ' support functions and general info; each of these four reads replaces only its own
            ' property.
            Dim SdkObject = indata.LoadingOption
            Dim myObject = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
            Dim myTarget = myObject.LoadingOption
            ' The converter gets only the LoadingOption member, so the other DeviceDetailInfo
            ' members stay as earlier reads left them.
            CAdminConverter.SetToLoadingOptionFromSdk(SdkObject, myTarget)
            myObject.LoadingOption = myTarget
            Return True
        End Function

        ''' <summary>
        ''' 該当機器のサポート機能を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetSupportFunction() As Boolean
            Dim ret As Integer 'SDKの応答値を受け取る
            Dim indata As New OpenApiSDKv3.Outer.Struct.cGetSupportFunctionOPData
            Dim result As Integer = m_sdk.Get_SupportFunction(indata, ret)
            myLogger.XmlLog("GetSupportFunction_Out", XmlSerializeToString(indata))

            'ログ
            If ret = 1 Then
                log("GetSupportFunction", True)
            Else
                LastSdkError = ret
                log("GetSupportFunction", False)
                Return False
            End If

            ' SupportFunction from the SDK output is merged into DeviceDetailInfo.SupportFunction;
            ' a failed call returns before this, so the old value stays.
            Dim SdkObject = indata.SupportFunction
            Dim myObject = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
            Dim myTarget = myObject.SupportFunction
            CAdminConverter.SetToSupportFunctionFromSdk(SdkObject, myTarget)
            myObject.SupportFunction = myTarget

            Return True
        End Function

        ''' <summary>
        ''' 該当機器の機器情報を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetDeviceGeneral() As Boolean
            Dim ret As Integer 'SDKの応答値を受け取る
            Dim indata As New OpenApiSDKv3.Outer.Struct.cGetDeviceGeneralOPData
            Dim result As Integer = m_sdk.Get_Device_General(indata, ret)
            myLogger.XmlLog("GetDeviceGeneral_Out", XmlSerializeToString(indata))

            'ログ
            If ret = 1 Then
                log("GetDeviceGeneral", True)
            Else
                LastSdkError = ret
                log("GetDeviceGeneral", False)
                Return False
            End If

            ' The SDK member is GetGeneralInf while the model property is DeviceGeneralInfo; the
            ' converter maps between the two shapes.
            Dim SdkObject = indata.GetGeneralInf
            Dim myObject = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
            Dim myTarget = myObject.DeviceGeneralInfo
            CAdminConverter.SetToDeviceGeneralFromSdk(SdkObject, myTarget)
            ' Writing back through DeviceDetailInfo updates the shared parent object that the
            ' other detail reads also fill.
            myObject.DeviceGeneralInfo = myTarget
            Return True
        End Function

        ''' <summary>
        ''' 該当機器の警告時の設定を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetAlertSetting() As Boolean
            Dim ret As Integer 'SDKの応答値を受け取る
            Dim indata As New OpenApiSDKv3.Outer.Struct.cGetAlertSettingOPData
            Dim result As Integer = m_sdk.Get_Alert_Setting(indata, ret)
            myLogger.XmlLog("GetAlertSetting_Out", XmlSerializeToString(indata))

            'ログ
            If ret = 1 Then
                log("GetAlertSetting", True)
            Else
                LastSdkError = ret
                log("GetAlertSetting", False)
                Return False
            End If

            ' The alert data arrives in the GetAlertInf member of the SDK structure.
            Dim SdkObject = indata.GetAlertInf
            ' Alert is one of ten PermanentSetting properties filled here: alert, admin, system,
            ' TSI, date-time, fax, network fax, IFax, security and operation level. Each read
            ' replaces only its own property of the same parent.
            Dim myObject = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting
            Dim myTarget = myObject.Alert
            CAdminConverter.SetToAlertSettingFromSdk(SdkObject, myTarget)
            myObject.Alert = myTarget
            Return True
        End Function
        ''' <summary>
        ''' 該当機器の機器状態を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetDeviceStatus() As Boolean
            Dim ret As Integer 'SDKの応答値を受け取る
            Dim indata As New OpenApiSDKv3.Outer.Struct.cGetDeviceStatusOPData
            Dim result As Integer = m_sdk.Get_DeviceStatus(indata, ret)
            myLogger.XmlLog("GetDeviceStatus_Out", XmlSerializeToString(indata))

            'ログ
            If ret = 1 Then
                log("GetDeviceStatus", True)
            Else
                LastSdkError = ret
                log("GetDeviceStatus", False)
                Return False
            End If

            ' The status member of the SDK output is DeviceStatus.
            Dim SdkObject = indata.DeviceStatus
            ' Device status is kept under AdminDeviceInfo, not DeviceDataB02. Counters, parts
            ' status and storage information share that parent.
            Dim myObject = Me.m_targetDevice.AdminDeviceInfo
            Dim myTarget = myObject.StatusInfo
            CAdminConverter.SetToDeviceStatusFromSdk(SdkObject, myTarget)
            ' StatusInfo is replaced only after a successful call, so a failed status read leaves
            ' the previous status visible to callers.
            myObject.StatusInfo = myTarget
            Return True
        End Function

        ''' <summary>
        ''' 該当機器のカウンタを取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetCounter() As Boolean
            '合計
            If Not GetCounterTotal() Then
                ' LastSdkError already holds the SDK code from the failed total read; LastError
                ' adds which library step failed. If Get_Counter_Total sets ret to 5, LastSdkError
                ' is 5, LastError is GET_COUNTER_TOTAL, and the by-size read is never tried.
                LastError = ESDKLIBERROR.GET_COUNTER_TOTAL
                Return False
            End If
            'サイズ別
            If Not GetCounterSize() Then
                ' This is reached only after the total read succeeded. A False here means the
                ' total counters are already stored while the by-size list was not updated.
                LastError = ESDKLIBERROR.GET_COUNTER_SIZE
                Return False
            End If
            ' True means both counter reads succeeded. Counter settings and parts status have
            ' their own methods and are not read here.
            Return True
        End Function

        '合計枚数の取得
        Protected Function GetCounterTotal() As Boolean
            Dim ret As Integer 'SDKの応答値を受け取る
            Dim indata As New OpenApiSDKv3.Outer.Struct.cGetCounterTotalOPData
            Dim result As Integer = m_sdk.Get_Counter_Total(indata, ret)
            myLogger.XmlLog("GetCounterTotal_Out", XmlSerializeToString(indata))

            'ログ
            If ret = 1 Then
                log("GetCounterTotal", True)
            Else
                LastSdkError = ret
                log("GetCounterTotal", False)
                Return False
            End If

            ' Total counters come from the GetTotalCounterInf member of the SDK output.
            Dim SdkObject = indata.GetTotalCounterInf
            Dim myObject = Me.m_targetDevice.AdminDeviceInfo
            Dim myTarget = myObject.CounterInfo
            ' The whole CounterInfo object is passed to the converter. GetCounterSize later
            ' reaches into CounterInfo.DetailCounterInfo, which is why GetCounter runs this read
            ' first.
            CAdminConverter.SetToTotalCounterFromSdk(SdkObject, myTarget)
            ' The value stored here is the CounterInfo that GetCounterSize and GetCounterSetting
            ' then read from or write into.
            myObject.CounterInfo = myTarget
            indata = New OpenApiSDKv3.Outer.Struct.cGetCounterTotalOPData
            Return True
        End Function

        'サイズ別枚数の取得
        Protected Function GetCounterSize() As Boolean
            Dim ret As Integer 'SDKの応答値を受け取る
            Dim indata As New OpenApiSDKv3.Outer.Struct.cGetCounterSizeOPData
            Dim result As Integer = m_sdk.Get_Counter_Size(indata, ret)
            myLogger.XmlLog("GetCounterSize_Out", XmlSerializeToString(indata))
            'ログ
            If ret = 1 Then
                log("GetCounterSize", True)
            Else
                LastSdkError = ret
                log("GetCounterSize", False)
                Return False
            End If

            ' The by-size data comes from the GetSizeCounterInf member.
            Dim SdkObject = indata.GetSizeCounterInf
            ' This chain goes through CounterInfo and DetailCounterInfo, so both must be
            ' non-Nothing on AdminDeviceInfo or a NullReferenceException is thrown. GetCounter
            ' only calls this after the total read has stored CounterInfo.
            Dim myObject = Me.m_targetDevice.AdminDeviceInfo.CounterInfo.DetailCounterInfo
            Dim myTarget = myObject.BySizeCounterInfoList
            ' Only the by-size list is passed to the converter, so the rest of DetailCounterInfo
            ' stays as the total read set it.
            CAdminConverter.SetToBySizeCounterFromSdk(SdkObject, myTarget)
            myObject.BySizeCounterInfoList = myTarget
            indata = New OpenApiSDKv3.Outer.Struct.cGetCounterSizeOPData
            Return True
        End Function

        '設定の取得
        Protected Function GetCounterSetting() As Boolean
            Dim ret As Integer 'SDKの応答値を受け取る
            Dim indata As New OpenApiSDKv3.Outer.Struct.cGetCounterSettingOPData
            Dim result As Integer = m_sdk.Get_Counter_Setting(indata, ret)
            myLogger.XmlLog("GetCounterSetting_Out", XmlSerializeToString(indata))

            'ログ
            If ret = 1 Then
                log("GetCounterSetting", True)
            Else
                LastSdkError = ret
                log("GetCounterSetting", False)
                Return False
            End If

            ' Counter settings come from the GetCounterInf member of the SDK output.
            Dim SdkObject = indata.GetCounterInf
            Dim myObject = Me.m_targetDevice.AdminDeviceInfo
            Dim myTarget = myObject.CounterInfo
            ' The settings are converted into the same CounterInfo object the total read fills, so
            ' both reads update one shared object rather than separate copies.
            CAdminConverter.SetToCounterSettingFromSdk(SdkObject, myTarget)
            ' Storing myTarget back keeps AdminDeviceInfo.CounterInfo pointing at the object that
            ' now holds the settings.
            myObject.CounterInfo = myTarget
            Return True
        End Function

        ''' <summary>
        ''' 該当機器の部品状態を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetDevicePartsStatus() As Boolean
            Dim ret As Integer 'SDKの応答値を受け取る
            Dim indata As New OpenApiSDKv3.Outer.Struct.cGetDevicePartsStatusOPData
            Dim result As Integer = m_sdk.Get_DevicePartsStatus(indata, ret)
            myLogger.XmlLog("GetDevicePartsStatus_Out", XmlSerializeToString(indata))

            'ログ
            If ret = 1 Then
                log("GetDevicePartsStatus", True)
            Else
                ' The failure is still kept in LastSdkError and logged, but unlike the other
                ' getters the method then returns True, so a calling sequence goes on.
                ' DevicePartStatus keeps its previous value.
                LastSdkError = ret
                log("GetDevicePartsStatus", False)
                Return True 'カウンタの子の情報が取得できなくても良い
            End If

            Dim SdkObject = indata.PartsStatus
            ' Parts status is stored in AdminDeviceInfo.DevicePartStatus, next to the counter
            ' information.
            Dim myObject = Me.m_targetDevice.AdminDeviceInfo
            Dim myTarget = myObject.DevicePartStatus
            CAdminConverter.SetToCounterSettingFromSdk(SdkObject, myTarget)
            myObject.DevicePartStatus = myTarget
            Return True
        End Function

        ''' <summary>
        ''' 該当機器の管理者設定を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetAdminPermanentSetting() As Boolean
            Dim ret As Integer 'SDKの応答値を受け取る
            Dim indata As New OpenApiSDKv3.Outer.Struct.cGetAdminPermanentSettingOPData
            Dim result As Integer = m_sdk.Get_AdminPermanent_Setting(indata, ret)
            myLogger.XmlLog("GetAdminPermanentSetting_Out", XmlSerializeToString(indata))

            'ログ
            If ret = 1 Then
                log("GetAdminPermanentSetting", True)
            Else
                LastSdkError = ret
                log("GetAdminPermanentSetting", False)
                Return False
            End If


            ' The admin permanent data is in the GetAdminInf member of the SDK structure.
            Dim SdkObject = indata.GetAdminInf
            ' The target is PermanentSetting.Admin; other PermanentSetting members are not passed
            ' to the converter here.
            Dim myObject = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting
            Dim myTarget = myObject.Admin
            CAdminConverter.SetToAdminPermanentSettingFromSdk(SdkObject, myTarget)
            myObject.Admin = myTarget
            Return True

        End Function

        ''' <summary>
        ''' 該当機器のシステム設定を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetSystemSetting() As Boolean
            Dim ret As Integer 'SDKの応答値を受け取る
            Dim indata As New OpenApiSDKv3.Outer.Struct.cGetSystemSettingOPData
            Dim result As Integer = m_sdk.Get_System_Setting(indata, ret)
            myLogger.XmlLog("GetSystemSetting_Out", XmlSerializeToString(indata))

            'ログ
            If ret = 1 Then
                log("GetSystemSetting", True)
            Else
                LastSdkError = ret
                log("GetSystemSetting", False)
                Return False
            End If

            ' System settings come from GetSystemInf and land in
            ' PermanentSetting.SystemPermanentSetting, a different name from the SDK member.
            Dim SdkObject = indata.GetSystemInf
            Dim myObject = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting
            Dim myTarget = myObject.SystemPermanentSetting
            CAdminConverter.SetToSystemSettingFromSdk(SdkObject, myTarget)
            ' The object stored is whatever myTarget refers to after the converter has run.
            myObject.SystemPermanentSetting = myTarget

            Return True
        End Function

        ''' <summary>
        ''' 該当機器のTSIデータを取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetTsiSetting() As Boolean
            Dim ret As Integer 'SDKの応答値を受け取る
            Dim indata As New OpenApiSDKv3.Outer.Struct.cGetTsiSettingOPData
            Dim result As Integer = m_sdk.Get_Tsi_Setting(indata, ret)
            myLogger.XmlLog("GetTsiSetting_Out", XmlSerializeToString(indata))

            'ログ
            If ret = 1 Then
                log("GetTsiSetting", True)
            Else
                LastSdkError = ret
                log("GetTsiSetting", False)
                Return False
            End If

            ' The TSI data is taken from GetTsiInf and merged into PermanentSetting.Tsi.
            Dim SdkObject = indata.GetTsiInf
            Dim myObject = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting
            Dim myTarget = myObject.Tsi
            CAdminConverter.SetToTsiSettingFromSdk(SdkObject, myTarget)
            ' Storing myTarget back happens only on success, so a failed TSI read leaves Tsi
            ' unchanged.
            myObject.Tsi = myTarget
            Return True
        End Function

        ''' <summary>
        ''' 該当機器の日時データを取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetDateTimeSetting() As Boolean
            Dim ret As Integer 'SDKの応答値を受け取る
            Dim indata As New OpenApiSDKv3.Outer.Struct.cGetDateTimeSettingOPData
            Dim result As Integer = m_sdk.Get_DateTime_Setting(indata, ret)
            myLogger.XmlLog("GetDateTimeSetting_Out", XmlSerializeToString(indata))

            'ログ
            If ret = 1 Then
                log("GetDateTimeSetting", True)
            Else
                LastSdkError = ret
                log("GetDateTimeSetting", False)
                Return False
            End If

            ' Date-time data from GetDateTimeInf goes to PermanentSetting.DateTimeSetting.
            Dim SdkObject = indata.GetDateTimeInf
            Dim myObject = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting
            Dim myTarget = myObject.DateTimeSetting
            CAdminConverter.SetToDateTimeSettingFromSdk(SdkObject, myTarget)
            ' Writing back after conversion keeps DateTimeSetting consistent with the last
            ' successful read.
            myObject.DateTimeSetting = myTarget

            Return True
        End Function


        ''' <summary>
        ''' 該当機器のファクス設定を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetFaxSetting() As Boolean
            Dim ret As Integer 'SDKの応答値を受け取る
            Dim indata As New OpenApiSDKv3.Outer.Struct.cGetFaxSettingOPData
            Dim result As Integer = m_sdk.Get_Fax_Setting(indata, ret)
            myLogger.XmlLog("GetFaxSetting_Out", XmlSerializeToString(indata))

            'ログ
            If ret = 1 Then
                log("GetFaxSetting", True)
            Else
                LastSdkError = ret
                log("GetFaxSetting", False)
                Return False
            End If

            ' Fax settings from GetFaxInf go to PermanentSetting.Fax, which the network fax and
            ' IFax reads leave alone.
            Dim SdkObject = indata.GetFaxInf
            Dim myObject = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting
            Dim myTarget = myObject.Fax
            CAdminConverter.SetToFaxSettingFromSdk(SdkObject, myTarget)
            myObject.Fax = myTarget
            Return True
        End Function

        ''' <summary>
        ''' ネットワークファクス設定を取得します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetNetworkFaxSetting() As Boolean
            Dim ret As Integer 'SDKの応答値を受け取る
            Dim indata As New OpenApiSDKv3.Outer.Struct.cGetNetworkFaxSettingOPData
            Dim result As Integer = m_sdk.Get_NetworkFax_Setting(indata, ret)
            myLogger.XmlLog("GetNetworkFaxSetting_Out", XmlSerializeToString(indata))

            'ログ
            If ret = 1 Then
                log("GetFaxSetting", True)
            Else
                LastSdkError = ret
                log("GetFaxSetting", False)
                Return False
            End If
            ' Network fax data goes to NetworkFaxPermanentInf, a separate property from Fax, so
            ' this read and GetFaxSetting do not overwrite each other.
            Dim SdkObject = indata.GetNetworkFaxInf
            Dim myObject = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting
            Dim myTarget = myObject.NetworkFaxPermanentInf
            CAdminConverter.SetToNetworkFaxSettingFromSdk(SdkObject, myTarget)
            ' The converted object is stored back only after a status of 1.
            myObject.NetworkFaxPermanentInf = myTarget
            Return True
        End Function


        ''' <summary>
        ''' 該当機器のIFax設定を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetIFaxSetting() As Boolean
            Dim ret As Integer 'SDKの応答値を受け取る
            ' The SDK type name uses the spelling Ifax, and its data member is GetIfaxInf.
            Dim indata As New OpenApiSDKv3.Outer.Struct.cGetIfaxSettingOPData
            Dim result As Integer = m_sdk.Get_Ifax_Setting(indata, ret)
            myLogger.XmlLog("GetIFaxSetting_Out", XmlSerializeToString(indata))

            'ログ
            If ret = 1 Then
                log("GetFaxSetting", True)
            Else
                LastSdkError = ret
                log("GetFaxSetting", False)
                Return False
            End If
            ' IFax data is merged into PermanentSetting.Ifax, a property separate from both Fax
            ' and NetworkFaxPermanentInf.
            Dim SdkObject = indata.GetIfaxInf
            Dim myObject = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting
            Dim myTarget = myObject.Ifax
            CAdminConverter.SetToIFaxSettingFromSdk(SdkObject, myTarget)
            myObject.Ifax = myTarget
            Return True
        End Function

        ''' <summary>
        ''' 該当機器のセキュリティ設定を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetSecuritySetting() As Boolean
            Dim ret As Integer 'SDKの応答値を受け取る
            Dim indata As New OpenApiSDKv3.Outer.Struct.cGetSecuritySettingOPData
            Dim result As Integer = m_sdk.Get_Security_Setting(indata, ret)
            myLogger.XmlLog("GetSecuritySetting_Out", XmlSerializeToString(indata))

            'ログ
            If ret = 1 Then
                log("GetSecuritySetting", True)
            Else
                LastSdkError = ret
                log("GetSecuritySetting", False)
                Return False
            End If

            ' Security data from GetSecurityInf is converted into PermanentSetting.Security.
            Dim SdkObject = indata.GetSecurityInf
            Dim myObject = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting
            Dim myTarget = myObject.Security
            CAdminConverter.SetToSecuritySettingFromSdk(SdkObject, myTarget)
            ' A failed call returns before this line, so Security keeps its earlier value.
            myObject.Security = myTarget

            Return True
        End Function

        ''' <summary>
        ''' 該当機器のストレージ設定を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetStorageInf() As Boolean
            Dim ret As Integer 'SDKの応答値を受け取る
            Dim indata As New OpenApiSDKv3.Outer.Struct.cGetStorageInfOPData
            Dim result As Integer = m_sdk.Get_StorageInf(indata, ret)
            ' The XML log entry for this read is keyed GetStorageSetting_Out.
            myLogger.XmlLog("GetStorageSetting_Out", XmlSerializeToString(indata))

            'ログ
            If ret = 1 Then
                log("GetStorageSetting", True)
            Else
                LastSdkError = ret
                log("GetStorageSetting", False)
                Return False
            End If

            ' Storage information sits under AdminDeviceInfo, not PermanentSetting, next to status
            ' and counters.
            Dim SdkObject = indata.StorageInf
            Dim myObject = Me.m_targetDevice.AdminDeviceInfo
            Dim myTarget = myObject.StorageInf
            CAdminConverter.SetToStorageInfFromSdk(SdkObject, myTarget)
            ' The converted StorageInf is stored back so AdminDeviceInfo holds the converter's
            ' result.
            myObject.StorageInf = myTarget

            Return True
        End Function


        ''' <summary>
        ''' 該当機器の操作レベル設定を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetOperationLevelSetting() As Boolean
            Dim ret As Integer 'SDKの応答値を受け取る
            ' The SDK structure type is cGetOperationSettingOPData; its GetOperationLevelInf
            ' member carries the data.
            Dim indata As New OpenApiSDKv3.Outer.Struct.cGetOperationSettingOPData
            Dim result As Integer = m_sdk.Get_OperationLevel_Setting(indata, ret)
            myLogger.XmlLog("GetOperationLevelSetting_Out", XmlSerializeToString(indata))

            'ログ
            If ret = 1 Then
                log("GetOperationLevelSetting", True)
            Else
                LastSdkError = ret
                log("GetOperationLevelSetting", False)
                Return False
            End If

            Dim SdkObject = indata.GetOperationLevelInf
            Dim myObject = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting
            ' The target is PermanentSetting.OperationLevel; the converter maps the SDK level data
            ' into it.
            Dim myTarget = myObject.OperationLevel
            CAdminConverter.SetToOperationLevelSettingFromSdk(SdkObject, myTarget)
            ' Storing myTarget back completes the pattern: the model changes only after a status
            ' of 1.
            myObject.OperationLevel = myTarget
            Return True
        End Function

        ''' <summary>
        ''' Open API のバージョンを取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetOpenApiVersion() As Boolean
            Dim ret As Integer
            Dim cLogIn As New OpenApiSDKv3.Outer.Struct.cGetOpenApiVersionOPData
            Dim result As Integer = m_sdk.Get_OpenApi_Version(cLogIn, ret)

            Return False
        End Function

#End Region
#End Region
#Region "Private"

#Region "ユーティリティ"
#End Region
#Region "コマンド送信後のレスポンスを打ち切るためのワーカースレッド"
#End Region
#End Region
#End Region
    End Class
End Namespace
