' Copies a device's user-authentication settings from the V512s data objects into V74 ones.
' ConvertItem walks the common mode, the authentication mode with its server settings, the track
' mode and the public-user settings, and writes each nested value into the objects dest already
' holds. V74 also carries string-valued function limits such as EnablePrint2, which ConvertItem
' derives from the old Boolean limits. For the public user these values are further graded by the
' color and black-and-white print and send permissions. ConvertList converts a single Active
' Directory domain entry and is called once per entry while the server settings are copied.
Namespace V512stoV74.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' A Nothing dest is replaced by a new V74 setting through the ByRef parameter and
        ''' returned, while a given dest is updated in place and keeps values outside the copied
        ''' members. None of the nested objects such as CommonMode, AuthMode, ServerSetting,
        ''' FunctionLimit, TrackMode, PublicUserSetting or the counters is created here, so dest
        ''' must already hold them.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV74.Device.UserAuth.CAuthSetting) As DataObjectV74.Device.UserAuth.CAuthSetting

            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.CAuthSetting
            End If
            With dest
                '//-BASIC-//
                '共通設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '認証機能
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    'サーバー設定
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType

                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext

                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is rebuilt from scratch rather than merged, so an
                        ' existing dest loses its old entries. Entries keep source order, and an
                        ' empty source list leaves an empty list.
                        .ActiveDirectoryDomainInfoList = New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        Dim index As Integer = 0
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(index)))
                        Next

                        ' The server-level Boolean limits are copied first, and the string limits
                        ' below are derived from the same source flags.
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

                            '.Reserve1 未使用(常にFalse)
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            '印刷設定については旧バージョンのデータと合わない
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                        End With
                    End With
                End With

                'トラック
                .TrackMode.TrackType = source.TrackMode.TrackType

                'PublicUser
                With .PublicUserSetting
                    ' The public user's identity, credentials and track assignment are copied
                    ' directly, including the password and its overwrite flag.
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
                    '使用台数
                    With .TotalPrint
                        ' Each counter block copies its limit and limit switch. The
                        ' black-and-white and color blocks also copy IsPrint, which the string
                        ' derivation below reads from the source.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        '.Reserve1 未使用(常にFalse)
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                        '.Reserve1 未使用(常にFalse)
                    End With
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                        '.Reserve1 未使用(常にFalse)
                    End With

                    ' Only IsSend is copied for color send, and the scan and fax derivation below
                    ' depends on it.
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    'カラーページ数, モノクロページ数
                    '.ColorCounterValue.PrintColorTemp　未使用VAL 'QE-081
                    '.BwCounterValue.PrintColorTemp　未使用VAL 'QE-081
                    '.MaxLoginAttempt 未使用PRM
                    '.LockTimeoutMin 未使用PRM
                    '.IsLocked 未使用PRM
                    '.FailureCount 未使用PRM

                    '機能ごとの使用可否設定(旧フォーマットでPublicUser指定の場合)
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

                        '.Reserve1 未使用(常にFalse)

                        '2.0を自動変換
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-send uses the same ladder as print and reads the ColorPrint and
                        ' BwPrint print permissions, not a send permission.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan is graded by ColorSend instead: allowed with color send gives All,
                        ' allowed without it gives BlackOnly, and disallowed gives Off.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then

                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy reuses the print ladder, checking ColorPrint first and then
                        ' BwPrint.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnableCopy2 = "BlackOnly"
                            End If

                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send mirrors scan and grades by ColorSend, so IsEnableFaxSend True
                        ' with ColorSend.IsSend False yields BlackOnly.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then

                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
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

            Return dest

        End Function

        ''' <summary>
        ''' Each call returns a new V74 entry with the index, entry and domain name copied, so the
        ''' rebuilt list holds no entry objects from the source.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim oReturn As New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With oReturn
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return oReturn

        End Function


    End Class
End Namespace
