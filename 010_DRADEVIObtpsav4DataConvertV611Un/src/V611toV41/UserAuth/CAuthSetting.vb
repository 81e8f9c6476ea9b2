' Converts the V611 user authentication settings into the V41 structure. ConvertItem copies the
' common mode, the authentication mode with its server settings, the track mode and the public
' user settings into a caller-supplied or new object, and ConvertList copies each Active Directory
' domain entry. Where V41 has no matching value, the code remaps it. Combined device-and-server
' authentication types are reduced to a single type, FaxOnly manual address input becomes Off, and
' a UserSelect track type is resolved through IsNeedTrack. The per-function string settings are
' turned into the V41 boolean and color permissions.
Imports DradeVio.Bt.Psa.V4
Imports DradeVio.Bt.Psa.V4.DataObjectV611.Device.UserAuth

Namespace V611toV41.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' dest is ByRef, so a Nothing argument is replaced by a new object that the caller's variable
    ''' also receives. The nested setting objects of dest are filled in place, and only the domain
    ''' list is replaced.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV611.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV41.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV41.Device.UserAuth.CAuthSetting
        ' count is used only as the loop index over the domain list.
        Dim count As Integer = 0

        If dest Is Nothing Then
            dest = New DataObjectV41.Device.UserAuth.CAuthSetting
        End If

        With dest
            '共通設定
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            '認証モード
            With .AuthMode
                ' V41 has no combined authentication type. DeviceAndServer takes the source's
                ' DefaultAuthType instead, DeviceAndExtServer falls back to Device, and any other
                ' value is copied as is. For example, AuthType DeviceAndServer ends up as whatever
                ' DefaultAuthType holds.
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.DefaultAuthType
                ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                    .AuthType = "Device"
                Else
                    .AuthType = source.AuthMode.AuthType
                End If
                'ユーザ一覧表示
                .IsListOn = source.AuthMode.IsListOn
                '専用設定ユーザの割当
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                '公開ユーザの設定を行う
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                'サーバー認証時の設定
                With .ServerSetting
                    ' The server type, the domain and tree names and the password requirement are
                    ' copied unchanged.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext

                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The domain list is always a new list, so entries already on dest are
                    ' dropped. Source entries are appended in order, one converted copy per entry,
                    ' and an empty source list leaves it empty.
                    .ActiveDirectoryDomainInfoList = New DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For count = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(count)))
                    Next
                    ' Box, scan-to-USB, device authentication, mobile print, USB read and web
                    ' browser keep the booleans copied here. Print, scan, print-send, copy and
                    ' fax-send are overridden by the string settings below.
                    With .FunctionLimit
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        ' A FaxOnly value becomes Off in V41, and every other value, including an
                        ' empty string, is copied unchanged.
                        If (source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = "FaxOnly") Then
                            .EnableAddressManualInput = "Off"
                        Else
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                        End If

                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser


                        ' The With target here is the source, so the writes must spell out the
                        ' full dest path. Any value except Off, such as BlackOnly or an empty
                        ' string, sets the flag True, so for these five functions only the string
                        ' settings decide the result.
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

            With .TrackMode
                .TrackType = source.TrackMode.TrackType
                ' Only UserSelect is remapped, and every other type is copied as is. For example,
                ' with IsNeedTrack False the track type becomes None, and with True it becomes
                ' OnWithUserAuthentication.
                If (.TrackType = "UserSelect") Then
                    'UserSelectだった場合、通信用LiteNETを利用する場合は
                    'None
                    'フル装備を行う場合は
                    'OnWithUserAuthentication
                    'として扱う
                    If (IsNeedTrack) Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If

            End With

            ' The public user's identity, password and limits are copied unchanged. The IsPrint
            ' and IsSend values copied here are later overwritten from the string function
            ' settings below.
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
                ' For the public user, the box, scan-to-USB, device authentication, mobile print,
                ' USB read and web browser permissions come only from these copied booleans.
                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    ' Same FaxOnly-to-Off rule as for the server setting.
                    If (source.PublicUserSetting.FunctionLimit.EnableAddressManualInput = "FaxOnly") Then
                        .EnableAddressManualInput = "Off"
                    Else
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                    End If
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                    ' As in the server setting, any value other than Off in these five string
                    ' settings sets the matching flag True, replacing the booleans copied above.
                    With source.PublicUserSetting.FunctionLimit
                        If (.EnablePrint2 = "Off") Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        End If

                        If (.EnablePrintSend2 = "Off") Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                        End If

                        If (.EnableCopy2 = "Off") Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                        End If
                        If (.EnableScan2 = "Off") Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                        End If
                        If (.EnableFaxSend2 = "Off") Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                        End If

                        'カラー印刷可　or カラー自動プリントスキャン可　or カラーコピー可
                        If (.EnablePrint2 = "All") OrElse (.EnablePrintSend2 = "All") OrElse (.EnableCopy2 = "All") Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ElseIf (.EnablePrint2 = "BlackOnly") OrElse (.EnablePrintSend2 = "BlackOnly") OrElse (.EnableCopy2 = "BlackOnly") Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If

                        'カラースキャン可　or カラーFAX送信可
                        If (.EnableScan2 = "Off") AndAlso (.EnableFaxSend2 = "Off") Then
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
    ''' Returns a new V41 entry with Index, Entry and the domain name copied from the V611 one.
    ''' ConvertItem calls it once per item of the domain list.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As Parameter.CActiveDirectoryDomainInfo) As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim item As New DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With item
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return item
    End Function

End Class
End Namespace
