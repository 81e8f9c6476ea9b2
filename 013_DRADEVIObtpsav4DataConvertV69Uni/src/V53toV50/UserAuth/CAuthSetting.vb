' Converts a V53 user-authentication setting into its V50 form. ConvertItem fills a V50 object,
' created when Nothing, section by section: common mode, auth mode with its server settings and
' function limits, track mode, and the public user. ConvertList converts single Active Directory
' domain entries for the server-setting list. A few values are translated rather than copied: the
' "DeviceAndExtServer" auth type, five server-side limits taken from "Off" strings, and the
' "UserSelect" track type, which IsNeedTrack resolves. Everything else is copied field by field.
#Region " Imports "

Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V53toV50.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
#End Region

Namespace V53toV50.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' 個別のプロパティ変換
    ''' </summary>
    ''' <param name="source">v53のauthsetting </param>
    ''' <param name="dest">変換後の内容</param>
    ''' <returns>v50のauthsetting </returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As V53.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As V50.Device.UserAuth.CAuthSetting, _
                                       ByVal IsNeedTrack As Boolean) As V50.Device.UserAuth.CAuthSetting
        '毎回生成なのでそこは従う。それ以外は初期値のまま
        If dest Is Nothing Then dest = New V50.Device.UserAuth.CAuthSetting
        ' Nested objects such as CommonMode, AuthMode and PublicUserSetting are filled in place
        ' rather than replaced, so any member not assigned below keeps the value dest already had.
        With dest
            ''CommonMode
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            ''AuthMode 
            With .AuthMode
                ' The first and last branches both copy the value unchanged; only
                ' "DeviceAndExtServer" is rewritten, and it is stored as "Device".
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

                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' A fresh list replaces any domains dest held, then each V53 entry is
                    ' converted by ConvertList and appended in the same order; the source list's
                    ' Count is read, so it must not be Nothing.
                    .ActiveDirectoryDomainInfoList = New V50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For index As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(index)))
                    Next

                    '2012023追加
                    With .FunctionLimit
                        ' The twelve limits are copied first, and five of them are then
                        ' overwritten by the string-based block below; this order must stay, or
                        ' the boolean copies would override the strings.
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
                    End With
                    '2012024追加
                    With source.AuthMode.ServerSetting.FunctionLimit
                        ' Inside this With the implicit target is the V53 limit, so the V50 limit
                        ' is reached through dest. Exactly "Off" gives False and any other value
                        ' gives True, an empty or Nothing string included. For example,
                        ' IsEnablePrint True with EnablePrint2 "Off" ends as False, and
                        ' IsEnablePrint False with EnablePrint2 "On" ends as True.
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

            ''TrackMode
            With .TrackMode
                ' The track type is copied first and then read back from dest, so the check below
                ' sees the source value.
                .TrackType = source.TrackMode.TrackType

                '選択ありの時
                If .TrackType = "UserSelect" Then
                    ' IsNeedTrack comes from the caller (CConvertDevice passes
                    ' BulkFunctionConvertUserSelect): True turns "UserSelect" into
                    ' "OnWithUserAuthentication" and False into "None"; other track types pass
                    ' through unchanged.
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            ''Public User
            With .PublicUserSetting
                ' Public-user identity, track assignment and icon are copied as-is, including the
                ' password text and its overwrite flag.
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

                With .TotalPrint
                    ' Total, black-and-white and colour print limits are copied with their on/off
                    ' flags and counts unchanged; no limit value is checked or clamped.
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

                ' Unlike the server-side function limits above, nothing in this block is
                ' translated: print, scan, send, copy and fax limits are copied directly, with no
                ' "Off" mapping.
                With .FunctionLimit
                    ' All limits for the public user come from PublicUserSetting.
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
        ' The returned instance is the one dest, and so the caller's variable, now refers to.
        Return dest
    End Function

    ''' <summary>
    ''' domain情報の変換(リストの時)
    ''' </summary>
    ''' <param name="source">v53domaininfo</param>
    ''' <returns>v50のdomaininfo</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As V53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Each call creates a new V50 entry and copies index, entry and domain name into it, so
        ' the result is a separate object from the V53 source.
        Dim result As New V50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        With result
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return result
    End Function
End Class
End Namespace
