' Converts a V74 user-authentication setting into its V55 form. ConvertItem walks the setting
' section by section, copying most fields across unchanged. It translates the few values whose
' meaning differs: the external-server auth type, the five server-side function limits that V74
' holds as strings, and the UserSelect track type. Active Directory domain entries are turned into
' V55 entries one at a time by ConvertList. Callers choose how UserSelect is handled through the
' IsNeedTrack argument.
Namespace V74toV55.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DataObjectV55.Device.UserAuth.CAuthSetting,
                                       ByVal IsNeedTrack As Boolean) _
                                As DataObjectV55.Device.UserAuth.CAuthSetting

        Dim i As Integer = 0

        ' Nested objects such as CommonMode, AuthMode and ServerSetting are written without being
        ' created, so dest, whether new or given, must already hold them; every nested source
        ' object is also read without a Nothing check.
        If dest Is Nothing Then dest = New DataObjectV55.Device.UserAuth.CAuthSetting

        With dest
            'CommonMode Start
            With .CommonMode
                ' CommonMode has three fields, copied directly with no translation.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            'CommonMode End
            'AuthMode Start
            With .AuthMode
                ' Only DeviceAndExtServer changes, and it becomes Device; DeviceAndServer and
                ' every other value, including Nothing, are copied unchanged, since the first and
                ' last branches do the same.
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.AuthType
                ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                    .AuthType = "Device"
                Else
                    .AuthType = source.AuthMode.AuthType
                End If
                ' The list, assigned-user, public-user and box-admin flags are copied regardless
                ' of the auth type chosen above.
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                'ServerSetting Start
                With .ServerSetting
                    ' The server type and domain names are copied as strings, and the default
                    ' domain is not compared with the domain list built below.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The list is replaced by a new one on each call, so entries already in dest
                    ' are dropped; an empty source list leaves it empty.
                    .ActiveDirectoryDomainInfoList = New DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' Each V74 entry is passed through ConvertList in order, so index i in the
                    ' source becomes index i in the result.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next
                    'FunctionLimit Start
                    With .FunctionLimit
                        ' These boolean copies are provisional: the flags for print, print-send,
                        ' copy, scan and fax-send are overwritten just below from the string
                        ' fields.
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
                        'v55で追加した部分
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Each string field decides its flag: only "Off" gives False, and any
                            ' other value, such as "BlackOnly", an empty string or Nothing, gives
                            ' True. This block must stay after the plain copies, or those would
                            ' win.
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
                            'V55終わり
                        End With
                    End With
                    'FunctionLimit End
                End With
                'ServerSetting End
            End With
            'AuthMode End
            'TrackMode Start
            With .TrackMode
                ' The source type is copied first and then checked on dest, so only UserSelect is
                ' rewritten: to OnWithUserAuthentication when IsNeedTrack is True, and to None
                ' otherwise; other types pass through.
                .TrackType = source.TrackMode.TrackType
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack = True Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With
            'TrackMode End
            'PublicUserSetting Start
            With .PublicUserSetting
                ' The public user's identity, password and track fields are copied verbatim, with
                ' no check of their values.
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
                'Print and Send Start
                With .TotalPrint
                    ' Print limits are copied separately for total, black-and-white and color, and
                    ' none is derived from another.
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
                'Print and Send End
                'FunctionLimit Start
                With .FunctionLimit

                    'v55で追加
                    .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                    ' Here the V55 side holds the string forms, so the print, scan, print-send,
                    ' copy and fax-send limits pass across unchanged rather than being turned into
                    ' booleans as in ServerSetting.
                    .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                    .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                    .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                    .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend

                    ' The remaining limits are booleans on both sides and are copied as they are.
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                End With
                'FunctionLimit End
            End With
            'PublicUserSetting End

        End With

        ' The same object is both returned and left in dest.
        Return dest

    End Function

    Public Shared Function ConvertList(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                As DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Builds a fresh V55 entry from Index, Entry and ActiveDirectoryDomain only, so each call
        ' yields a new object and the source entry is only read.
        Return New DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo With
        {
            .Index = source.Index,
            .Entry = source.Entry,
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            }

    End Function

End Class
End Namespace
