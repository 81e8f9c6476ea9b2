' Converts device settings and status between the SDK structs in OpenApiSDKv3.Outer.Struct and the
' library's device data objects, in both directions. SetTo...FromSdk methods fill data objects
' from structs read from the device, and Update...ToSdk methods fill structs to be sent. Most
' methods hand the pair to CFromSdkConverter.CopyToDataObject or CToSdkConverter.CopyToSdkData and
' store the returned object back into the ByRef dest. Some then apply fixed adjustments, such as
' defaults for zero or empty values, folding tray types, a forced security level, or trimming LDAP
' servers to one. The stamp, header/footer and working-day lists are built item by item, and every
' method is Shared.
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminInfo
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminInfo.Counter.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Converter
Namespace Converter
''' <summary>
''' Stateless holder of Shared conversion routines; many method names are overloaded, and the
''' compiler chooses among them by the declared types of source and dest.
''' </summary>
Public Class CAdminConverter


    ''' <summary>
    ''' スタンプリストを取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads Shared Sub SetToFileListStampFromSDK(ByVal source As cFileList_Stamp, ByRef dest As CFileListStamp)

        ''初期化
        If dest Is Nothing Then
            ' A Nothing dest gets a fresh object, so callers may pass an unassigned variable and
            ' read the result back through the ByRef parameter.
            dest = New CFileListStamp
        Else
            ' An existing dest is reused but emptied first, so entries from an earlier call never
            ' mix with the new list.
            dest.RegistFileStampList.Clear()
        End If

        ''コピー
        For i As Integer = 0 To source.ArraySize - 1
            ' A new holder per element keeps each list entry independent of the others.
            Dim registFileStamp As CRegistFileStamp = New CRegistFileStamp
            ' The converter's return value replaces the holder, so whatever object it returns is
            ' the one that gets copied into the list.
            registFileStamp = CFromSdkConverter.CopyToDataObject(source.FileInfo(i), registFileStamp)
            ' The list receives Copy of the converted item rather than the loop variable itself;
            ' with ArraySize 0 the loop body never runs and dest stays an empty list.
            dest.RegistFileStampList.Add(registFileStamp.Copy)
        Next
    End Sub

    ''' <summary>
    ''' ヘッダーフッダーリストを取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads Shared Sub SetToHeaderFooterInfFromSDK(ByVal source As OpenApiSDKv3.Outer.Struct.cHeaderFooterStampList, ByRef dest As CHeaderFooterInf)

        ''初期化
        If dest Is Nothing Then
            ' Same initialise-or-clear rule as the stamp list: a Nothing dest is created, and an
            ' existing one starts empty.
            dest = New CHeaderFooterInf
        Else
            ' Clearing keeps the header/footer list at exactly source.ArraySize entries after the
            ' loop, for example 3 entries even if it held 5 before.
            dest.HeaderFooterStampList.Clear()
        End If

        ''コピー
        For i As Integer = 0 To source.ArraySize - 1
            ' The fully qualified name selects the data-object CHeaderFooterStamp rather than the
            ' SDK struct of the same short name.
            Dim headerFooterCols As bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp = New bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp
            ' Each SDK element cHeaderFooterStamp(i) is converted into the freshly created data
            ' object, and the returned object replaces it.
            headerFooterCols = CFromSdkConverter.CopyToDataObject(source.cHeaderFooterStamp(i), headerFooterCols)
            ' A Copy goes into the list, mirroring the stamp-list conversion above.
            dest.HeaderFooterStampList.Add(headerFooterCols.Copy)
        Next
    End Sub

    ''' <summary>
    ''' 給紙オプションを取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads  Shared Sub SetToLoadingOptionFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cLoadingOption, ByRef dest As bt.psa.v3.DataObjectV31.Device.AdminSetting.DetailInfo.CLoadingOption)
        ' Whole-object copy, with no post-processing; dest is overwritten by whatever
        ' CopyToDataObject returns.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub

    ''' <summary>
    ''' 制御可能機能を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads Shared Sub SetToSupportFunctionFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cSupportFunction, ByRef dest As bt.psa.v3.DataObjectV31.Device.AdminSetting.DetailInfo.CSupportFunction)
        ' Straight field copy of the supported-function struct into the data object.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' ジェネラル情報リストを取得する場合の変換処理,self使用
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads Shared Sub SetToDeviceGeneralFromSdk(ByVal source As cGeneralInf, ByRef dest As CDeviceGeneralInfo)
        ' This overload and the next share a name and a source type, and the compiler picks
        ' between them only by whether dest is a CDeviceGeneralInfo or a CDeviceDetailInfo.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' ジェネラル情報リストを取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads Shared Sub SetToDeviceGeneralFromSdk(ByVal source As cGeneralInf, ByRef dest As CDeviceDetailInfo)
        ' The same general-info struct is copied into the detail-info object instead.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub

    ''' <summary>
    ''' アラート設定を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads  Shared Sub SetToAlertSettingFromSdk(ByVal source As cAlertPermanentInf, ByRef dest As CAlert)
        ' Alert settings pass through unchanged.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub

    ''' <summary>
    ''' 装置ステータス情報を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads  Shared Sub SetToDeviceStatusFromSdk(ByVal source As cDeviceStatus, ByRef dest As CDeviceStatusInfo)
        ' Device status is copied as is.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub

    ''' <summary>
    ''' 装置カウンタ情報を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads  Shared Sub SetToCounterSettingFromSdk(ByVal source As cCounterPermanentInf, ByRef dest As CDeviceCounterInfo)
        ' Permanent counter settings are copied into CDeviceCounterInfo, the same data-object type
        ' that SetToTotalCounterFromSdk fills from a different struct.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' 装置パーツ情報を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
     Public Overloads Shared Sub SetToCounterSettingFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cDevicePartStatus, ByRef dest As bt.psa.v3.DataObjectV31.Device.AdminInfo.CDevicePartStatus)
        ' Although it shares the SetToCounterSettingFromSdk name, this overload converts device
        ' part status; the source type decides which overload runs.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' Version情報を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads Shared Sub SetToDeviceVersionInfFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cDeviceVersionInf, ByRef dest As bt.psa.v3.DataObjectV31.Device.CDeviceVersionInf)
        ' Version information is copied into the data-object CDeviceVersionInf, which is named in
        ' full to keep it apart from the SDK struct.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub

    ''' <summary>
    ''' 装置カウンタ情報を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
     Public Overloads  Shared Sub SetToTotalCounterFromSdk(ByVal source As cTotalCounterInf, ByRef dest As CDeviceCounterInfo)
        ' Total counters fill the same CDeviceCounterInfo type as the permanent counter overload,
        ' so a caller holding one object can receive either source.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub


    ''' <summary>
    ''' サイズ別カウンタ情報を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads  Shared Sub SetToBySizeCounterFromSdk(ByVal source As cBySizeCounterInfList, ByRef dest As CBySizeCounterInfoList)
        ' The whole per-size counter list is converted in one call rather than element by element.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' 管理者認証情報を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
     Public Overloads  Shared Sub SetToAdminPermanentSettingFromSdk(ByVal source As cAdminPermanentInf, ByRef dest As bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CAdmin)
        ' Administrator permanent settings are copied without adjustment.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub

    ''' <summary>
    ''' ライセンス参照認証情報を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
      Public Overloads  Shared Sub SetToReferLicenceSettingFromSdk(ByVal source As cReferLicenceInf, ByRef dest As CReferLicenceSetting)
        ' Licence-reference settings pass straight through.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub

    ''' <summary>
    ''' 認証装置設定を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads  Shared Sub SetToAuthDeviceSettingFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cAuthDeviceSetting, ByRef dest As bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CAuthDeviceSetting)
        ' The copy runs first, so the check below sees the converted DeviceAuthMethod string.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
        ' Literal-first Equals is an ordinal, case-sensitive comparison, and a Nothing
        ' DeviceAuthMethod simply yields False. So "None" triggers the override, while "none" or
        ' Nothing leave the copied mode alone.
        If "None".Equals(dest.DeviceAuthMethod) Then
            ' With no authentication method, the job store mode is forced to "Off" whatever value
            ' the device reported.
            dest.PrinterJobStoreMode = "Off"
        End If
    End Sub

    ''' <summary>
    ''' システム設定を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads  Shared Sub SetToSystemSettingFromSdk(ByVal source As cSystemPermanentInf, ByRef dest As CSystemPermanentSetting)
        ' System permanent settings are copied as is.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub

    ''' <summary>
    ''' TSI設定を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
   Public Overloads  Shared Sub SetToTsiSettingFromSdk(ByVal source As cTsiPermanentInf, ByRef dest As bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CTsi)
        ' TSI permanent settings pass through; the reverse direction targets cSetTsiSettingIPData
        ' instead.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub

    ''' <summary>
    ''' 日付時刻設定を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
     Public Overloads  Shared Sub SetToDateTimeSettingFromSdk(ByVal source As cDateTimePermanentInf, ByRef dest As CDateTimeSetting)
        ' Date and time settings are copied without change.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)

    End Sub

    ''' <summary>
    ''' FAX設定を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
   Public Overloads  Shared Sub SetToFaxSettingFromSdk(ByVal source As cFaxPermanentInf, ByRef dest As CPermanentFax)
        ' The general copy runs first; the sender default is then written by hand below.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
        ' The numeric FaxSender.Default is stored as text in DefaultVal. UpdateFromFaxSettingToSdk
        ' parses it back with CShort, so for example 2 becomes "2" and then 2 again.
        dest.FaxSender.DefaultVal = source.FaxSender.Default.ToString()
    End Sub

    ''' <summary>
    ''' NetworkFax設定を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads Shared Sub SetToNetworkFaxSettingFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cNetworkFaxPermanentInf, ByRef dest As bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf)
        ' Network fax settings are copied as is.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub

    ''' <summary>
    ''' (パーマネント設定取得用)IFAX設定を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
   Public Overloads  Shared Sub SetToIFaxSettingFromSdk(ByVal source As cIfaxPermanentInf, ByRef dest As CPermanentIfax)
        ' Permanent IFAX settings are copied without adjustment.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub

    ''' <summary>
    ''' セキュリティ設定を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads  Shared Sub SetToSecuritySettingFromSdk(ByVal source As cSecurityPermanentInf, ByRef dest As CSecurity)
        ' Security settings pass straight through.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub

    ''' <summary>
    ''' ストレージ情報を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
  Public Overloads Shared Sub SetToStorageInfFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cStorageInf, ByRef dest As bt.psa.v3.DataObjectV31.Device.AdminInfo.CStorageInf)
        ' Storage information is copied into the AdminInfo CStorageInf data object.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub

    ''' <summary>
    ''' 運用レベル設定を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
     Public Overloads  Shared Sub SetToOperationLevelSettingFromSdk(ByVal source As cOperationLevelPermanentInf, ByRef dest As COperationLevel)
        ' Operation-level settings are copied unchanged.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)

    End Sub

    ''' <summary>
    ''' パネル設定を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads Shared Sub SetToPanelSettingFromSdk(ByVal source As cPanelPermanentInf, ByRef dest As CPanel)
        ' Panel settings are copied as is.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub

    ''' <summary>
    ''' パワー設定を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
   Public Overloads  Shared Sub SetToPowerSettingFromSdk(ByVal source As cPowerPermanentInf, ByRef dest As CPower)
        ' Power settings pass straight through.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub

    ''' <summary>
    ''' 週間タイマー設定を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
   Public Overloads  Shared Sub SetToWeeklyTimerSettingFromSdk(ByVal source As cWeeklyTimerPermanentInf, ByRef dest As bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer)
        ' The weekly timer struct is copied as a whole here, whereas the reverse direction fills
        ' only the SetWeeklyTimerInf part of its target.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub

    ''' <summary>
    ''' 稼働日設定を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads Shared Sub SetToWorkingDaySettingFromSdk(ByVal source As cWorkingDayInf, ByRef dest As CWorkingDaySetting)
        ' dest is neither created nor cleared, so it must already exist, and the new days are
        ' appended after whatever WorkingDaySettingList already holds. An ArraySize of 0 adds
        ' nothing.
        For i As Integer = 0 To source.WorkingDayList.ArraySize - 1
            ' A new CWorkingDay is created for each day, so no two list entries share an object.
            Dim workingDay As New bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWorkingDay
            ' Day and Enable are kept as strings; UpdateFromWorkingDaySettingToSdk turns them back
            ' with Convert.ToByte and Convert.ToBoolean.
            workingDay.Day = source.WorkingDayList.WorkingDay(i).Day.ToString()
            workingDay.Enable = source.WorkingDayList.WorkingDay(i).Enable.ToString()
            ' Year and Month belong to the whole source month, so each day of it carries the same
            ' pair. This lets GetMonthlySetting later pick out that month again.
            workingDay.Year = source.Year.ToString()
            workingDay.Month = source.Month.ToString()
            ' The object is added directly, without Copy, because it is never reused after this
            ' iteration.
            dest.WorkingDaySettingList.Add(workingDay)
        Next
    End Sub

    ''' <summary>
    ''' サーバ証明書を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
  Public Overloads Shared Sub SetToTbsCertificateInfFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cTbsCertificateInf, ByRef dest As bt.psa.v3.DataObjectV31.Device.AdminInfo.CTbsCertificateInf)
        ' The server certificate struct is copied into the data object unchanged.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub

    ''' <summary>
    ''' Blanks every text field of the certificate and its SubjectPublicKeyInfo to an empty string.
    ''' Both dest and dest.SubjectPublicKeyInfo must already exist, because nothing is created here.
    ''' </summary>
    <System.CLSCompliant(False)> _
Public Overloads Shared Sub ClearTbsCertificate(ByRef dest As bt.psa.v3.DataObjectV31.Device.AdminInfo.CTbsCertificateInf)
        ' The top-level certificate fields are reset first.
        dest.Issuer = ""
        dest.SerialNumber = ""
        dest.Signature = ""
        dest.SignatureAlgorithm = ""
        dest.SignatureValue = ""
        dest.Subject = ""
        ' The nested public-key-info fields are reset next.
        dest.SubjectPublicKeyInfo.Algorithm = ""
        dest.SubjectPublicKeyInfo.Extension = ""
        dest.SubjectPublicKeyInfo.IssuerUniqueID = ""
        dest.SubjectPublicKeyInfo.SubjectPublicKey = ""
        dest.SubjectPublicKeyInfo.SubjectUniqueID = ""
    End Sub

    ''' <summary>
    ''' ネットワーク設定を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
   Public Overloads  Shared Sub SetToNetworkSettingFromSdk(ByVal source As cNetworkInf, ByRef dest As CDeviceNetworkSetting)
        ' Network settings are copied as is.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub

    ''' <summary>
    ''' 消耗品情報を取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
   Public Overloads  Shared Sub SetToConsumableListFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cConsumableList, ByRef dest As bt.psa.v3.DataObjectV31.Device.AdminInfo.CConsumableList)
        ' The consumables list is converted as a whole.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub

    ''' <summary>
    ''' コントローラリストを取得する場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
   Public Overloads  Shared Sub SetToControllerInfListFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cControllerInfList, ByRef dest As bt.psa.v3.DataObjectV31.Device.AdminSetting.DetailInfo.CControllerInfList)
        ' The controller list is converted as a whole into the DetailInfo data object.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub

    ''' <summary>
    ''' ジェネラル情報を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
   Public Overloads  Shared Sub UpdateFromDeviceGeneralToSdk(ByVal source As cGeneralInf, ByRef dest As CDeviceGeneralInfo)
        ' Despite the Update...ToSdk name, this uses CopyToDataObject with the SDK struct as
        ' source. Data therefore flows from cGeneralInf into CDeviceGeneralInfo, just as in
        ' SetToDeviceGeneralFromSdk.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' ジェネラル情報を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads Shared Sub UpdateFromDeviceGeneralToSdk(ByVal source As cGeneralInf, ByRef dest As CDeviceDetailInfo)
        ' The same SDK-to-data-object copy, here overloaded by the CDeviceDetailInfo dest.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
    End Sub
    ''' <summary>
    ''' 管理者認証設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads Shared Sub UpdateFromAdminPermanentSettingToSdk(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CAdmin, ByRef dest As cAdminPermanentInf)
        ' From here on, most methods use CToSdkConverter.CopyToSdkData to fill an SDK struct from
        ' a data object, and the returned struct replaces dest.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' ライセンス参照認証設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
     Public Overloads  Shared Sub UpdateFromReferLicenceSettingToSdk(ByVal source As CReferLicenceSetting, ByRef dest As cReferLicenceInf)
        ' Licence-reference settings are copied into the SDK struct unchanged.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub

    ''' <summary>
    ''' 認証装置設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads  Shared Sub UpdateFromAuthDeviceSettingToSdk(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CAuthDeviceSetting, ByRef dest As OpenApiSDKv3.Outer.Struct.cAuthDeviceSetting)
        ' The converted struct is stored in dest before the override below touches it.
        dest = CToSdkConverter.CopyToSdkData(source, dest)

        ''生体認証のセキュリティレベルを3に設定
        dest.BiometricAuthSetting.SecurityLevel = 3
    End Sub

    ''' <summary>
    ''' アラート設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads  Shared Sub UpdateFromAlertSettingToSdk(ByVal source As CAlert, ByRef dest As cAlertPermanentInf)
        ' Alert settings go to the SDK struct without adjustment.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub

    ''' <summary>
    ''' システム設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
   Public Overloads  Shared Sub UpdateFromSystemSettingToSdk(ByVal source As CSystemPermanentSetting, ByRef dest As cSystemPermanentInf)
        ' System settings pass straight through.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub

    ''' <summary>
    ''' 日付時刻設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
 Public Overloads  Shared Sub UpdateFromDateTimeSettingToSdk(ByVal source As CDateTimeSetting, ByRef dest As cDateTimePermanentInf)
        ' Date and time settings are copied into the SDK struct as is.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub

    ''' <summary>
    ''' スキャン設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads  Shared Sub UpdateFromScanSettingToSdk(ByVal source As CScan, ByRef dest As cScanPermanentInf)
        ' Scan settings pass straight through.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' 装置一般設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
       Public Overloads Shared Sub UpdateFromDeviceGeneralSettingToSdk(ByVal source As CDeviceGeneralInfo, ByRef dest As cGeneralInf)
        ' Unlike UpdateFromDeviceGeneralToSdk, this method really runs data object to SDK struct.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' 運用レベル設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
     Public Overloads  Shared Sub UpdateFromOperationLevelSettingToSdk(ByVal source As COperationLevel, ByRef dest As cOperationLevelPermanentInf)
        ' Operation-level settings are copied unchanged.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub

    ''' <summary>
    ''' パネル設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads Shared Sub UpdateFromPanelSettingToSdk(ByVal source As CPanel, ByRef dest As cPanelPermanentInf)
        ' Panel settings go to the SDK struct as is.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub

    ''' <summary>
    ''' TSI設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads Shared Sub UpdateFromTsiSettingToSdk(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CTsi, ByRef dest As cSetTsiSettingIPData)
        ' Both TSI overloads write into the same cSetTsiSettingIPData type; the source is either
        ' the permanent CTsi object or a CTsiInf.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' TSI設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
       Public Overloads Shared Sub UpdateFromTsiSettingToSdk(ByVal source As CTsiInf, ByRef dest As cSetTsiSettingIPData)
        ' The CTsiInf variant of the TSI conversion, with no extra handling.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' FAX設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
 Public Overloads  Shared Sub UpdateFromFaxSettingToSdk(ByVal source As CPermanentFax, ByRef dest As cFaxPermanentInf)
        ' The copy comes first, so every adjustment below works on the converted values rather
        ' than on source.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
        ' The normal, ADF, option 1 and manual tray values for the fax report are folded into
        ' TRAY_TYPE_BODY, and any other tray value is kept. For example, TRAY_TYPE_ADF is sent as
        ' TRAY_TYPE_BODY.
        Select Case dest.Report.FeedTray
            Case eComTrayType.TRAY_TYPE_NORMAL, eComTrayType.TRAY_TYPE_ADF, eComTrayType.TRAY_TYPE_OPTION1, eComTrayType.TRAY_TYPE_MANU
                dest.Report.FeedTray = eComTrayType.TRAY_TYPE_BODY
        End Select
        ' A zero outer-telephone call time is replaced with 5, while any non-zero value is sent as
        ' converted.
        If dest.CircuitParameter.OuterTelephone.CallTime = 0 Then
            dest.CircuitParameter.OuterTelephone.CallTime = 5
        End If
        ' A forwarding target number of 0 becomes 1; other numbers pass through.
        If dest.Forwarding.TargetNo = 0 Then
            dest.Forwarding.TargetNo = 1
        End If
        ' The text default is parsed back from DefaultVal, the reverse of SetToFaxSettingFromSdk.
        ' CShort throws if the string is not numeric or lies outside the Short range, for example
        ' "abc" or "40000".
        dest.FaxSender.Default = CShort(source.FaxSender.DefaultVal)
    End Sub

    ''' <summary>
    ''' パワー設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
   Public Overloads  Shared Sub UpdateFromPowerSettingToSdk(ByVal source As CPower, ByRef dest As cPowerPermanentInf)
        ' Power settings go to the SDK struct unchanged.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub

    ''' <summary>
    ''' 週間タイマー設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads Shared Sub UpdateFromWeeklyTimerSettingToSdk(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As cSetWeeklyTimerSettingIPData)
        ' Only the SetWeeklyTimerInf member is replaced and dest itself is never reassigned, so
        ' the caller must pass an existing cSetWeeklyTimerSettingIPData.
        dest.SetWeeklyTimerInf = CToSdkConverter.CopyToSdkData(source, dest.SetWeeklyTimerInf)
        ' The password flag comes from the source's OverTime section rather than from the copied
        ' struct.
        dest.SetPassword = source.OverTime.IsPasswordEnable
    End Sub
    ''' <summary>
    ''' 稼動日設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
     Public Overloads  Shared Sub UpdateFromWorkingDaySettingToSdk(ByVal source As CWorkingDaySetting, ByRef dest As cWorkingDayInf)
        ' Year and month are read from dest, not from source, so the caller must set them on dest
        ' beforehand to choose which month is sent.
        Dim cYear As Integer = dest.Year
        Dim cMonth As Integer = dest.Month
        ' GetMonthlySetting narrows the whole working-day list to the chosen year and month;
        ' SetToWorkingDaySettingFromSdk stamps each day with exactly that pair.
        Dim workingDaySettingCol As CWorkingDaySettingCollection = source.WorkingDaySettingList.GetMonthlySetting(cYear, cMonth)
        ' Convert.ToInt16 throws an OverflowException above 32767 entries.
        dest.WorkingDayList.ArraySize = Convert.ToInt16(workingDaySettingCol.Count)
        ' The array is resized to exactly Count elements, so upper bound ArraySize - 1; with 0
        ' entries the upper bound is -1, which gives an empty array.
        ReDim dest.WorkingDayList.WorkingDay(dest.WorkingDayList.ArraySize - 1)
        For i As Integer = 0 To workingDaySettingCol.Count - 1
            ' The text Enable and Day values stored by the FromSdk direction are parsed back here,
            ' and Convert.ToByte limits Day to 0 through 255.
            dest.WorkingDayList.WorkingDay(i).Enable = Convert.ToBoolean(workingDaySettingCol.Item(i).Enable)
            dest.WorkingDayList.WorkingDay(i).Day = Convert.ToByte(workingDaySettingCol.Item(i).Day)
        Next
    End Sub

    ''' <summary>
    ''' Snmp設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
     Public Overloads  Shared Sub UpdateFromNetworkSnmpToSdk(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CSnmp, ByRef dest As cSnmpData)
        ' SNMP settings are copied into the SDK struct unchanged.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub

    ''' <summary>
    ''' TCPIP設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
   Public Overloads  Shared Sub UpdateFromNetworkTcpipGeneralToSdk(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CTcpipGeneral, ByRef dest As cTcpipGeneral)
        ' General TCP/IP settings pass straight through.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub

    ''' <summary>
    ''' LPR設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
   Public Overloads  Shared Sub UpdateFromNetworkLprToSdk(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CLpr, ByRef dest As cLpr)
        ' LPR settings go to the SDK struct as is.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub

    ''' <summary>
    ''' RawPort設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
   Public Overloads  Shared Sub UpdateFromNetworkRawPortToSdk(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CRawPort, ByRef dest As cRawPort)
        ' The copy must run first, because the loop below walks the converted PortInfo array,
        ' which must not be Nothing.
        dest = CToSdkConverter.CopyToSdkData(source, dest)

        'RawPortの場合、印刷部数の特殊処理を行う。
        For i As Integer = 0 To dest.PortInfoList.PortInfo.Length - 1
            ' Only ports whose print setting is disabled and whose copy count is 0 are touched.
            ' For example, a disabled port with count 0 is sent with 1, while an enabled port with
            ' 0 keeps 0.
            If dest.PortInfoList.PortInfo(i).PrintSetting.Enable = False AndAlso dest.PortInfoList.PortInfo(i).PrintSetting.PrintNumber = 0 Then
                dest.PortInfoList.PortInfo(i).PrintSetting.PrintNumber = 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' IPP設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
     Public Overloads  Shared Sub UpdateFromNetworkIppToSdk(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIpp, ByRef dest As cIpp)
        ' IPP settings pass straight through.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub

    ''' <summary>
    ''' FTPサーバ設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
     Public Overloads  Shared Sub UpdateFromNetworkFtpdToSdk(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CFtpd, ByRef dest As cFtpd)
        ' FTP server settings are copied unchanged.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub

    ''' <summary>
    ''' FTPクライント設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
   Public Overloads  Shared Sub UpdateFromNetworkFtpClientToSdk(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CFtpClient, ByRef dest As cFtpClient)
        ' FTP client settings go to the SDK struct as is.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub

    ''' <summary>
    ''' HTTP印刷設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
   Public Overloads  Shared Sub UpdateFromNetworkHttpToSdk(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CHttp, ByRef dest As cHttp)
        ' HTTP settings are copied without adjustment.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub

    ''' <summary>
    ''' メール送信設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
  Public Overloads Shared Sub UpdateFromNetworkMailSendToSdk(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CMailSend, ByRef dest As cMailSend)
        ' The copy comes first, so the size rule below applies to the converted value.
        dest = CToSdkConverter.CopyToSdkData(source, dest)

        ' A division size below 100 is raised only while binary division is disabled. For example,
        ' disabled with 50 becomes 100, disabled with 150 stays 150, and enabled with 50 stays 50.
        If dest.BinaryDivision.Enable = False AndAlso dest.BinaryDivision.DivisionSize < 100 Then
            dest.BinaryDivision.DivisionSize = 100
        End If
    End Sub
    ''' <summary>
    ''' メール受信設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads Shared Sub UpdateFromNetworkMailReceiveToSdk(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CMailReceive, ByRef dest As cMailReceive)
        ' Mail receive settings pass straight through.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub

    ''' <summary>
    ''' SLP設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
   Public Overloads  Shared Sub UpdateFromNetworkSlpToSdk(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CSlp, ByRef dest As cSlp)
        ' The port is checked only after the copy, on the converted struct.
        dest = CToSdkConverter.CopyToSdkData(source, dest)

        ' A zero SLP port is replaced with 427, the well-known SLP port, and any other port number
        ' is kept.
        If dest.PortNo = 0 Then
            dest.PortNo = 427
        End If
    End Sub

    ''' <summary>
    ''' LDAPサーバー設定を設定の場合の変換処理・複数設定の場合、１つのみ適応させる
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads Shared Sub UpdateFromNetworkLdapToSdk(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CLdap, ByRef dest As cLdap, ByVal serverIndex As Integer)
        ' Working on a Copy means the trimming below never alters the caller's ServerList.
        Dim copy As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CLdap = source.Copy
        ' Walking backwards keeps the not-yet-visited indexes stable while RemoveAt shifts later
        ' items. For example, with 3 servers and serverIndex 1, index 2 and then index 0 are
        ' removed, leaving only the original server 1. An out-of-range serverIndex removes every
        ' server.
        For idx As Integer = copy.ServerList.Count - 1 To 0 Step -1
            If idx <> serverIndex Then
                copy.ServerList.RemoveAt(idx)
            End If
        Next
        ' The trimmed copy, holding at most one server, is what gets converted into the SDK
        ' struct.
        dest = CToSdkConverter.CopyToSdkData(copy, dest)
    End Sub
    ''' <summary>
    ''' openAPI設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
   Public Overloads  Shared Sub UpdateFromNetworkOpenApiToSdk(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.COpenAPISetting, ByRef dest As cOpenAPIInf)
        ' OpenAPI settings go to the SDK struct unchanged.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub

    ''' <summary>
    ''' 送信制限設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
   Public Overloads  Shared Sub UpdateFromNetworkFilteringToSdk(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering, ByRef dest As cFiltering)
        ' IP filtering settings are copied into cFiltering as is.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub

    ''' <summary>
    ''' NTP設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads Shared Sub UpdateFromNetworkNtpToSdk(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CNtp, ByRef dest As cNtp)
        ' NTP settings pass straight through.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub
    ''' <summary>
    ''' NetWare設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
   Public Overloads  Shared Sub UpdateFromNetworkNetWareToSdk(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CNetWare, ByRef dest As cNetWare)
        ' NetWare settings are copied unchanged.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub

    ''' <summary>
    ''' AppleTalk設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
 Public Overloads Shared Sub UpdateFromNetworkAppleTalkToSdk(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CAppleTalk, ByRef dest As cAppleTalk)
        ' AppleTalk settings go to the SDK struct as is.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub

    ''' <summary>
    ''' Windowsネットワーク設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
  Public Overloads Shared Sub UpdateFromNetworkWindowsNetworkToSdk(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CWindowsNetwork, ByRef dest As cWindowsNetwork)
        ' The comment is checked after the copy, on the converted struct.
        dest = CToSdkConverter.CopyToSdkData(source, dest)

        ' Either Nothing or an empty string counts as missing, and both are replaced with the
        ' literal "comment"; any non-empty text is kept.
        If dest.Comment Is Nothing OrElse dest.Comment.Equals("") Then
            dest.Comment = "comment"
        End If
    End Sub

    ''' <summary>
    ''' TCP-Socket設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
  Public Overloads Shared Sub UpdateFromNetworkTcpSocketToSdk(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CTcpSocket, ByRef dest As cTcpSocket)
        ' TCP socket settings pass straight through.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub

    ''' <summary>
    ''' Bonjourプリント設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
   Public Overloads  Shared Sub UpdateFromNetworkBonjourToSdk(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CBonjour, ByRef dest As cBonjour)
        ' Bonjour settings are copied unchanged.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub

    ''' <summary>
    ''' メール受信SMTP設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
    Public Overloads Shared Sub UpdateFromNetworkMailReceiveSmtpToSdk(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CMailReceiveSmtp, ByRef dest As cMailReceiveSmtp)
        ' SMTP mail receive settings go to the SDK struct as is.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub

    ''' <summary>
    ''' S/MIME設定を設定の場合の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <remarks></remarks>
    <System.CLSCompliant(False)> _
  Public Overloads Shared Sub UpdateFromNetworkSmime(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CSmimeSetting, ByRef dest As cSmimeSetting)
        ' S/MIME settings are copied into the SDK struct without adjustment, even though the
        ' method name lacks the ToSdk suffix.
        dest = CToSdkConverter.CopyToSdkData(source, dest)
    End Sub

End Class
End Namespace
