' Converts a V52 user authentication setting into the V60 form. ConvertItem walks the common mode,
' the auth mode with its server setting, the track mode and the public user setting in turn. It
' copies most fields directly and changes three kinds of value: a DeviceAndServer auth type
' becomes the default auth type, five string-valued function limits become booleans, and a
' UserSelect track type is resolved using the IsNeedTrack flag. ConvertList turns a single Active
' Directory domain entry into its V60 form, and ConvertItem calls it once per entry. No nested
' source object is checked for Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter

Namespace V52toV60.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef, so a setting created here when it is Nothing also replaces the caller's
        ''' variable. Nested objects such as CommonMode, AuthMode, ServerSetting, FunctionLimit,
        ''' TrackMode and PublicUserSetting are filled in place, so they must already exist on dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV60.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV60.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            'dest の初期生成
            If dest Is Nothing Then
                dest = New DataObjectV60.Device.UserAuth.CAuthSetting
            End If
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn

                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
                    'ICI その他(※)
                    '※AuthType =DeviceAndServer の場合、AuthTypeにDeviceAndServerの値を格納されてしまい、UnityでBookmark送信不可と判定される
                    'なので、AuthTypeにDeviceAndServer の場合にDeviceが格納されるようDefaultAuthTypeを参照する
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
                        ' The domain list is always replaced by a new list, so entries already on
                        ' dest are dropped. Source entries are appended in index order, and an
                        ' empty source list leaves the new list empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        With .FunctionLimit
                            ' IsEnablePrint, IsEnableScan, IsEnablePrintSend, IsEnableCopy and
                            ' IsEnableFaxSend are set again below from their string counterparts,
                            ' and those later values are the ones kept.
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

                            'String型とBool型の変換
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Inside this With the implicit target is the source limit, so
                                ' dest is written through its full path. Only the exact string
                                ' "Off" gives False; any other value, Nothing included, gives
                                ' True. For example, EnableCopy2 "Off" sets IsEnableCopy False,
                                ' whatever EnableCopy held.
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

                With .TrackMode
                    ' The source type is copied first and then checked, and only UserSelect is
                    ' rewritten. Example: UserSelect with IsNeedTrack True becomes
                    ' "OnWithUserAuthentication", UserSelect with False becomes "None", and any
                    ' other type stays unchanged.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack = True Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                With .PublicUserSetting
                    ' The public user's identity, track assignment and password fields are copied
                    ' unchanged, including the overwrite flag that goes with the password.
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
                    ' Print limits are copied per counter: total, black-and-white and colour each
                    ' keep their own on flag and limit, and colour send keeps only its send flag.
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

                        ' The first five limits are read from the auth mode server setting's
                        ' function limit, and the rest come from the public user's own function
                        ' limit.
                        .EnablePrint = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint
                        .EnableScan = source.AuthMode.ServerSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        'ICI 追加
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                    End With
                End With

            End With
            Return dest
        End Function


        ''' <summary>
        ''' Converts a single domain entry by creating a new V60 entry in the implicit return
        ''' variable and copying its index, entry and domain values; a Nothing source raises a
        ''' NullReferenceException.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ConvertList = New DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With ConvertList
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return ConvertList
        End Function





    End Class
End Namespace
