' Converts V63 user-authentication settings into V66 form. ConvertItem walks through the common
' mode, the auth mode with its server setting and function limits, the track mode and the public
' user setting. It copies most values unchanged and rewrites only three cases: a "DeviceAndServer"
' auth type, the five on/off server function limits given as strings, and a "UserSelect" track
' type. ConvertList converts one Active Directory domain entry and is called once per entry while
' ConvertItem rebuilds the domain list. The caller's IsNeedTrack flag is the only outside input
' that changes a converted value.
Namespace V63toV66.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef and is created when it is Nothing, so the caller's variable ends up
        ''' holding the filled object. source and all its nested parts must be non-null, because
        ''' each is read without a check.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV63.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV66.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) As DataObjectV66.Device.UserAuth.CAuthSetting

            ' Index serves only as the loop counter for the domain list below.
            Dim Index As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.UserAuth.CAuthSetting
            End If
            With dest
                '
                ' commonMode
                '
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                '
                ' authMode
                '
                With .AuthMode
                    'V63では"DeviceAndServer"があり得るため、Andがついているなら、DefaultAuthTypeを取る
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        ' Every other auth type, including an empty one, is copied as it stands.
                        ' Only the exact string "DeviceAndServer" is replaced by whatever
                        ' DefaultAuthType holds.
                        .AuthType = source.AuthMode.AuthType
                    End If
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    '
                    ' serverSetting
                    '
                    With .ServerSetting
                        ' The server type and domain values are copied as they stand.
                        ' DefaultActiveDirectoryDomain is taken over without being checked against
                        ' the rebuilt domain list.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The V66 list is replaced with a new one rather than appended to, so any
                        ' entries already on dest are dropped. The source entries are then
                        ' converted one by one in order, and an empty source list leaves the new
                        ' list empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For Index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(Index)))
                        Next

                        '
                        ' functionLimit
                        '
                        With .FunctionLimit
                            ' The copies for print, print-send, copy, scan and fax-send are
                            ' provisional, because the block that follows overwrites those five
                            ' from the string settings. If that block were moved above these
                            ' lines, the older flags would win. The remaining flags are final as
                            ' copied.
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
                            .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                            .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload

                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Only the exact value "Off" disables a function; any other value,
                                ' including Nothing or an empty string, enables it. So
                                ' IsEnablePrint True with EnablePrint2 "Off" ends as False, while
                                ' False with any other EnablePrint2 ends as True. The With target
                                ' here is the source, which is why dest is named in full.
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
                '
                ' trackMode
                '
                With .TrackMode
                    ' The source track type is copied first and then checked on dest. A
                    ' "UserSelect" value is replaced, and every other value stays as copied.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        ' V4.x単機の場合、Track認証は(None／Track認証)の二択だが、
                        ' 0:None，2:Track認証から選択する
                        If IsNeedTrack Then
                            ' When IsNeedTrack is True, a "UserSelect" track type becomes
                            ' "OnWithUserAuthentication"; when it is False, the type becomes
                            ' "None".
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                '
                ' publicUserSetting
                '
                With .PublicUserSetting
                    ' Every public user value is copied unchanged, including the password and the
                    ' overwrite flag. No auth or track type is rewritten here.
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

                    ' The total, black-and-white and colour print limits, and the colour send
                    ' flag, are copied one to one. No limit value is range-checked.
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

                    '
                    ' functionLimit
                    '
                    With .FunctionLimit
                        ' Unlike the server-side limits, the public user's function limits are
                        ' copied straight across, with no mapping of "Off".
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
                        .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                    End With

                End With

            End With

            ' Returns the same object left in dest, so the caller may use either one.
            Return dest

        End Function

        ''' <summary>
        ''' Returns a new V66 entry on every call, copying the index, entry and domain name as
        ''' given. source must be non-null.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim dest As New DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function


    End Class

End Namespace
