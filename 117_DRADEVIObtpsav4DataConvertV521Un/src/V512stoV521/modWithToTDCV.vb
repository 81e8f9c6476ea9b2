' Converts settings objects from the V512s data model into the V521 model by copying each field
' onto the matching V521 member. DataDatatoV521 is the entry point for device data: it builds a
' new V521 CDeviceData and fills the address collections and authentication through the Address
' and UserAuth converters. It converts each part only when the matching source part is not
' Nothing. The weekly-timer and auth-setting ConvertItem methods share one pattern: they take the
' target ByRef, create it when it is Nothing, overwrite its fields in place and return that same
' object. CAuthSetting.ConvertItem also derives the string "…2" function-limit fields from boolean
' print, scan, copy, fax and colour flags.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV511s
Imports s = DRADEVIO.bt.psa.v4.DataObjectV512s

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V512stoV521

    Namespace Admin
        ''' <summary>
        ''' Weekly Timerを変換するクラス
        ''' </summary>
        ''' <remarks></remarks>
        Public Class CWeeklyTimer


            ''' <summary>
            ''' Weekly Timerを変換
            ''' </summary>
            ''' <param name="source">変換元Weekly Timer</param>
            ''' <param name="dest">変換先Weekly Timer</param>
            ''' <returns>変換されたWeekly Timer</returns>
            ''' <remarks></remarks>
            Public Shared Function ConvertItem(ByVal source As s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer

                ' dest is ByRef, so a target created here is written back to the caller's variable
                ' as well as returned. When the caller passes a literal Nothing, only the return
                ' value carries the new object.
                If dest Is Nothing Then
                    dest = New DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
                End If

                With dest
                    .IsEnable = source.IsEnable

                    ' Both branches store a new collection, because ConvertList also returns a new
                    ' empty collection for an empty source. Any list the existing dest held is
                    ' therefore replaced, never merged.
                    If source.WeeklyTimerSettingList.Count = 0 Then
                        .WeeklyTimerSettingList = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                    Else
                        .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                    End If
                    ' The existing LunchTime is passed as the ByRef target, so it is updated in
                    ' place when present and created by the callee when Nothing. The assignment
                    ' stores the result in either case.
                    .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                    .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                    ' Permission is dereferenced without a check, so the V521 target must already
                    ' hold a Permission object. Only its two flags are overwritten.
                    .Permission.FaxPrint = source.Permission.FaxPrint
                    .Permission.PcPrint = source.Permission.PcPrint
                End With

                Return dest
            End Function

            ''' <summary>
            ''' Builds a new collection with one new CWeeklyTimerSetting per source entry, appended
            ''' in source order so result index i matches source index i. sourceList is read without
            ''' a null check, so the caller must pass a non-null list, as ConvertItem does.
            ''' </summary>
            Public Shared Function ConvertList(ByVal sourceList As s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

                Dim count = 0
                Dim list As New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                ' For a source of three settings, count runs 0, 1 and 2. For an empty source the
                ' loop body never runs and the empty list is returned.
                For count = 0 To sourceList.Count - 1
                    Dim item As New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                    With item
                        .IsEnable = sourceList(count).IsEnable
                        .Week = sourceList(count).Week
                        ' The times are written onto the OnTime and OffTime objects the new item
                        ' already exposes, not onto freshly created ones. Hour and minute are
                        ' copied without any range check.
                        With .OnTime
                            .Enable = sourceList(count).OnTime.Enable
                            .GmtDirection = sourceList(count).OnTime.GmtDirection
                            .Hour = sourceList(count).OnTime.Hour
                            .Minute = sourceList(count).OnTime.Minute
                        End With
                        With .OffTime
                            .Enable = sourceList(count).OffTime.Enable
                            .GmtDirection = sourceList(count).OffTime.GmtDirection
                            .Hour = sourceList(count).OffTime.Hour
                            .Minute = sourceList(count).OffTime.Minute
                        End With
                    End With
                    list.Add(item)
                Next count

                Return list

            End Function

            ''' <summary>
            ''' Follows the same ByRef create-if-Nothing pattern as ConvertItem. The enable flag and
            ''' both times (enable, GMT direction, hour, minute) pass through unchanged.
            ''' </summary>
            Public Shared Function ConvertLunchTime(ByVal source As s.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime

                If dest Is Nothing Then
                    dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime
                End If

                With dest
                    .IsEnable = source.IsEnable
                    With .OnTime
                        .Enable = source.OnTime.Enable
                        .GmtDirection = source.OnTime.GmtDirection
                        .Hour = source.OnTime.Hour
                        .Minute = source.OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = source.OffTime.Enable
                        .GmtDirection = source.OffTime.GmtDirection
                        .Hour = source.OffTime.Hour
                        .Minute = source.OffTime.Minute
                    End With
                End With

                Return dest

            End Function
            ''' <summary>
            ''' Copies the enable flag, password and password-enable flag verbatim onto the target,
            ''' creating the target only when it is Nothing.
            ''' </summary>
            Public Shared Function ConvertOverTime(ByVal source As s.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime

                If dest Is Nothing Then
                    dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime
                End If

                With dest
                    .IsEnable = source.IsEnable
                    .Password = source.Password
                    .IsPasswordEnable = source.IsPasswordEnable
                End With

                Return dest

            End Function
        End Class
    End Namespace


    ''' <summary>
    ''' Device変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' DeviceClassからのDevice変換
        ''' </summary>
        ''' <param name="_Device">Device</param>
        ''' <returns>変換されたDevice</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV521(ByVal _Device As s.CDevice) As DataObjectV521.CDevice

            ' A new V521 device is always built; the source object is never reused. Only these six
            ' identification fields are copied, and any other members of the new object keep their
            ' initial values.
            Dim oDeviceV3 As New DataObjectV521.CDevice
            With oDeviceV3
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return oDeviceV3

        End Function


        ''' <summary>
        ''' DeviceClassからのDeviceData変換
        ''' </summary>
        ''' <param name="_DeviceData">DeviceData</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <param name="IsMonochrome">モノクロ機かどうか</param>
        ''' <returns> DeviceDataV3</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV521(ByVal _DeviceData As s.Device.CDeviceData, _
                                            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                            ByVal IsMonochrome As Boolean) As DataObjectV521.Device.CDeviceData

            ' Starts from a new V521 CDeviceData on every call. Each part below is filled only
            ' when the matching source part exists, so absent source data leaves the corresponding
            ' result member at its initial value.
            Dim oDeviceDataV3 As New DataObjectV521.Device.CDeviceData

            ' Address is created unconditionally, so the result always has a non-null Address even
            ' when the source has none. Its collections stay at their initial values for any
            ' source collection that is Nothing.
            oDeviceDataV3.Address = New DataObjectV521.Device.CAddress

            If Not _DeviceData.Address Is Nothing Then

                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    oDeviceDataV3.Address.AbbrCollection = V512stoV521.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    oDeviceDataV3.Address.GroupAbbrCollection = V512stoV521.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    oDeviceDataV3.Address.ProgramKeyCollection = V512stoV521.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            ' Unlike Address, Authentication is created only when the source has one. Otherwise
            ' the result's Authentication keeps whatever the new CDeviceData starts with.
            If Not _DeviceData.Authentication Is Nothing Then
                oDeviceDataV3.Authentication = New DataObjectV521.Device.CAuthentication

                ' Passing Nothing as the ByRef target makes ConvertItem allocate a fresh
                ' CAuthSetting. The source AuthSetting itself is not null-checked and is
                ' dereferenced inside ConvertItem, so it must be present.
                oDeviceDataV3.Authentication.AuthSetting = V512stoV521.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' oAppOption is used only by the user-collection conversion, and IsMonochrome
                    ' only by the track conversion below.
                    oDeviceDataV3.Authentication.UserCollection = V512stoV521.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    oDeviceDataV3.Authentication.TrackCollection = V512stoV521.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return oDeviceDataV3
        End Function

    End Class

End Namespace

Namespace V512stoV521.Common
    ''' <summary>
    ''' 共通の変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' Maps each V512s edit flag to the V521 member of the same name; for example, Deleted maps
        ''' to Deleted. There is no Case Else, so a value outside these seven cases returns the
        ''' variable's default, the enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV521.Device.Common.CEnumDefine.EEditFlag
            Dim eEditFlagPJL As DataObjectV521.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                    eEditFlagPJL = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended
                    eEditFlagPJL = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted
                    eEditFlagPJL = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered
                    eEditFlagPJL = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    eEditFlagPJL = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnError
                    eEditFlagPJL = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    eEditFlagPJL = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return eEditFlagPJL
        End Function

    End Class
End Namespace

Namespace V512stoV521.UserAuth

    ''' <summary>
    ''' 利用者設定を変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' AuthSettingを変換
        ''' </summary>
        ''' <param name="source">変換元AuthSetting</param>
        ''' <param name="dest">変換先AuthSetting</param>
        ''' <returns>変換されたAuthSetting</returns>
        ''' <remarks></remarks>

        Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV521.Device.UserAuth.CAuthSetting) As DataObjectV521.Device.UserAuth.CAuthSetting
            ' count serves only as the loop index for the Active Directory domain list below.
            Dim count As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV521.Device.UserAuth.CAuthSetting
            End If

            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' A new list is assigned on every call, so domain entries held by an
                        ' existing dest are discarded rather than merged. Each source entry is
                        ' converted by ConvertList and appended in source order.
                        .ActiveDirectoryDomainInfoList = New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For count = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(count)))
                        Next
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser


                            ' For the server-setting limits, each "…2" string depends only on its
                            ' boolean: True gives "All" and False gives "Off". "BlackOnly" is
                            ' never produced here, unlike the public-user block. For example,
                            ' IsEnableCopy = True gives EnableCopy2 = "All".
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                        End With
                    End With

                End With
                ' Only the tracking type is carried over for the track mode.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                ' The public-user fields, including Password and OverWritePassword, are copied
                ' as-is, with no transformation.
                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser


                        ' With printing enabled, colour printing allowed gives "All", otherwise
                        ' black-and-white printing allowed gives "BlackOnly". If neither is
                        ' allowed, EnablePrint2 is not assigned and keeps its previous value.
                        ' Example: IsEnablePrint True, ColorPrint.IsPrint False and
                        ' BwPrint.IsPrint True give "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-send is decided by the print colour flags (ColorPrint and
                        ' BwPrint), not by ColorSend. It can likewise be left unassigned when both
                        ' print flags are False.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan is decided by ColorSend alone and has no black-and-white check. An
                        ' enabled scan therefore always becomes either "All" or "BlackOnly" and is
                        ' never left unassigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy follows the same colour and black-and-white print rule as printing.
                        ' Example: copy enabled with only BwPrint.IsPrint True gives "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send follows ColorSend like scan does, so an enabled fax without
                        ' colour send becomes "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With
                End With
            End With
            ' The returned object is the same instance as dest, whether it came from the caller or
            ' was created above.
            Return dest
        End Function
        ''' <summary>
        ''' Converts a single Active Directory domain entry, not a list, by copying its index, entry
        ''' and domain name into a new V521 object. The loop in ConvertItem calls it once per source
        ''' entry.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim target As New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With target
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return target
        End Function
    End Class
End Namespace
