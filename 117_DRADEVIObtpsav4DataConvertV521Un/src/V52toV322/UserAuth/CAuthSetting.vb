' Copies user-authentication settings from one V52 setting object into another and resolves a few
' values on the way. ConvertItem fills the device-wide mode, the authentication mode with its
' server setting and function limits, the track mode and the public-user settings. It uses
' ConvertList to copy each Active Directory domain entry into a fresh list. Some values are not
' copied straight: a "DeviceAndServer" auth type takes the default type, a "UserSelect" track type
' is resolved by IsNeedTrack, and the function-limit booleans and public-user print and
' colour-send permissions are derived from string settings. Those derived assignments come after
' the plain copies and overwrite them, so their order matters.
Imports System.Runtime.Serialization.Formatters.Binary
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataConvertV521
Imports V52 = DRADEVIO.bt.psa.v4.DataObjectV521

Namespace V52toV322.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' Creates dest when it is Nothing (ByRef, so the caller sees it) and returns it. IsNeedTrack
    ''' is read only when the source track type is "UserSelect".
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V52.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As V52.Device.UserAuth.CAuthSetting, _
                                       ByVal IsNeedTrack As Boolean) As V52.Device.UserAuth.CAuthSetting

        If dest Is Nothing Then dest = New V52.Device.UserAuth.CAuthSetting()

        With dest
            ' 機器認証
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            With .AuthMode
                ' A combined "DeviceAndServer" type is not kept: the destination takes the
                ' source's DefaultAuthType instead. Every other type is copied unchanged.
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.DefaultAuthType
                Else
                    .AuthType = source.AuthMode.AuthType
                End If
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                ' サーバ設定
                With .ServerSetting
                    ' The server type and the domain and NDS fields are copied unchanged whatever
                    ' the server type is; no field is skipped based on it.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The domain list is always replaced by a new list, so entries already in a
                    ' reused dest are dropped. Each entry is a fresh copy made by ConvertList, in
                    ' source order.
                    .ActiveDirectoryDomainInfoList = New V52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For index As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                    Next index
                    ' 機能制限
                    With .FunctionLimit
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        ' Five of the flags just copied (print, scan, print-send, copy, fax-send)
                        ' are overwritten here from the string settings. Only box, manual address
                        ' input and scan-to-USB keep their copied values.
                        With source.AuthMode.ServerSetting.FunctionLimit
                            If .EnablePrint2 = "Off" Then
                                ' dest is named in full because the enclosing With now refers to
                                ' the source's FunctionLimit. Only "Off" gives False; any other
                                ' value, such as "All" or "BlackOnly", gives True.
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
            ' トラック認証設定
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
                ' For example, source "UserSelect" gives "OnWithUserAuthentication" when
                ' IsNeedTrack is True and "None" when it is False; any other track type stays as
                ' copied.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With
            ' パブリックユーザー設定
            With .PublicUserSetting
                ' The public user's identity, password and track fields are copied unchanged; only
                ' the permission flags further down are derived.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                ' 累積制限
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With
                ' 白黒印刷許可
                With .BwPrint
                    ' The IsPrint values copied for BwPrint and ColorPrint are replaced further
                    ' down by values derived from the function-limit strings; only IsLimitOn and
                    ' Limit keep what is copied here.
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                ' カラー印刷許可
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                ' カラー送信許可
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
                ' 機能制限
                With .FunctionLimit
                    ' As in the server section, five of these eight flags are rewritten just below
                    ' from the string settings.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    With source.PublicUserSetting.FunctionLimit
                        ' Only "Off" disables a function, so EnableCopy2 = "BlackOnly" still
                        ' leaves IsEnableCopy True; black-only handling shows up only in the print
                        ' permissions below.
                        If .EnablePrint2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        End If
                        If .EnablePrintSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                        End If
                        If .EnableCopy2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                        End If
                        If .EnableScan2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                        End If
                        If .EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                        End If

                        ' The three print-like settings are tested together, in order. Any "All"
                        ' enables both colour and black-and-white; failing that, any "BlackOnly"
                        ' enables black-and-white only; otherwise both are off. Example:
                        ' EnablePrint2 = "BlackOnly" with EnableCopy2 = "All" gives both True,
                        ' because the "All" test runs first.
                        If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If

                        ' Colour sending is off only when scan and fax send are each "Off" or
                        ' "BlackOnly". For example, EnableScan2 = "Off" with EnableFaxSend2 = "All"
                        ' gives IsSend = True. This replaces the value copied above.
                        If (.EnableScan2 = "Off" OrElse .EnableScan2 = "BlackOnly") AndAlso (.EnableFaxSend2 = "Off" OrElse .EnableFaxSend2 = "BlackOnly") Then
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
    ''' Returns a new domain entry with its index, entry and domain copied, so the destination list
    ''' holds no entry object from the source.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As V52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim dest As V52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = New V52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function
End Class
End Namespace
