' Copies a V611 authentication setting into a V32 one field by field, folding values that V32
' cannot hold into ones it can. ConvertItem fills the common mode, the auth mode with its server
' setting and domain list, the track mode and the public user setting in turn. It calls
' ConvertList once per domain entry. Where V611 holds a string limit such as EnablePrint2, that
' string overwrites the boolean copied just before it, so the order of these steps decides the
' result. The caller supplies IsNeedTrack to resolve the user-select track type, and may pass an
' existing dest to be filled in place.
Imports DRADEVIO.bt.psa.v3

Namespace V611toV32.UserAuth
''' <summary>
''' Converts the basic authentication settings, the track mode and the public user limits from V611
''' to V32.
''' </summary>
Public Class CAuthSetting

    ''' <summary>
    ''' 認証基本設定を転換する
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As psa.v4.DataObjectV611.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As v3.DataObjectV32.Device.UserAuth.CAuthSetting, _
                                       ByVal IsNeedTrack As Boolean) As v3.DataObjectV32.Device.UserAuth.CAuthSetting

        ' Index for the domain-list loop below. It starts at zero once, which is enough because
        ' ConvertItem walks only one list.
        Dim i As Integer = 0

        ' dest is ByRef, so a setting created here also reaches the caller's variable, not just
        ' the return value. An existing dest is overwritten field by field rather than replaced.
        If dest Is Nothing Then
            dest = New v3.DataObjectV32.Device.UserAuth.CAuthSetting
        End If

        With dest
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode

                ' V32 has neither combined mode. DeviceAndServer falls back to the source's
                ' DefaultAuthType, DeviceAndExtServer becomes Device, and any other string passes
                ' through unchanged, including values not listed here.
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.DefaultAuthType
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
                    ' A new list replaces whatever an existing dest held, so converted entries are
                    ' never appended to old ones.
                    .ActiveDirectoryDomainInfoList = New v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' The bound is Count - 1. With 3 domains, i runs 0, 1, 2; with an empty list
                    ' the body never runs and the new V32 list stays empty.
                    While i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        i = i + 1
                    End While

                    With .FunctionLimit

                        ' These plain copies set all seven flags first. IsEnableBox and
                        ' IsEnableScanToUsb keep the copied values, while the five flags below are
                        ' recomputed from the V611 string settings.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                        Dim axLimit As psa.v4.DataObjectV611.Device.UserAuth.Parameter.CFunctionLimit = source.AuthMode.ServerSetting.FunctionLimit


                        ' Each string setting maps to a flag by one rule: only the exact string
                        ' Off gives False, and any other value, such as All or BlackOnly, gives
                        ' True. The boolean copied above for these five flags therefore does not
                        ' survive.
                        If axLimit.EnablePrint2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                        End If

                        If axLimit.EnablePrintSend2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                        End If

                        If axLimit.EnableCopy2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                        End If

                        If axLimit.EnableScan2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                        End If

                        If axLimit.EnableFaxSend2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                        End If


                    End With
                End With
            End With
            ' The track type is copied before the test so that every value other than UserSelect
            ' passes through unchanged.
            With .TrackMode
                .TrackType = source.TrackMode.TrackType

                ' UserSelect has no V32 counterpart and is resolved by the caller's flag. True
                ' gives OnWithUserAuthentication, and False gives None.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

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
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn

                End With
                ' The IsPrint values copied into BwPrint and ColorPrint here are replaced further
                ' down from the V611 function limit strings. Only IsLimitOn and Limit keep their
                ' copied values.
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

                ' Only IsSend is copied, and it is recomputed from the scan and fax strings at the
                ' end of the function limit block.
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend

                End With


                ' As in the server setting, IsEnableBox and IsEnableScanToUsb keep these copies,
                ' while the other five flags are overwritten from the string settings below.
                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    Dim axLimit As psa.v4.DataObjectV611.Device.UserAuth.Parameter.CFunctionLimit = source.PublicUserSetting.FunctionLimit


                    ' Applies the same Off rule used for the server function limit, this time to
                    ' the public user's own limits.
                    If axLimit.EnablePrint2 = "Off" Then
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                    End If

                    If axLimit.EnablePrintSend2 = "Off" Then
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                    End If

                    If axLimit.EnableCopy2 = "Off" Then
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                    End If

                    If axLimit.EnableScan2 = "Off" Then
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                    End If

                    If axLimit.EnableFaxSend2 = "Off" Then
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                    End If
                    ' Color and black-and-white print permission follow the most permissive of the
                    ' print, print-send and copy strings. If any is All, both are allowed;
                    ' otherwise, if any is BlackOnly, only black-and-white is allowed; otherwise
                    ' neither is. For example, print Off, print-send BlackOnly and copy All gives
                    ' both True, because All is tested first.
                    If axLimit.EnablePrint2 = "All" OrElse _
                       axLimit.EnablePrintSend2 = "All" OrElse _
                       axLimit.EnableCopy2 = "All" Then
                        dest.PublicUserSetting.ColorPrint.IsPrint = True
                        dest.PublicUserSetting.BwPrint.IsPrint = True

                    ElseIf axLimit.EnablePrint2 = "BlackOnly" OrElse _
                           axLimit.EnablePrintSend2 = "BlackOnly" OrElse _
                           axLimit.EnableCopy2 = "BlackOnly" Then
                        dest.PublicUserSetting.ColorPrint.IsPrint = False
                        dest.PublicUserSetting.BwPrint.IsPrint = True
                    Else
                        dest.PublicUserSetting.ColorPrint.IsPrint = False
                        dest.PublicUserSetting.BwPrint.IsPrint = False
                    End If

                    ' Color send is denied only when both scan and fax send are Off. Scan Off with
                    ' fax BlackOnly still gives True.
                    If axLimit.EnableScan2 = "Off" AndAlso _
                       axLimit.EnableFaxSend2 = "Off" Then
                        dest.PublicUserSetting.ColorSend.IsSend = False
                    Else
                        dest.PublicUserSetting.ColorSend.IsSend = True
                    End If

                End With
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies one domain entry's index, entry and domain name into a new V32 object, which
    ''' ConvertItem adds to the destination list.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As psa.v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                         As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo


        Dim dest As New v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest

    End Function

End Class
End Namespace
