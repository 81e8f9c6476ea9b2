' Converts a V53 authentication setting into its V30 form. It fills common mode, auth mode with
' its server settings and domain list, track mode and the public user settings. Values V30 cannot
' express are remapped: the combined auth types, the NDS server type and the "UserSelect" track
' type. The string function limits are turned into booleans, and colour and black-and-white
' permissions are derived from them. ConvertList handles one Active Directory domain entry and is
' called once per entry. IsNeedTrack is supplied by the caller's application option.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Namespace V53toV30.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
                                ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                ByVal IsNeedTrack As Boolean) _
                                As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting

            ' Loop index for the Active Directory domain list.
            Dim i As Integer = 0

            ' dest is ByRef, so a created object also lands in the caller's variable. A caller
            ' passing a literal Nothing gets it only through the return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            End If
            ' Every nested part except the domain list is filled in place, so dest must already
            ' hold CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode and
            ' PublicUserSetting.
            With dest


                '>>Dest CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    '未認証でのプリント・スキャン不許可　V1.0と同様に転送する
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                '<<Common Mode

                '>>Dest AuthMode
                With .AuthMode
                    ' Only the two combined auth types are remapped. "DeviceAndServer" takes the
                    ' source's DefaultAuthType, copied unchecked. "DeviceAndExtServer" becomes
                    ' "Device". Any other value, such as "Server", is copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                        'MIにはDeviceAndExtServerがないため、本体側もDeviceAndExtServerで登録できない。
                        'Deviceに設定する。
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
                        ' "NdsOverTcpIp" is renamed to "Nds"; every other server type passes
                        ' through as is.
                        If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
                            .ServerType = "Nds"
                        Else
                            .ServerType = source.AuthMode.ServerSetting.ServerType
                        End If
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces any list held by a reused dest, so entries do not
                        ' pile up across calls. The loop then appends one converted entry per
                        ' source entry in order; two source entries give two new entries and an
                        ' empty list gives none. The source list must not be Nothing.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList()
                        For i = 0 To (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next i
                        With .FunctionLimit
                            ' These six copies are provisional. The block below overwrites print,
                            ' print-send, copy, scan and fax from the string values, leaving only
                            ' IsEnableBox as copied here.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            'V1.0のOffをfalse、V2.0の制限なし、許可をtrueに変換
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Within this With the dot means the source, so dest is spelled
                                ' out in full. For each of the five functions, exactly "Off" gives
                                ' False and any other value, such as "All" or "BlackOnly", gives
                                ' True.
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
                '<<Auth Mode

                '>>Dest TrackMode
                With .TrackMode
                    ' The type is copied and then checked on dest, and only "UserSelect" is
                    ' rewritten. It becomes "OnWithUserAuthentication" when IsNeedTrack is true
                    ' and "None" when it is false; other values stay as copied.
                    .TrackType = source.TrackMode.TrackType
                    'ユーザとフォルダを連携するがV1.0では「選択有り」のみなら、「入力有り」を送信する。
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                '<<Track Mode

                '>>Dest PublicUserSetting
                With .PublicUserSetting
                    ' These identity and track fields are copied unchanged, Password included.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    ' Limit and IsLimitOn are copied directly for each counter; nothing below
                    ' recomputes them.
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
                        ' The IsPrint values copied for black-and-white and colour, and the IsSend
                        ' value for colour send, are overwritten below by values derived from the
                        ' string limits, so these copies are temporary.
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    With .FunctionLimit
                        ' As with the server function limit, every flag here except IsEnableBox is
                        ' replaced by the "Off" rule that follows.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        'V1.0のOffをfalse、V2.0の制限なし、許可をtrueに変換
                        With source.PublicUserSetting.FunctionLimit
                            ' Exactly "Off" gives False; anything else gives True.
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

                            'V2.0のAllをColorAvailable、BlackOnlyをBlackAvailableに変換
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

                            'スキャンが制限無し、許可ならカラー送信可
                            If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If
                        End With
                    End With
                End With
                '<<Public User Setting
            End With

            ' This is the same instance that was written to the ByRef dest.
            Return dest

        End Function

        ''' <summary>
        ''' Creates a new V30 entry per call and copies Index, Entry and the domain name unchanged.
        ''' The source entry must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo


            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

    End Class

End Namespace
