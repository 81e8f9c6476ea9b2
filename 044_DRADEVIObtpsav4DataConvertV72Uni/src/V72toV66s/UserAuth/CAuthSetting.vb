' Converts a V72 user authentication setting into the V66s form. ConvertItem walks the source
' block by block: common mode flags, authentication mode with its server settings and function
' limits, track mode, and the public user profile. Most values are copied unchanged. The
' exceptions are a remapped authentication type, server function limits recomputed from V72 string
' switches, and a "UserSelect" track type resolved from the caller's flag. ConvertList turns each
' Active Directory domain entry into a new V66s entry, and no nested source object is
' null-checked.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Namespace V72toV66s.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV66s.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV66s.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            ' dest is ByRef. When the caller passes Nothing, a new setting is created and written
            ' back to the caller's variable; otherwise the existing object is filled in place.
            If dest Is Nothing Then
                dest = New DataObjectV66s.Device.UserAuth.CAuthSetting()
            End If
            With dest


                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    'MFPCheck
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    ' Only "DeviceAndExtServer" is changed, to "Device". "DeviceAndServer" and
                    ' every other value are copied as-is; for example, "Device" stays "Device".
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.AuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    'サーバー
                    With .ServerSetting
                        ' The server type and the Active Directory, NTLM and NDS naming fields are
                        ' copied unchanged, whatever authentication type was chosen above.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is replaced by a new one, so entries already in dest are
                        ' dropped. An empty source list yields an empty list, while a missing
                        ' source list makes the Count call below throw.
                        .ActiveDirectoryDomainInfoList = New BT.PSA.V4.DataObjectV66s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Index i of the result comes from index i of the source, which preserves
                        ' order. Each entry is a fresh object from ConvertList.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                        Next

                        ' The boolean copies below for print, print-send, copy, scan and fax-send
                        ' do not last. The block after them overwrites those five from the V72
                        ' string switches, so only the remaining flags keep the copied value.
                        With .FunctionLimit
                            'Print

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

                            ' Inside this With the implicit target is the source limits, so
                            ' destination fields are written through the full dest path. Any value
                            ' other than exactly "Off" enables the function: EnablePrint2 = "On"
                            ' gives IsEnablePrint = True, and "Off" gives False. This block must
                            ' stay after the plain copies above, or they would overwrite its
                            ' results.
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
                End With


                '<-----2018/1/26再修正
                'トラック
                With .TrackMode
                    ' The type is copied first and then tested on the destination, so only a
                    ' copied "UserSelect" triggers the resolution below. Every other track type
                    ' passes through unchanged.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        '変換ツールから呼び出された場合にかかわらず、
                        '機能フリーに依存（true/false）するのはファンクションに対してのみである。
                        'オプション「ユーザー設定に依存」選択時、ファンクションがtrue(全てfalse)かつトラックがある場合のみトラックはonWithUserAuthenticationとなる。
                        'その他オプションの場合はほぼfalse のみn/a があり得る

                        If IsNeedTrack = True Then '機能フリーがtrue
                            ' IsNeedTrack comes from the caller; from CConvertDevice it is the
                            ' BulkFunctionConvertUserSelect option. With that option on,
                            ' "UserSelect" becomes "OnWithUserAuthentication"; with it off, it
                            ' becomes "None".
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                '<----------------------
                With .PublicUserSetting
                    '公開ユーザー
                    .AuthNo = source.PublicUserSetting.AuthNo
                    ' The public user's identity, password with its overwrite flag, track link and
                    ' icon are copied unchanged, with no validation.
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID
                    ' Each print limit block copies its limit value and on/off switch as-is. No
                    ' limit is clamped or checked against the others, so a color limit larger than
                    ' the total limit is kept.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'カラー印刷
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'カラー送信
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    'ファンクション
                    With .FunctionLimit
                        ' All limits for the public user come from its own FunctionLimit.
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        ' These values are copied directly, without the "Off" test applied to the
                        ' server function limits above.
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
            ' The same object is returned and, through ByRef, left in the caller's variable, so
            ' callers can use either one.
            Return dest

        End Function

        ''' <summary>
        ''' ActiveDirectoryドメイン情報変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV66s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Builds a new entry on every call, so the result never shares an object with the
            ' previous list in dest. Index, Entry and the domain name are copied unchanged.
            Dim dest As New DataObjectV66s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

    End Class
End Namespace
