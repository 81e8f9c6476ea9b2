' Converts a v74 authentication setting into the v67 model. ConvertItem walks the common mode, the
' authentication mode with its server setting, the tracking mode and the public-user setting, and
' copies most fields directly. It rewrites only the values the v67 side handles differently: the
' external-server auth type, five server function limits, and the user-select tracking type.
' ConvertList converts one Active Directory domain entry and is called once per entry while the
' domain list is rebuilt. The source is read without checks, so neither it nor any of its nested
' parts may be Nothing.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV67.Common
Imports v67UserAuth = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports v74UserAuth = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports v67useraaut = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports v74usetParam = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter

Namespace V74toV67.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' IsNeedTrack matters only when the source tracking type is "UserSelect". When dest is
        ''' Nothing, a new setting is created and, because dest is ByRef, written back to the
        ''' caller's variable. Otherwise the given object is updated in place and also returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v74UserAuth.CAuthSetting, ByRef dest As v67UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As v67UserAuth.CAuthSetting
            ' Loop index, used only when rebuilding the domain list below.
            Dim i As Integer = 0
            If dest Is Nothing Then
                dest = New v67UserAuth.CAuthSetting()
            End If
            With dest
                'UnityV1.2.3の仕様
                '_CommonModeにMBATICのLimitActionValueにPluginのLimitActionが含まれる
                '今回，MBTICが初期値を持たないのでPlugin側での初期値設定の必要有
                '現状は，On/Offだけだがcopy,Color等の変更が有る可能性もり
                '_AuthModeにMBATICのNoAuthValueにPluginのUseAuthentication及び，azAuthを含むものとする
                'の設定がある
                '_PublicUserSettingはAuthType=None&&TrackType=OnWithUserAuthenticationの時のUser情報
                '_TrackModeにMBATICのTrackingValue
                'にPluginのUseTrackingが含まれる
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    ' The auth type is copied unchanged except for "DeviceAndExtServer", which
                    ' becomes "Device". For example, "DeviceAndServer" and "Device" both pass
                    ' through as they are.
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
                    ' ServerSetting is written into the object dest already holds; of its
                    ' contents, only the domain list is replaced.
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is replaced, not merged, so entries dest already had are
                        ' dropped. Each source entry is converted by ConvertList in source order.
                        .ActiveDirectoryDomainInfoList = New v67useraaut.CActiveDirectoryDomainInfoList()
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next
                        ' All these flags are copied first, but five of them (print, print-send,
                        ' copy, scan and fax-send) are then overwritten from the v74 string
                        ' fields. The values copied here for those five do not survive.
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


                            ' Inside this block the With target is the source, so the destination
                            ' has to be named in full. Each string field maps to a flag: exactly
                            ' "Off" gives False, and any other value, including Nothing, gives
                            ' True. For example, EnablePrint2 = "On" yields IsEnablePrint = True.
                            ' These assignments must stay after the plain copies above, or the
                            ' copied flags would win.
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
                ' The tracking type is copied first, then "UserSelect" is resolved to a fixed
                ' choice for the v67 side. With IsNeedTrack True it becomes
                ' "OnWithUserAuthentication", otherwise "None". Every other value passes through
                ' unchanged.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                ' The public-user values are copied into the nested objects dest already holds.
                ' Unlike the server setting above, the public user's function limits are copied as
                ' they stand, with no "Off" rewriting.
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
                    ' Only IsSend is carried over for color send.
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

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
                        .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                    End With
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new v67 domain entry from Index, Entry and ActiveDirectoryDomain. ConvertItem
        ''' calls it once per source entry while rebuilding the domain list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v74usetParam.CActiveDirectoryDomainInfo) As v67useraaut.CActiveDirectoryDomainInfo
            Dim dest As New v67useraaut.CActiveDirectoryDomainInfo
            dest.Index = source.Index
            dest.Entry = source.Entry
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            Return dest
        End Function
    End Class
End Namespace
