' Converts V67 authentication settings into the V55 model. ConvertItem copies common mode, the
' authentication mode with its server setting and function limits, track mode and public user
' settings field by field. Along the way it adjusts the values the V55 side handles differently: a
' "DeviceAndExtServer" auth type, five print, send, copy, scan and fax flags taken from V67 string
' fields, and a "UserSelect" track type resolved by the caller's flag. ConvertList copies each
' Active Directory domain entry for it.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter

Namespace V67toV55.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Fills dest in place and also returns it; when dest is Nothing, a new setting is created
        ''' and, being ByRef, written back to the caller's variable. Every nested section of source
        ''' is read without a null check, including CommonMode, AuthMode, its ServerSetting, domain
        ''' list and FunctionLimit, TrackMode and PublicUserSetting with its parts, so all must be
        ''' present. Dest's sub-objects are written in place rather than created here.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV55.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV55.Device.UserAuth.CAuthSetting
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.UserAuth.CAuthSetting
            End If
            With dest
                ' 共通モード設定
                With .CommonMode
                    ' Common mode settings need no translation between the two models and are
                    ' copied one to one.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                ' 認証モード設定
                With .AuthMode
                    ' 認証サーバー設定
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.AuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    ' After the auth type, the remaining auth mode switches are copied unchanged.
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    With .ServerSetting
                        ' Server identity values are copied unchanged; the domain info list is
                        ' rebuilt below instead of sharing the source list object.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' A new list replaces whatever dest held, so passing an existing dest
                        ' never piles entries onto old ones; an empty source list leaves it empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For iCount As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Entries keep source order, and each one is a separate V55 object
                            ' built by ConvertList.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(iCount)))
                        Next

                        ' 機能制限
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
                            ' The V67 string fields below decide the final value of five of the
                            ' flags copied above, overwriting them: "Off" gives False, and any
                            ' other text gives True.
                            Dim sourceFunctionLimit As DataObjectV67.Device.UserAuth.Parameter.CFunctionLimit = source.AuthMode.ServerSetting.FunctionLimit
                            ' A Nothing string compares as empty in VB, not equal to "Off", so it
                            ' yields True. For example, EnablePrint2 "BlackOnly" sets
                            ' IsEnablePrint True even when the V67 IsEnablePrint was False.
                            If sourceFunctionLimit.EnablePrint2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            If sourceFunctionLimit.EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            If sourceFunctionLimit.EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            If sourceFunctionLimit.EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If
                            If sourceFunctionLimit.EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If
                        End With
                    End With
                End With
                ' Track認証モード
                With .TrackMode
                    ' The type is copied first, and only "UserSelect" is then rewritten; other
                    ' values, such as "None", pass through.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        ' IsNeedTrack comes from the caller; in CConvertDevice it is the app
                        ' option BulkFunctionConvertUserSelect, so True maps to
                        ' "OnWithUserAuthentication" and False to "None".
                        If IsNeedTrack = True Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                ' パブリックユーザー認証設定設定
                With .PublicUserSetting

                    ' Public user fields, including the password and its overwrite flag, are
                    ' copied verbatim with no mapping.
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
                    ' トータルプリント
                    With .TotalPrint
                        ' Limit values are copied as is, with no range check or adjustment for the
                        ' V55 model.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    ' モノクロプリント
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    ' カラープリント
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    ' カラー送信
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    ' 機能制限
                    With .FunctionLimit
                        ' Unlike the server function limit, the public user's print, scan, send,
                        ' copy and fax limits are copied directly as V55 Enable values, with no
                        ' "Off" mapping, alongside the boolean IsEnable flags.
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
            ' This is the same object now held by dest, so callers can use either the return value
            ' or the ByRef argument.
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V55 domain entry from the source's index, entry and domain name; source
        ''' must be non-null.
        ''' </summary>
        Public Shared Function ConvertList(
                                            ByVal source As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
                                            ) As DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim retItem As New DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With retItem
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return retItem
        End Function

    End Class
End Namespace
