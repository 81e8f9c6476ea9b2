' Copies V54 authentication and department-management settings into the V61 model, changing a few
' values on the way. ConvertItem fills the V61 common mode, authentication mode and track mode,
' plus the public-user settings. The authentication mode includes the server settings, the Active
' Directory domain list and the function limits, and ConvertList is called once per domain entry.
' Three kinds of value are changed rather than copied: a "DeviceAndServer" auth type is swapped
' for the default type, five server function-limit flags are taken from V54 text settings, and a
' "UserSelect" track type is resolved through IsNeedTrack.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54
Imports V61 = DRADEVIO.bt.psa.v4.DataObjectV61

Namespace V54toV61.UserAuth
    Public Class CAuthSetting

        'Source→Destにデータをコピーします
        Public Shared Function ConvertItem(ByVal source As V54.Device.UserAuth.CAuthSetting, ByRef dest As V61.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As V61.Device.UserAuth.CAuthSetting

            ' source and all its nested settings must be non-Nothing, because each is read without
            ' a check. dest is filled through the nested objects it already holds, and is created
            ' only when Nothing is passed. The same object is returned, and callers passing a
            ' literal Nothing rely on that return value.
            Dim li As Integer = 0

            If dest Is Nothing Then
                dest = New V61.Device.UserAuth.CAuthSetting
            End If

            With dest
                '認証・部門管理-共通設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                '認証・部門管理-認証設定
                With .AuthMode
                    '↓+117('11.25)to '11.30.
                    'UserSelectはStorageにないのでデフォルト設定（DeviceAndServer）に差し替える。
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        ' Only the exact text "DeviceAndServer" is swapped, and it takes the V54
                        ' DefaultAuthType. Any other auth type is copied unchanged by the Else
                        ' branch.
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    '↑+117('11.25)to '11.30.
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
                        ' A new list is assigned here, so any domain entries already in dest are
                        ' dropped. The loop then adds one converted entry per source entry in
                        ' index order, and an empty source list leaves it empty.
                        .ActiveDirectoryDomainInfoList = New  _
                            v4.DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        '↓2010/10/28(None無限ループの防止)
                        For li = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add _
                            (ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(li)))
                        Next
                        '↑2010/10/28(None無限ループの防止)
                        With .FunctionLimit
                            ' These twelve flags are copied as Booleans first. Print, Scan,
                            ' PrintSend, Copy and FaxSend are then overwritten from the V54 text
                            ' settings below, so only the other seven keep the copied Boolean.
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

                            Dim src As V54.Device.UserAuth.Parameter.CFunctionLimit
                            src = source.AuthMode.ServerSetting.FunctionLimit
                            ' Only the exact text "Off" disables a function. Any other text
                            ' enables it, including an empty string or Nothing, since VB compares
                            ' Nothing as an empty string. For example, EnableCopy2 = "Off" gives
                            ' IsEnableCopy False even when the source IsEnableCopy was True.
                            ' dest.AuthMode.ServerSetting.FunctionLimit is the same object the
                            ' enclosing With block writes to.
                            If src.EnablePrint2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            If src.EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            If src.EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            If src.EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If
                            If src.EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                        End With

                    End With

                End With

                With .TrackMode
                    ' The V54 track type is copied first and then resolved. "UserSelect" becomes
                    ' "OnWithUserAuthentication" when IsNeedTrack is True and "None" otherwise,
                    ' and every other value passes through unchanged. IsNeedTrack is the
                    ' BulkFunctionConvertUserSelect option the device converter passes in.
                    .TrackType = source.TrackMode.TrackType
                    '↓+117('11.25)to '11.30.
                    'UserSelectはStorageにないので、使用するトラックが１つの場合は「トラックを使用する」、
                    'トラック無しなら設定なしにする。
                    If .TrackType = "UserSelect" Then
                        '「使用するトラック」が１つの場合は
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            'トラック無しの場合は
                            .TrackType = "None"
                        End If
                    End If
                    '↑+117('11.25)to '11.30.
                End With

                '公開ユーザ設定
                With .PublicUserSetting
                    ' Public-user fields, including the password, the overwrite flag, the print
                    ' limits and the function limits below, are copied unchanged. Unlike the
                    ' server function limits, no text-to-Boolean mapping is done here.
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
                    'トータル枚数
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    '白黒印刷量制限
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'カラー印刷量制限
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    'ユーザ機能制限
                    With .FunctionLimit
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

        ''' <summary>
        ''' Builds a new V61 domain entry from one V54 entry by copying Index, Entry and the domain
        ''' name, so the V61 list never shares objects with the source. source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim dest As New V61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

    End Class
End Namespace
