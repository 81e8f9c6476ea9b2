' Converts device settings held in the V55 data objects into new or supplied V72 data objects,
' mostly by copying one field at a time. CConvertDevice.DataDatatoV72 is the entry point for
' device data. It builds the address book through the Address converters and the authentication
' data through CAuthSetting, CUser and CTrack. The app option and the monochrome flag are passed
' down to those converters. CWeeklyTimer handles the admin weekly timer through ConvertList,
' ConvertLunchTime and ConvertOverTime, and CCommon.GetEditFlag maps edit-flag enum values by
' name. Each ConvertItem-style method takes its target ByRef, creates it when it is Nothing, fills
' it and returns it.
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V55toV72.Common.CCommon
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V55toV72.UserAuth.CUser
Namespace V55toV72
    'CConvertDevice
    Public Class CConvertDevice
#Region "変換処理"
#Region "DevicetoV72"
        ''' <summary>
        ''' Builds a fresh V72 device from six identity fields of the V55 device. _Device is read
        ''' without a check, so callers must pass a non-Nothing object.
        ''' </summary>
        Public Shared Function DevicetoV72(ByVal _Device As DataObjectV55.CDevice) As DataObjectV72.CDevice

            Dim Device As New DataObjectV72.CDevice
            With Device
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return Device
        End Function
#End Region
#Region "DataDatatoV72"
        ''' <summary>
        ''' Returns a new V72 device data object. Address is always allocated. Authentication is
        ''' filled only when the source has one, and _AppOption is read only on that path.
        ''' IsMonochrome is passed unchanged to the user and track converters.
        ''' </summary>
        Public Shared Function DataDatatoV72(ByVal _DeviceData As DataObjectV55.Device.CDeviceData _
                                                         , ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                         , ByVal IsMonochrome As Boolean) As DataObjectV72.Device.CDeviceData

            Dim DeviceData As New DataObjectV72.Device.CDeviceData


            With DeviceData
                ' Allocated before the source is checked, so the result carries an empty CAddress
                ' rather than Nothing when the V55 data has no address section.
                .Address = New DataObjectV72.Device.CAddress
                If Not _DeviceData.Address Is Nothing Then
                    ' Each address collection is converted only when present. A missing one is
                    ' left as the new CAddress holds it, not set to an empty list here.
                    If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                        .Address.AbbrCollection = V55toV72.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                        .Address.GroupAbbrCollection = V55toV72.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                        .Address.ProgramKeyCollection = V55toV72.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If

                If Not _DeviceData.Authentication Is Nothing Then
                    .Authentication = New DataObjectV72.Device.CAuthentication
                    ' This option becomes IsNeedTrack in CAuthSetting.ConvertItem. It decides
                    ' whether a V55 track type of "UserSelect" becomes "OnWithUserAuthentication"
                    ' (True) or "None" (False).
                    Dim ConvertUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
                    ' Nothing is passed as the target, so ConvertItem allocates a new
                    ' CAuthSetting. The returned object is what gets stored.
                    .Authentication.AuthSetting = V55toV72.UserAuth.CAuthSetting.ConvertItem( _
                                                                _DeviceData.Authentication.AuthSetting, Nothing, ConvertUserSelect)
                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        ' Users are converted with the whole app option and the monochrome flag.
                        ' The track collection below gets only the flag.
                        .Authentication.UserCollection = V55toV72.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                    End If
                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        .Authentication.TrackCollection = V55toV72.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If

                End If
            End With
            Return DeviceData

        End Function
#End Region
#End Region

    End Class
End Namespace

Namespace V55toV72.Admin
    'CWeeklyTimer
    Public Class CWeeklyTimer
#Region "Methods"
        ''' <summary>
        ''' Fills dest from source, creating dest when it is Nothing, and returns it. source, its
        ''' WeeklyTimerSettingList and Permission are read without checks. dest.Permission is
        ''' written in place, so it must already exist on dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer, _
                               ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
            If (dest Is Nothing) Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' An empty source yields a fresh empty collection. ConvertList would give the same
                ' result for a count of zero. Either way dest's previous list is replaced, not
                ' merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' dest's existing LunchTime is passed in so ConvertLunchTime can update it in
                ' place. A new one is created only if it is Nothing, and the result is assigned
                ' back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function
#Region "WeeklyTimerSetting"
        ''' <summary>
        ''' Returns a new collection with one V72 setting per source entry, in the same order. For
        ''' example, 7 source entries give items 0 to 6 in matching positions. Each source entry's
        ''' OnTime and OffTime must be non-Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim no As Integer = 0
            Dim destList As New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            For no = 0 To sourceList.Count - 1
                ' A new item is made for every entry, so the result shares no setting objects with
                ' the source.
                Dim item = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                item.IsEnable = sourceList.Item(no).IsEnable
                item.Week = sourceList.Item(no).Week
                With item
                    ' The on and off times copy the same four fields, enable, GMT direction, hour
                    ' and minute, with no change of value.
                    With .OnTime
                        .Enable = sourceList.Item(no).OnTime.Enable
                        .GmtDirection = sourceList.Item(no).OnTime.GmtDirection
                        .Hour = sourceList.Item(no).OnTime.Hour
                        .Minute = sourceList.Item(no).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(no).OffTime.Enable
                        .GmtDirection = sourceList.Item(no).OffTime.GmtDirection
                        .Hour = sourceList.Item(no).OffTime.Hour
                        .Minute = sourceList.Item(no).OffTime.Minute
                    End With

                End With
                destList.Add(item)
            Next
            Return destList
        End Function
#End Region

#Region "Lunchtime"
        ''' <summary>
        ''' Copies the lunch-time enable flag and both on and off times into dest, creating dest
        ''' when it is Nothing, and returns the same object it filled.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If (dest Is Nothing) Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
#End Region

#Region "OverTime"
        ''' <summary>
        ''' Copies the over-time enable flag, the password and the password-enable flag into dest,
        ''' creating dest when it is Nothing. The password value passes through unchanged.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime


            If (dest Is Nothing) Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
#End Region
#End Region


    End Class
End Namespace

Namespace V55toV72.Common
    'CCommon
    Public Class CCommon
#Region "Methods"
        ''' <summary>
        ''' Maps each of the seven named V55 edit flags to the V72 member of the same name. Any
        ''' other value falls through to objResult, which is never assigned, so the enum's default
        ''' zero value is returned.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As DataObjectV72.Device.Common.CEnumDefine.EEditFlag
            Dim objResult As DataObjectV72.Device.Common.CEnumDefine.EEditFlag
            ' Members are matched by name rather than by cast, so the result does not depend on
            ' the two enums sharing numeric values.
            Select Case (objEditFlag)
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return objResult
        End Function
#End Region
    End Class
End Namespace

Namespace V55toV72.UserAuth
    'CAuthSetting
    Public Class CAuthSetting

#Region "ConvertItem"
        ''' <summary>
        ''' Fills dest with the V55 authentication settings, creating dest when it is Nothing, and
        ''' returns it. Two values are rewritten rather than copied: a "DeviceAndServer" auth type,
        ''' and a "UserSelect" track type, which is resolved through IsNeedTrack. The five server
        ''' function-limit booleans are taken from string fields.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.UserAuth.CAuthSetting, _
                                            ByRef dest As DataObjectV72.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV72.Device.UserAuth.CAuthSetting

            Dim no As Integer = 0

            If (dest Is Nothing) Then
                dest = New DataObjectV72.Device.UserAuth.CAuthSetting()
            End If

            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                '///////////////////
                'AuthMode
                '///////////////////
                With .AuthMode
                    ' "DeviceAndServer" is not carried over. Whatever the source's DefaultAuthType
                    ' holds becomes the V72 AuthType in its place, and every other auth type is
                    ' copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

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
                        ' A new list replaces any domain list dest already had, so repeated
                        ' conversion into the same dest does not duplicate entries.
                        .ActiveDirectoryDomainInfoList = New DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        For no = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Calls this class's per-entry ConvertList. Entries are appended in
                            ' source index order, so entry n of the source becomes entry n here.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(no)))
                        Next
                        With .FunctionLimit
                            ' Print, scan, print-send, copy and fax-send are copied here from the
                            ' booleans, then overwritten below from the "...2" string fields. Only
                            ' the later assignment survives, so that block must stay after this
                            ' one.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend

                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice

                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            ' Inside this block the With target is the source, which is why the
                            ' V72 fields are written through the full dest path.
                            With source.AuthMode.ServerSetting.FunctionLimit

                                ' Only the exact string "Off" gives False. Any other value,
                                ' including Nothing, gives True. For example, EnablePrint2 = "On"
                                ' sets IsEnablePrint True even if the V55 IsEnablePrint was False.
                                If .EnablePrint2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If
                                If .EnablePrintSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End If
                                If .EnableCopy2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End If
                                If .EnableScan2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End If
                                If .EnableFaxSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End If
                            End With
                        End With
                    End With
                End With
                '///////////////////
                'TrackMode
                '///////////////////
                With .TrackMode
                    ' The track type is copied first and then rewritten only when it is
                    ' "UserSelect". For example, "None" stays "None", while "UserSelect" with
                    ' IsNeedTrack True becomes "OnWithUserAuthentication".
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                '///////////////////
                'PublicUserSetting
                '///////////////////
                With .PublicUserSetting

                    ' The public user settings are copied field by field, including the password,
                    ' its overwrite flag, the track identity and the print limits, with no value
                    ' changed.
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
                    '///////////////////
                    'PublicUserSetting
                    With .FunctionLimit
                        ' Unlike the server function limit above, these values are copied straight
                        ' across with no "Off" string rewriting.
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                    End With
                End With

            End With

            Return dest

        End Function
#End Region

#Region "ActiveDirectoryDomainInfoList"
        ''' <summary>
        ''' Converts one Active Directory domain entry by copying its index, entry and domain name
        ''' into a new V72 object. ConvertItem calls it once per list element.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim info As New DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With info
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return info
        End Function
#End Region

    End Class
End Namespace
