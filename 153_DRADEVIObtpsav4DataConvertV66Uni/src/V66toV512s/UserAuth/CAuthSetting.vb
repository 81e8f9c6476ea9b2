' Converts a V66 user-authentication setting into the V512s one. ConvertItem walks the common
' mode, the auth mode with its server settings, the track mode and the public user settings. It
' copies most fields directly and reshapes a few: two auth types are collapsed, a user-select
' track type is resolved by the caller's flag, and the function limits and print and send
' permissions are rebuilt from the V66 string-valued limit fields. ConvertList converts one Active
' Directory domain entry and is called once for each entry of the server setting's domain list.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV512s.UserAuth

Namespace V66toV512s.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' IsNeedTrack only matters when the source track type is UserSelect. The nested
        ''' sub-objects of dest, such as CommonMode, AuthMode, TrackMode, PublicUserSetting and
        ''' their children, are written in place, so they must already exist on dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.UserAuth.CAuthSetting,
                                           ByRef dest As DataObjectV512s.Device.UserAuth.CAuthSetting,
                                           ByVal IsNeedTrack As Boolean) As DataObjectV512s.Device.UserAuth.CAuthSetting
            Dim nInd As Integer = 0
            ' CConvertDevice calls this with Nothing, so on that path a new setting is created and
            ' returned.
            If dest Is Nothing Then
                dest = New DataObjectV512s.Device.UserAuth.CAuthSetting
            End If

            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode

                    ' DeviceAndServer is replaced by the source's DefaultAuthType, and
                    ' DeviceAndExtServer becomes Device; any other type passes through. For
                    ' example, DeviceAndServer with DefaultAuthType "Device" gives "Device".
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    ' The remaining auth-mode flags and the server connection fields are copied
                    ' unchanged, whatever AuthType became above.
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    'Auth 20131007 START------------
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is replaced by a new list, so entries already in dest
                        ' are dropped. Source entries are appended in order, with one ConvertList
                        ' call each.
                        .ActiveDirectoryDomainInfoList = New DataObjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For nInd = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(nInd)))
                        Next

                        With .FunctionLimit
                            ' Five of these flags (print, scan, print-send, copy and fax-send) are
                            ' overwritten just below from the string fields. Only the other seven
                            ' keep the values copied here.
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
                            ' Inside this With, the dot refers to the source limits, which is why
                            ' dest is reached through its full path. A string field equal to "Off"
                            ' turns its flag off, and any other value turns it on. For example,
                            ' EnableCopy2 = "BlackOnly" gives IsEnableCopy = True.
                            With source.AuthMode.ServerSetting.FunctionLimit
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
                    'Auth 20131007 END------------
                End With

                With .TrackMode
                    ' A UserSelect track type is not carried over. It becomes
                    ' OnWithUserAuthentication when IsNeedTrack is True and None otherwise; all
                    ' other types are copied as they are.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        '20130911 [bug_#11208] 一括切替え時、FMASが"ユーザー選択オン"にならない START
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                        '20130911 [bug_#11208] 一括切替え時、FMASが"ユーザー選択オン"にならない END
                    End If
                End With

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
                    ' The limit values and on/off flags copied in these blocks are only a starting
                    ' point. IsPrint and IsSend are replaced further down from the function-limit
                    ' strings, while Limit and IsLimitOn keep the copied values.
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
                    'Auth 20131007 START-------------
                    With .FunctionLimit
                        ' As with the server limits, the five flags that also exist as strings are
                        ' overwritten below. Only the box, manual address input, USB scan, auth
                        ' device, mobile print, USB read and web browser flags keep these copied
                        ' values.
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
                        ' Here too the dot refers to the source limits, so dest is addressed by
                        ' its full path.
                        With source.PublicUserSetting.FunctionLimit

                            If .EnablePrint2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            If .EnablePrintSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            If .EnableCopy2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            If .EnableScan2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                            End If
                            If .EnableFaxSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                            End If
                            ' Print permission is decided from the print, print-send and copy
                            ' strings together, checked in order. Any "All" allows both colour and
                            ' black; otherwise any "BlackOnly" allows black only; otherwise both
                            ' are denied. For example, EnablePrint2 = "BlackOnly" with EnableCopy2
                            ' = "All" gives both True, because the All test runs first. The scan
                            ' and fax strings play no part, and the IsPrint values copied earlier
                            ' are discarded.
                            If .EnablePrint2 = "All" OrElse
                                .EnablePrintSend2 = "All" OrElse
                                .EnableCopy2 = "All" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf .EnablePrint2 = "BlackOnly" OrElse
                                .EnablePrintSend2 = "BlackOnly" OrElse
                                .EnableCopy2 = "BlackOnly" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            ' Colour sending is denied only when both the scan and fax-send
                            ' strings are "Off". EnableScan2 = "Off" with any other EnableFaxSend2
                            ' still leaves IsSend True, replacing the value copied above.
                            If .EnableScan2 = "Off" AndAlso
                                .EnableFaxSend2 = "Off" Then
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If
                        End With
                    End With
                    'Auth 20131007 END-------------
                End With
            End With

            ' The returned object is the same one left in the ByRef dest.
            Return dest
        End Function
        'Auth 20131007 START-------------
        Public Shared Function ConvertList(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                                 As DataObjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Each call builds a new entry. Index is copied rather than renumbered, so the V512s
            ' list keeps the source indexes even though ConvertItem appends entries in list order.
            Dim ActiveDirectoryDomainInfo As New DataObjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With ActiveDirectoryDomainInfo
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return ActiveDirectoryDomainInfo
        End Function
        'Auth 20131007 END-------------
    End Class


End Namespace
