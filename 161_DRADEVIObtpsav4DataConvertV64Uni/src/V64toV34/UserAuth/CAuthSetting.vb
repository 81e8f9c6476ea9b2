' Converts V64 user-authentication settings into the V34 form. ConvertItem copies the common,
' authentication, tracking and public-user sections and translates values V34 cannot hold: it
' remaps two AuthType values, resolves a UserSelect track type from the caller's flag, and folds
' the V64 string function limits (Off, BlackOnly, All) into V34 booleans. ConvertList converts one
' Active Directory domain entry and is called once per entry while the domain list is rebuilt.
' Several fields are copied first and then overwritten by derived values, so the order of steps
' inside ConvertItem matters.
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth

Namespace V64toV34.UserAuth
Public Class CAuthSetting

#Region "AuthSettingをV34以下向けに変換するためのfunction"
    Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CAuthSetting, _
                            ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting, _
                            ByVal IsNeedTrack As Boolean) As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting
        Dim serverSettingIndex As Integer = 0
        ' A passed-in dest is filled in place and returned; fields not touched below keep whatever
        ' the caller's object held.
        If dest Is Nothing Then dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting
        With dest
            'CommonMode
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            '認証モード設定
            With .AuthMode
                'AuthType
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    'DeviceAndServer
                    '特殊処理。旧bizhub Pressにはこの設定がなく
                    '、コンテクストメニューからAuthentication　Settingを設定時には
                    '目に見えてない形でDeviceAndServerに設定されている。
                    .AuthType = source.AuthMode.DefaultAuthType
                ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                    '特殊処理。V40以降は「DeviceAndExtServer」という値になったがVer34では「Device」となっている。
                    .AuthType = "Device"
                Else
                    '通常処理
                    .AuthType = source.AuthMode.AuthType
                End If
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                'ServerSetting
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The domain list is always replaced by a new list, so entries from a reused
                    ' dest are dropped. An empty source list leaves it empty, because the loop
                    ' runs from 0 to Count - 1.
                    .ActiveDirectoryDomainInfoList = New Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For serverSettingIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        ' Each entry goes through ConvertList, which builds a fresh V34 item, so
                        ' order and count follow the source.
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(serverSettingIndex)))
                    Next
                    With .FunctionLimit
                        ' These boolean copies are provisional. Print, Scan, PrintSend, Copy and
                        ' FaxSend are replaced just below from the string fields, while Box,
                        ' ScanToUsb and AddressManualInput keep the copied value.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Only the exact string Off disables a function; any other value
                            ' enables it, so EnableCopy2 = BlackOnly gives IsEnableCopy = True.
                            ' The full dest path is needed because the inner With now refers to
                            ' the source.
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

            'Track Mode
            With .TrackMode
                ' The V64 track type is copied first and then checked on dest, so only UserSelect
                ' is rewritten and every other value passes through unchanged.
                .TrackType = source.TrackMode.TrackType
                If .TrackType = "UserSelect" Then
                    'bug5769 コード見直し中に、ユーザー選択型には古い対応を適用する方が自然だと気づいた。
                    If IsNeedTrack = True Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            'Public User Setting
            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType

                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                ' The password and its overwrite flag are copied as plain values with no change.
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID

                'Total Print
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With

                'Bw Print
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    ' IsPrint here, and in ColorPrint and ColorSend below, is overwritten later
                    ' from the function-limit strings; only the limit values copied in these
                    ' blocks are kept.
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit

                End With

                'ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit

                End With

                'ColorSend
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend

                End With

                'Function Limit
                With .FunctionLimit
                    ' As in the server setting, five of these booleans are replaced by the
                    ' string-derived values that follow, and the other three keep their copies.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    With source.PublicUserSetting.FunctionLimit
                        ' Same rule as for the server setting: Off disables the function, and
                        ' anything else enables it.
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
                        ' Colour and black-and-white print permission is derived from the print,
                        ' print-send and copy limits, with All taking priority over BlackOnly. For
                        ' example, Print2 = Off, PrintSend2 = BlackOnly, Copy2 = All gives both
                        ' True. Off, BlackOnly, Off gives colour False and black-and-white True,
                        ' and all Off gives both False.
                        If .EnablePrint2 = "All" OrElse _
                         .EnablePrintSend2 = "All" OrElse _
                         .EnableCopy2 = "All" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ElseIf .EnablePrint2 = "BlackOnly" OrElse _
                           .EnablePrintSend2 = "BlackOnly" OrElse _
                           .EnableCopy2 = "BlackOnly" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False

                        End If
                        ' Colour send stays allowed unless both scan and fax send are Off; for
                        ' example, Scan2 = Off with FaxSend2 = BlackOnly still gives IsSend =
                        ' True.
                        If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If
                    End With
                End With
            End With
        End With

        Return dest
    End Function


    ''' <summary>
    ''' Copies the index, entry and domain name of one Active Directory domain into a new V34
    ''' object; the source's fields are read directly, so a non-null source is expected.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim result As New Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With result
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return result
    End Function
#End Region

End Class
End Namespace
