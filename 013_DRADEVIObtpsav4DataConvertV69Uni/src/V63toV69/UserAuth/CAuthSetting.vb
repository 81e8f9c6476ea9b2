' Converts a V63 user-authentication setting into the V69 form. ConvertItem walks the source
' section by section: common mode, authentication mode with its server settings and Active
' Directory domain list, track mode, and the public-user settings. It writes into the
' destination's existing sub-objects and calls ConvertList once per domain entry. Most fields are
' copied as they are, but three kinds of values are rewritten: the "DeviceAndServer"
' authentication type, five server-side function limits that follow string flags, and the
' "UserSelect" track type, which depends on IsNeedTrack.
Imports DRADEVIO.bt.psa.v4.DataObjectV69

Namespace V63toV69.UserAuth
    ''' <summary>
    ''' 変換クラス
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' 変換
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV63.Device.UserAuth.CAuthSetting, ByRef dest As Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As Device.UserAuth.CAuthSetting

            ' Loop counter for the Active Directory domain list only.
            Dim i As Integer = 0

            ' When dest is Nothing, a new object is made. A caller passing the literal Nothing, as
            ' DataDatatoV69 does, receives it only through the return value.
            If (dest Is Nothing) Then dest = New Device.UserAuth.CAuthSetting

            ' Nested sections such as CommonMode, AuthMode, TrackMode and PublicUserSetting are
            ' written into, never replaced. Each must therefore already exist on dest, and the
            ' matching section must exist on the source.
            With dest

                '共通設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '認証方式
                With .AuthMode
                    ' A "DeviceAndServer" source is collapsed to its own DefaultAuthType, so the
                    ' V69 side receives a single type. For example, when AuthType is
                    ' "DeviceAndServer", whatever DefaultAuthType holds becomes the V69 AuthType;
                    ' any other AuthType is copied unchanged.
                    If (source.AuthMode.AuthType = "DeviceAndServer") Then
                        .AuthType = source.AuthMode.DefaultAuthType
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

                        ' The default domain is copied as is, while the domain list below is
                        ' rebuilt from scratch.
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces any existing one, so entries never pile up across
                        ' repeated calls on the same dest.
                        .ActiveDirectoryDomainInfoList = New DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Each source entry is converted by ConvertList and appended in order; for
                        ' example, two domains at indices 0 and 1 become two new entries at 0 and
                        ' 1. A Nothing source list throws here.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        ' 機能制限
                        With .FunctionLimit

                            ' The print, scan, print-send, copy and fax-send flags copied here are
                            ' overwritten below from the string flags. Only the other nine members
                            ' keep their copied value, so the override block must stay after these
                            ' lines.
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

                            ' Inside this With block the implicit object is the source, so each
                            ' destination member has to be named in full. Only the exact string
                            ' "Off" disables a function, and any other value enables it; for
                            ' example, EnablePrint2 set to "Off" gives IsEnablePrint False.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                If (.EnablePrint2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If
                                If (.EnablePrintSend2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End If
                                If (.EnableCopy2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End If
                                If (.EnableScan2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End If
                                If (.EnableFaxSend2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End If
                            End With

                        End With
                    End With
                End With


                'トラックモード
                With .TrackMode
                    ' The copied value is checked right after it is written. Only "UserSelect" is
                    ' rewritten; every other track type passes through.
                    .TrackType = source.TrackMode.TrackType
                    If (.TrackType = "UserSelect") Then
                        ' When IsNeedTrack is True, "UserSelect" becomes
                        ' "OnWithUserAuthentication"; when False, it becomes "None".
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                '一般ユーザー設定
                With .PublicUserSetting
                    ' Public-user fields, including the password, are copied unchanged.
                    ' TotalPrint, BwPrint, ColorPrint and ColorSend below are filled in place, so
                    ' each must exist on both sides.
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
                    'トータルプリント
                    With .TotalPrint
                        ' Limit and its on/off switch are copied separately, so a stored limit
                        ' carries over even while its switch is off.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    'Bwプリント
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'カラープリント
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'カラー送信
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    '機能制限
                    With .FunctionLimit

                        ' All limits for the public user come from PublicUserSetting.
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        ' Unlike the server-side limits above, these take no string override, so
                        ' each value lands exactly as the source holds it.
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
        ''' Builds one new V69 domain entry carrying the same Index, Entry and domain name.
        ''' ConvertItem calls it once per source entry, so the entry passed in must be non-Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                 As DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim dest As New DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest
        End Function



    End Class
End Namespace
