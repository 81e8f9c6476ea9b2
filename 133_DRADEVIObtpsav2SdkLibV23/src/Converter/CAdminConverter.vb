Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo

Namespace Converter
''' <summary>
''' Shared helpers between the device SDK structures and the tool's data objects. SetTo...FromSdk
''' methods fill a data object through CFromSdkConverter.CopyToDataObject. UpdateFrom...ToSdk
''' methods fill an SDK structure through CToSdkConverter.CopyToSdkData. dest is ByRef and is
''' replaced by what the converter returns, so the caller's variable holds that result. Defaults set
''' in the Update methods run after the copy and override the copied values.
''' </summary>
Public Class CAdminConverter
    ''' <summary>
    ''' Admin loading option
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToLoadingOptionFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cLoadingOption, ByRef dest As CLoadingOption)
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' Admin device information support function information
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToSupportFunctionFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cSupportFunction, ByRef dest As CSupportFunction)
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' Admin device information general settings
    ''' </summary>
    ''' <param name="source">Source device general information</param>
    ''' <param name="dest">Destination device general information that is converted from source</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToDeviceGeneralFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cGeneralInf, ByRef dest As CDeviceGeneralInfo)
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' Admin device information general settings
    ''' </summary>
    ''' <param name="source">Source device general information</param>
    ''' <param name="dest">Destination device general information that is converted from source</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToDeviceGeneralFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cGeneralInf, ByRef dest As CDeviceDetailInfo)
        ' The overload is picked by the dest type, so the same cGeneralInf source can fill either
        ' CDeviceGeneralInfo or CDeviceDetailInfo.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' Get Alert data model from SDK data model
    ''' </summary>
    ''' <param name="source">Source alert information</param>
    ''' <param name="dest">Destination alert information that is converted from source</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToAlertSettingFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cAlertPermanentInf, ByRef dest As Permanent.CAlert)
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' Get Device status information model from SDK data model
    ''' </summary>
    ''' <param name="source">Source device status information</param>
    ''' <param name="dest">Destination device status information that is converted from source</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToDeviceStatusFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cDeviceStatus, ByRef dest As CDeviceStatusInfo)
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' Get Counter Detail(KO_PC) model from SDK data model
    ''' </summary>
    ''' <param name="source">Source device part status information</param>
    ''' <param name="dest">Destination device part status information that is converted from source</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToCounterSettingFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cCounterPermanentInf, ByRef dest As CDeviceCounterInfo)
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' Get Counter Detail(KO_PC) model from SDK data model
    ''' </summary>
    ''' <param name="source">Source device part status information</param>
    ''' <param name="dest">Destination device part status information that is converted from source</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToCounterSettingFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cDevicePartStatus, ByRef dest As CDevicePartStatus)
        ' The overload is picked by the source type, so a cDevicePartStatus source fills
        ' CDevicePartStatus rather than the counter info.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' Get Device version information from SDK data model
    ''' </summary>
    ''' <param name="source">Source device version information</param>
    ''' <param name="dest">Destination device version information that is converted from source</param>
    ''' <remarks>IsSupported</remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToDeviceVersionInfFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cDeviceVersionInf, ByRef dest As CDeviceVersionInf)
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' [BT-10492]Implement Get Job total counter
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToTotalCounterFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cTotalCounterInf, ByRef dest As CDeviceCounterInfo)
        ' This fills the same CDeviceCounterInfo type as the cCounterPermanentInf overload of
        ' SetToCounterSettingFromSdk, from a total counter source.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' [BT-10492]Implement Get Job total counter
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToBySizeCounterFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cBySizeCounterInfList, ByRef dest As Counter.Parameter.CBySizeCounterInfoList)
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks>Encode Masking, Device Setting Protection</remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToAdminPermanentSettingFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cAdminPermanentInf, ByRef dest As CAdmin)
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' System Settings
    ''' </summary>
    ''' <param name="source">Source system setting</param>
    ''' <param name="dest">Destination system setting that is converted from source</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToSystemSettingFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cSystemPermanentInf, ByRef dest As CSystemPermanentSetting)
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' TSI Settings
    ''' </summary>
    ''' <param name="source">Source TSI setting</param>
    ''' <param name="dest">Destintion TSI setting that is converted from source</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToTsiSettingFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cTsiPermanentInf, ByRef dest As CTsi)
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent date time setting
    ''' </summary>
    ''' <param name="source">Source date time setting</param>
    ''' <param name="dest">Destination date time setting that is converted from source</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToDateTimeSettingFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cDateTimePermanentInf, ByRef dest As CDateTimeSetting)
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent setting
    ''' </summary>
    ''' <param name="source">Source fax setting</param>
    ''' <param name="dest">Destination fax setting that is converted from source</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToFaxSettingFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cFaxPermanentInf, ByRef dest As CPermanentFax)
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' Device permanent security settings
    ''' </summary>
    ''' <param name="source">Source Security Setting</param>
    ''' <param name="dest">Destination Security Setting converted from Source</param>
    ''' <remarks>HDD Formatting</remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToSecuritySettingFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cSecurityPermanentInf, ByRef dest As CSecurity)
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent storage information
    ''' </summary>
    ''' <param name="source">Source storage info</param>
    ''' <param name="dest">Destination storage info that is converted from source</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToStorageInfFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cStorageInf, ByRef dest As CStorageInf)
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent user setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToOperationLevelSettingFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cOperationLevelPermanentInf, ByRef dest As COperationLevel)
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent user setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToPanelSettingFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cPanelPermanentInf, ByRef dest As CPanel)
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent user setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToPowerSettingFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cPowerPermanentInf, ByRef dest As CPower)
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent user setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToWeeklyTimerSettingFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cWeeklyTimerPermanentInf, ByRef dest As CWeeklyTimer)
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent user setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToWorkingDaySettingFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cWorkingDayInf, ByRef dest As CWorkingDaySetting)
        ' The loop runs to ArraySize, not to the array length, so ArraySize must not be larger
        ' than the number of WorkingDay elements. An ArraySize of 0 adds nothing.
        For i As Integer = 0 To source.WorkingDayList.ArraySize - 1
            Dim monthly As New Permanent.Parameter.CWorkingDay
            monthly.Day = source.WorkingDayList.WorkingDay(i).Day.ToString()
            monthly.Enable = source.WorkingDayList.WorkingDay(i).Enable.ToString()
            ' Every entry from one call carries the same Year and Month, taken from the source
            ' header, so one call covers one month. All four values are stored as strings.
            monthly.Year = source.Year.ToString()
            monthly.Month = source.Month.ToString()
            ' Entries are appended and the list is not cleared first. dest.WorkingDaySettingList
            ' must already exist, and reading the same month twice adds its days twice.
            dest.WorkingDaySettingList.Add(monthly)
        Next
    End Sub
    ''' <summary>
    ''' Admin permanent user setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToTbsCertificateInfFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cTbsCertificateInf, ByRef dest As CTbsCertificateInf)
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub

    ''' <summary>
    ''' Blanks each listed certificate field to an empty string rather than Nothing. Only the fields
    ''' listed here are changed. dest and dest.SubjectPublicKeyInfo must not be Nothing.
    ''' </summary>
    Public Shared Sub ClearTbsCertificate(ByRef dest As CTbsCertificateInf)
        dest.Issuer = ""
        dest.SerialNumber = ""
        dest.Signature = ""
        dest.SignatureAlgorithm = ""
        dest.SignatureValue = ""
        dest.Subject = ""
        dest.SubjectPublicKeyInfo.Algorithm = ""
        dest.SubjectPublicKeyInfo.Extension = ""
        dest.SubjectPublicKeyInfo.IssuerUniqueID = ""
        dest.SubjectPublicKeyInfo.SubjectPublicKey = ""
        dest.SubjectPublicKeyInfo.SubjectUniqueID = ""
    End Sub
    ''' <summary>
    ''' Admin permanent network setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToNetworkSettingFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cNetworkInf, ByRef dest As CDeviceNetworkSetting)
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent network setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToConsumableListFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cConsumableList, ByRef dest As CConsumableList)
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' Admin device information controller setting list
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest">This Dest only use for controller 1</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToControllerInfListFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cControllerInfList, ByRef dest As CControllerInfList)
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' Admin device information general settings
    ''' </summary>
    ''' <param name="source">Source device general information</param>
    ''' <param name="dest">Destination device general information that is converted from source</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromDeviceGeneralToSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cGeneralInf, ByRef dest As CDeviceGeneralInfo)
        ' This copies from the SDK structure into the data object, the same direction as
        ' SetToDeviceGeneralFromSdk.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' Admin device information general settings
    ''' </summary>
    ''' <param name="source">Source device general information</param>
    ''' <param name="dest">Destination device general information that is converted from source</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromDeviceGeneralToSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cGeneralInf, ByRef dest As CDeviceDetailInfo)
        ' This overload also copies from the SDK structure into the data object, here into
        ' CDeviceDetailInfo.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent setting
    ''' </summary>
    ''' <param name="source">Admin Permanent setting</param>
    ''' <param name="dest">Admin Permanent SDK data model</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromAdminPermanentSettingToSdk(ByVal source As Permanent.CAdmin, ByRef dest As OpenApiSDKv3.Outer.Struct.cAdminPermanentInf)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' Alert Permanent setting
    ''' </summary>
    ''' <param name="source">Alert Permanent setting</param>
    ''' <param name="dest">Alert setting permanent SDK data model</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromAlertSettingToSdk(ByVal source As Permanent.CAlert, ByRef dest As OpenApiSDKv3.Outer.Struct.cAlertPermanentInf)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' System Permanent setting
    ''' </summary>
    ''' <param name="source">System Permanent setting</param>
    ''' <param name="dest">System Permanent SDK data model</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromSystemSettingToSdk(ByVal source As Permanent.CSystemPermanentSetting, ByRef dest As OpenApiSDKv3.Outer.Struct.cSystemPermanentInf)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' Date time Permanent setting
    ''' </summary>
    ''' <param name="source">Date time Permanent setting</param>
    ''' <param name="dest">Date time Permanent SDK data model</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromDateTimeSettingToSdk(ByVal source As Permanent.CDateTimeSetting, ByRef dest As OpenApiSDKv3.Outer.Struct.cDateTimePermanentInf)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' Scan Permanent setting
    ''' </summary>
    ''' <param name="source">Scan Permanent setting</param>
    ''' <param name="dest">Scan Permanent SDK data model</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromScanSettingToSdk(ByVal source As Permanent.CScan, ByRef dest As OpenApiSDKv3.Outer.Struct.cScanPermanentInf)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' Device general setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromDeviceGeneralSettingToSdk(ByVal source As DetailInfo.CDeviceGeneralInfo, ByRef dest As OpenApiSDKv3.Outer.Struct.cGeneralInf)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' OperationLevel Permanent setting
    ''' </summary>
    ''' <param name="source">OperationLevel Permanent setting</param>
    ''' <param name="dest">OperationLevel Permanent SDK data model</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromOperationLevelSettingToSdk(ByVal source As Permanent.COperationLevel, ByRef dest As OpenApiSDKv3.Outer.Struct.cOperationLevelPermanentInf)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent setting
    ''' </summary>
    ''' <param name="source">Source Force User Setting</param>
    ''' <param name="dest">Destination Force User Setting converted from Source</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromPanelSettingToSdk(ByVal source As Permanent.CPanel, ByRef dest As OpenApiSDKv3.Outer.Struct.cPanelPermanentInf)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent setting
    ''' </summary>
    ''' <param name="source">Source Send to External Service Setting</param>
    ''' <param name="dest">Destination Send to External Service Setting converted from Source</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromTsiSettingToSdk(ByVal source As Permanent.CTsi, ByRef dest As OpenApiSDKv3.Outer.Struct.cSetTsiSettingIPData)
        ' The write target is cSetTsiSettingIPData, not the cTsiPermanentInf read in
        ' SetToTsiSettingFromSdk.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent fax setting
    ''' </summary>
    ''' <param name="source">Source fax setting</param>
    ''' <param name="dest">Destination fax setting that is converted from source</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromFaxSettingToSdk(ByVal source As Permanent.CPermanentFax, ByRef dest As OpenApiSDKv3.Outer.Struct.cFaxPermanentInf)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
        ' This runs after the copy, so it overrides the tray taken from source. The report feed
        ' tray sent is never NOT_USE_TRAY, MANUAL_TRAY, MANUAL_FIRST_PAGE or INTERNAL_TRAY_1,
        ' because each of these becomes INTERNAL_TRAY_2.
        Select Case dest.Report.FeedTray
            Case OpenApiSDKv3.Outer.Struct.eComTrayType.NOT_USE_TRAY, OpenApiSDKv3.Outer.Struct.eComTrayType.MANUAL_TRAY, OpenApiSDKv3.Outer.Struct.eComTrayType.MANUAL_FIRST_PAGE, OpenApiSDKv3.Outer.Struct.eComTrayType.INTERNAL_TRAY_1
                dest.Report.FeedTray = OpenApiSDKv3.Outer.Struct.eComTrayType.INTERNAL_TRAY_2
            ' Every other tray keeps the copied value.
            Case Else
        End Select
        ' A call time of 0 is sent as 5. Any nonzero value is kept as copied.
        If (dest.CircuitParameter.OuterTelephone.CallTime = 0) Then
            dest.CircuitParameter.OuterTelephone.CallTime = 5
        End If
    End Sub

    ''' <summary>
    ''' Admin permanent power setting
    ''' </summary>
    ''' <param name="source">Source power setting</param>
    ''' <param name="dest">Destination power setting that is converted from source</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromPowerSettingToSdk(ByVal source As Permanent.CPower, ByRef dest As OpenApiSDKv3.Outer.Struct.cPowerPermanentInf)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub

    ''' <summary>
    ''' Device permanent weekly timer setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromWeeklyTimerSettingToSdk(ByVal source As Permanent.CWeeklyTimer, ByRef dest As OpenApiSDKv3.Outer.Struct.cSetWeeklyTimerSettingIPData)
        ' Only the SetWeeklyTimerInf member is replaced by the copy, and the rest of dest keeps
        ' its current values. The write target is cSetWeeklyTimerSettingIPData, not the
        ' cWeeklyTimerPermanentInf read in SetToWeeklyTimerSettingFromSdk.
        dest.SetWeeklyTimerInf = CToSdkConverter.CopyToSdkData(source, dest.SetWeeklyTimerInf)
        ' SetPassword follows source.OverTime.IsPasswordEnable, so source.OverTime must not be
        ' Nothing.
        dest.SetPassword = source.OverTime.IsPasswordEnable
    End Sub

    ''' <summary>
    ''' Device permanent working day setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromWorkingDaySettingToSdk(ByVal source As Permanent.CWorkingDaySetting, ByRef dest As OpenApiSDKv3.Outer.Struct.cWorkingDayInf)
        ' The target month comes from dest, not from source, so dest.Year and dest.Month must be
        ' set before the call. Only the entries that GetMonthlySetting returns for that year and
        ' month are sent, and entries for other months are left out.
        Dim year As Integer = dest.Year
        Dim month As Integer = dest.Month
        Dim monthlySetting As Permanent.Parameter.CWorkingDaySettingCollection = source.WorkingDaySettingList.GetMonthlySetting(year, month)
        ' Convert.ToInt16 throws OverflowException when the month holds more than 32767 entries.
        ' After the ReDim below, ArraySize and the array length stay equal.
        dest.WorkingDayList.ArraySize = Convert.ToInt16(monthlySetting.Count)
        ' ReDim drops the previous WorkingDay entries. With no entries for the month the upper
        ' bound is -1, which gives an empty array, and the loop below does not run.
        ReDim dest.WorkingDayList.WorkingDay(dest.WorkingDayList.ArraySize - 1)
        For i As Integer = 0 To monthlySetting.Count - 1
            ' Enable is held as text. Convert.ToBoolean accepts "True" or "False" in any case,
            ' which matches what Boolean.ToString writes when reading. Any other text throws
            ' FormatException.
            dest.WorkingDayList.WorkingDay(i).Enable = Convert.ToBoolean(monthlySetting(i).Enable)
            ' Day is also text. Convert.ToByte accepts "0" to "255", so "31" becomes the byte 31.
            ' A non-numeric day throws FormatException and a larger number throws
            ' OverflowException.
            dest.WorkingDayList.WorkingDay(i).Day = Convert.ToByte(monthlySetting(i).Day)
        Next
    End Sub

    ''' <summary>
    ''' Admin permanent network setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromNetworkSnmpToSdk(ByVal source As Network.CSnmp, ByRef dest As OpenApiSDKv3.Outer.Struct.cSnmpData)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent network setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromNetworkTcpipGeneralToSdk(ByVal source As Network.CTcpipGeneral, ByRef dest As OpenApiSDKv3.Outer.Struct.cTcpipGeneral)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent network setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromNetworkLprToSdk(ByVal source As Network.CLpr, ByRef dest As OpenApiSDKv3.Outer.Struct.cLpr)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent network setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromNetworkRawPortToSdk(ByVal source As Network.CRawPort, ByRef dest As OpenApiSDKv3.Outer.Struct.cRawPort)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
        ' This runs after the copy over every port, so PortInfoList.PortInfo must not be Nothing
        ' at this point.
        For i As Integer = 0 To dest.PortInfoList.PortInfo.Length - 1
            ' A disabled port with PrintNumber 0 is sent with 1. An enabled port is left as copied
            ' even with 0, and a disabled port with any other number keeps it.
            If Not dest.PortInfoList.PortInfo(i).PrintSetting.Enable AndAlso dest.PortInfoList.PortInfo(i).PrintSetting.PrintNumber = 0 Then
                dest.PortInfoList.PortInfo(i).PrintSetting.PrintNumber = 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' Admin permanent network setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromNetworkIppToSdk(ByVal source As Network.CIpp, ByRef dest As OpenApiSDKv3.Outer.Struct.cIpp)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent network setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromNetworkFtpdToSdk(ByVal source As Network.CFtpd, ByRef dest As OpenApiSDKv3.Outer.Struct.cFtpd)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent network setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromNetworkFtpClientToSdk(ByVal source As Network.CFtpClient, ByRef dest As OpenApiSDKv3.Outer.Struct.cFtpClient)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent network setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromNetworkHttpToSdk(ByVal source As Network.CHttp, ByRef dest As OpenApiSDKv3.Outer.Struct.cHttp)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromNetworkMailSendToSdk(ByVal source As Network.CMailSend, ByRef dest As OpenApiSDKv3.Outer.Struct.cMailSend)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
        ' This applies only when binary division is off. A size below 100, such as 0 or 50, is
        ' sent as 100, while 150 stays 150. When division is on, the copied size is sent
        ' unchanged.
        If Not dest.BinaryDivision.Enable AndAlso dest.BinaryDivision.DivisionSize < 100 Then
            dest.BinaryDivision.DivisionSize = 100
        End If
    End Sub
    ''' <summary>
    ''' Admin permanent network setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromNetworkMailReceiveToSdk(ByVal source As Network.CMailReceive, ByRef dest As OpenApiSDKv3.Outer.Struct.cMailReceive)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent network setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromNetworkSlpToSdk(ByVal source As Network.CSlp, ByRef dest As OpenApiSDKv3.Outer.Struct.cSlp)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
        ' Port 0 is replaced by 427, the registered SLP port. Any other port is kept.
        If dest.PortNo = 0 Then
            dest.PortNo = 427
        End If
    End Sub
    ''' <summary>
    ''' Admin permanent network setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromNetworkLdapToSdk(ByVal source As Network.CLdap, ByRef dest As OpenApiSDKv3.Outer.Struct.cLdap, ByVal serverIndex As Integer)
        ' Servers are removed below from the result of Copy, and only that object is converted.
        Dim ldap As Network.CLdap = source.Copy()
        ' Counting down keeps RemoveAt from shifting the indexes still to be visited. With three
        ' servers and serverIndex 1, index 2 and then index 0 are removed, and only the second
        ' server is left. If serverIndex is outside the list, every server is removed.
        For i As Integer = ldap.ServerList.Count - 1 To 0 Step -1
            If i <> serverIndex Then
                ldap.ServerList.RemoveAt(i)
            End If
        Next
        ' The SDK structure is filled from a server list holding at most one entry.
        dest = CToSdkConverter.CopyToSdkData(ldap, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent network setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromNetworkOpenApiToSdk(ByVal source As Network.COpenAPISetting, ByRef dest As OpenApiSDKv3.Outer.Struct.cOpenAPIInf)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent network setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromNetworkFilteringToSdk(ByVal source As Network.CIPFiltering, ByRef dest As OpenApiSDKv3.Outer.Struct.cFiltering)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent network setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromNetworkNtpToSdk(ByVal source As Network.CNtp, ByRef dest As OpenApiSDKv3.Outer.Struct.cNtp)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent network setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromNetworkNetWareToSdk(ByVal source As Network.CNetWare, ByRef dest As OpenApiSDKv3.Outer.Struct.cNetWare)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent network setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromNetworkAppleTalkToSdk(ByVal source As Network.CAppleTalk, ByRef dest As OpenApiSDKv3.Outer.Struct.cAppleTalk)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent network setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    ''' <history>
    ''' Sep-04-2014 : Create
    ''' </history>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromNetworkWindowsNetworkToSdk(ByVal source As Network.CWindowsNetwork, ByRef dest As OpenApiSDKv3.Outer.Struct.cWindowsNetwork)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
        ' Nothing or an empty comment is sent as the literal text "comment". A comment made only
        ' of spaces is not empty and is kept.
        If dest.Comment Is Nothing OrElse dest.Comment.Equals("") Then
            dest.Comment = "comment"
        End If
    End Sub
    ''' <summary>
    ''' Admin permanent network setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromNetworkTcpSocketToSdk(ByVal source As Network.CTcpSocket, ByRef dest As OpenApiSDKv3.Outer.Struct.cTcpSocket)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' Admin permanent network setting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub UpdateFromNetworkBonjourToSdk(ByVal source As Network.CBonjour, ByRef dest As OpenApiSDKv3.Outer.Struct.cBonjour)
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub

    ''' <summary>
    ''' (パーマネント設定取得用)ネットワークFAX設定を取得する場合の変換処理
    ''' </summary>
    <CLSCompliant(False)>
    Public Shared Sub SetToNetworkFaxSettingFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cNetworkFaxPermanentInf, ByRef dest As CNetworkFaxPermanentInf)
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' (パーマネント設定取得用)IFAX設定を取得する場合の変換処理
    ''' </summary>
    <CLSCompliant(False)>
    Public Shared Sub SetToIFaxSettingFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cIfaxPermanentInf, ByRef dest As CPermanentIfax)
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub

End Class
End Namespace
