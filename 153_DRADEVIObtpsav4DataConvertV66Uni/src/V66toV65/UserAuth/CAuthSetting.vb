' Converts a V66 authentication setting into its V65 form. ConvertItem walks the common mode, the
' authentication mode with its server settings, the track mode and the public-user setting in
' turn. It copies most fields directly and rewrites a few: the DeviceAndExtServer auth type, the
' UserSelect track type, and five server function-limit flags that are recomputed from string
' properties. ConvertList converts one Active Directory domain entry and is called once per entry
' of the domain list. IsNeedTrack affects only the track type.
Namespace V66toV65.UserAuth
    ''' <summary>
    ''' CAuth
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' 項目に対する同期的変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV65.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) _
                                           As DataObjectV65.Device.UserAuth.CAuthSetting

            ' Reused as the index for the Active Directory domain loop further down.
            Dim tmpListLoop As Integer = 0

            ' dest is ByRef, so a created object reaches a caller's variable as well as the return
            ' value; when a caller passes the literal Nothing, as CConvertDevice.DataDatatoV65
            ' does, only the return value carries it. The source and every nested object read from
            ' it must be non-null, since none are checked.
            If dest Is Nothing Then
                dest = New DataObjectV65.Device.UserAuth.CAuthSetting
            End If

            With dest

                ' CommonMode
                ' 基本情報
                With .CommonMode
                    ' The common-mode values, including the no-authentication print and pull-scan
                    ' switches, are copied without change.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                ' AuthMode
                ' 基本情報
                With .AuthMode

                    '本体設定"DeviceAndServer"に対する特別処理
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.AuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        ' DeviceAndExtServer is written as Device; DeviceAndServer and every other
                        ' value, including Nothing, pass through unchanged.
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    ' サーバー正規処理
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' ActiveDirectoryDomainInfoListの処理
                        .ActiveDirectoryDomainInfoList = New DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The destination list is replaced by a new one before the loop, so
                        ' entries never accumulate across calls; source entries are converted in
                        ' order, and an empty source list gives an empty V65 list.
                        For tmpListLoop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(tmpListLoop)))
                        Next

                        With .FunctionLimit
                            ' The first five flags copied here are overwritten by the block below,
                            ' so only the later nine values keep what is copied at this point.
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

                            ' React#334 Printを本体へ書き込んでいない隠しプロパティを書き込む処理
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Inside this With, the implicit target is the source limit, so
                                ' the destination is written through the full dest path. Only the
                                ' exact string Off gives False; any other value, or Nothing, gives
                                ' True. For example, EnablePrint2 = BlackOnly sets IsEnablePrint
                                ' to True whatever was copied into it above.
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

                ' TrackMode
                With .TrackMode
                    ' The type is copied first and then checked on the destination, so only
                    ' UserSelect is rewritten and every other type passes through.
                    .TrackType = source.TrackMode.TrackType
                    ' ユーザー選択の場合、設定に応じてTrackTypeを選択
                    If .TrackType = "UserSelect" Then
                        ' For example, with IsNeedTrack True a source of UserSelect becomes
                        ' OnWithUserAuthentication, and with it False the result is None.
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If

                    End If
                End With

                'パブリックユーザの登録
                With .PublicUserSetting
                    ' The public user's identity, password and track assignment are copied field
                    ' by field without checks, so V65 receives the same values the V66 source
                    ' holds.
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

                    '個別設定
                    With .TotalPrint
                        ' Limit values are copied as they are, with no range check, together with
                        ' their on/off switches.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn             'BW印刷の制限 - ON / OFF
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint             'BW印刷の印刷設定 - 印刷を許可する / しない
                        .Limit = source.PublicUserSetting.BwPrint.Limit         'BW印刷の上限
                    End With

                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn          'Color印刷の制限 - ON / OFF
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint              'Color印刷の印刷設定 - 印刷を許可する / しない
                        .Limit = source.PublicUserSetting.ColorPrint.Limit          'Color印刷の上限
                    End With

                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend             'カラー送信 - 使用可能/使用不可能(OFF)
                    End With

                    ' 機能制限情報
                    With .FunctionLimit
                        ' These five string limits, and the flags after them, come from the public
                        ' user's own limits.
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend

                        ' The nine remaining values here map by name with no rewriting, unlike the
                        ' server function limit above, where five flags are recomputed from
                        ' strings.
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

            Return dest

        End Function

        ''' <summary>
        ''' Listの各項目を指定の通り変換する
        ''' </summary>
        ''' <param name="source">元情報</param>
        ''' <returns>変換後のデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                          As bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' A new V65 entry is built on every call; Index, Entry and the domain name are the
            ' only values carried over, and source must be non-null.
            Dim dest As New bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

    End Class


End Namespace
