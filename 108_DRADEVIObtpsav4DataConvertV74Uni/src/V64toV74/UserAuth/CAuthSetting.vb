' Converts a device's user-authentication settings from the V64 model to the V74 model.
' ConvertItem fills a caller-supplied or new V74 setting section by section: common mode,
' authentication mode with its server setting and function limits, track mode, and the public
' user. It calls ConvertList once per Active Directory domain entry. Most fields are copied
' unchanged, but three places rewrite values: a DeviceAndServer auth type, the five server
' function limits driven by string fields, and a UserSelect track type whose result depends on
' IsNeedTrack.
Namespace V64toV74.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest in place when one is passed, or a new object when dest is Nothing, and
        ''' returns that same reference; every nested source section is read directly, so all of
        ''' them must be non-null.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.UserAuth.CAuthSetting,
                                           ByRef dest As DataObjectV74.Device.UserAuth.CAuthSetting,
                                           ByVal IsNeedTrack As Boolean) As DataObjectV74.Device.UserAuth.CAuthSetting
            ' Loop index for the Active Directory domain list below.
            Dim intCount As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.CAuthSetting
            End If
            With dest
                '認証機能共通設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                '認証設定
                With .AuthMode
                    '認証方式
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        ' Reached only when the source type is exactly DeviceAndServer, in which
                        ' case the source's DefaultAuthType is stored instead; any other type
                        ' takes the Else branch and is copied as it is.
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    '認証サーバー設定
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The target's domain list is replaced by a new one, so entries already in
                        ' a passed-in target are discarded; each source entry is converted in
                        ' order, for example three source entries become three new V74 entries at
                        ' indexes 0 to 2.
                        .ActiveDirectoryDomainInfoList = New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount)))
                        Next
                        ' All of these Boolean flags are first copied as they are, and five of
                        ' them are then overwritten by the string tests below.
                        With .FunctionLimit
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
                            ' The inner With switches the implicit target to the source, which is
                            ' why the assignments below name dest in full.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Only the exact string Off turns a flag off; any other value
                                ' turns it on, including Nothing, which VB compares as an empty
                                ' string. So for Print, PrintSend, Copy, Scan and FaxSend, the
                                ' string fields, not the Boolean copies above, set the final
                                ' value.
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

                '部門管理機能設定
                ' 190521_GPC2-1560
                With .TrackMode
                    ' The source type is copied first and then tested on the target, so only a
                    ' UserSelect value is rewritten and every other type passes through unchanged.
                    .TrackType = source.TrackMode.TrackType
                    ' 部門管理機能ユーザー選択設定時
                    If .TrackType = "UserSelect" Then
                        ' A true IsNeedTrack maps UserSelect to OnWithUserAuthentication and a
                        ' false one maps it to None, so the V74 setting never ends with
                        ' UserSelect.
                        If IsNeedTrack Then ' 帳票設定が部門管理（機能制限なし）でない
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                'パブリックユーザー設定
                With .PublicUserSetting
                    ' The public user fields, password included, are copied unchanged into the
                    ' target's existing PublicUserSetting object.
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

                    '印刷上限設定
                    With .TotalPrint
                        ' Limits and their on flags are copied as they are; no value is clamped or
                        ' checked here.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    '白黒印刷設定
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'カラー印刷設定
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'カラー送信設定
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                    '機能制限設定
                    With .FunctionLimit
                        ' Unlike the server function limits, the public user's Enable values are
                        ' copied directly with no Off test, so their V64 values reach V74
                        ' unchanged.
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
            Return dest
        End Function

        ''' <summary>
        ''' Makes a new V74 domain entry from one V64 entry by copying its index, entry and domain
        ''' name; the caller adds it to the list in source order.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

    End Class
End Namespace
