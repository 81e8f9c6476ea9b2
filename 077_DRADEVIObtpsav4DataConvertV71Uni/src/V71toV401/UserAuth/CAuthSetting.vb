' Maps the V71 user authentication settings onto the V401 model. This covers common mode, auth
' mode with its server setting and Active Directory domain list, tracking mode, and the public
' user's limits and function permissions. ConvertItem handles them in that order, filling a
' supplied or new V401 object, and ConvertList turns one domain entry into its V401 counterpart.
' Most fields are copied unchanged, but some are rewritten: two auth types are remapped, a
' "UserSelect" track type is resolved through the caller's flag, and the V71 string-valued
' function settings override the copied booleans and set the public user's print and send flags.
Imports Data69 = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports Data401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Namespace V71toV401.UserAuth
    ''' <summary>
    ''' Converts the user authentication settings from V71 to V401.
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' Returns dest after filling it. Because dest is ByRef, a new object created for Nothing
        ''' also reaches the caller's variable. IsNeedTrack matters only when the source track type
        ''' is "UserSelect".
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Data69.CAuthSetting, _
                                          ByRef dest As Data401.CAuthSetting, _
                                          ByVal IsNeedTrack As Boolean) _
            As Data401.CAuthSetting
            Dim Index As Integer = 0

            If (dest Is Nothing) Then
                dest = New Data401.CAuthSetting
            End If

            With dest
                '' Convert CAuthSetting
                With .CommonMode
                    ' CommonMode is filled in place, so it must already exist on dest.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    ' Added with the V2 -> V4 change
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
                    ' "DeviceAndServer" takes the source's DefaultAuthType instead, so if
                    ' DefaultAuthType is "Device", the V401 AuthType becomes "Device". Any type
                    ' not matched by either test is copied unchanged.
                    If (source.AuthMode.AuthType = "DeviceAndServer") Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    ElseIf (source.AuthMode.AuthType = "DeviceAndExtServer") Then
                        '//Exitsing data in case AuthType is DeviceAndExtServer save as DeviceUserAuth 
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

                        '//Add ActiveDirectoryDomainInfoList
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        ' The domain list was just replaced by an empty one, so only the source
                        ' domains remain. Each is converted by ConvertList in source order, and an
                        ' empty source list leaves the new list empty.
                        For Index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(Index)))
                        Next

                        With .FunctionLimit
                            ' These booleans are copied first, but print, print-send, copy, scan
                            ' and fax-send are overwritten just below from the string settings.
                            ' Box, scan to USB and manual address input keep the copied values.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Only the exact string "Off" disables a function; any other
                                ' value, such as "BlackOnly" or "All", enables it. dest is named
                                ' in full because the inner With points at the source.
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


                '' Convert CTrackMode
                With .TrackMode
                    ' The type is copied first so that the check below tests the source value.
                    .TrackType = source.TrackMode.TrackType

                    ' A "UserSelect" type is resolved by the caller's flag: True gives
                    ' "OnWithUserAuthentication" and False gives "None". All other types pass
                    ' through unchanged.
                    If (.TrackType = "UserSelect") Then
                        If (IsNeedTrack = True) Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                ' Convert CPublicAuthUserSetting
                With .PublicUserSetting
                    ' The public user's identity, password and tracking fields are copied
                    ' unchanged.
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

                    ' Total prints
                    With .TotalPrint
                        ' The total print limit and its switch are copied as is; the later
                        ' function-limit logic does not touch them.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    ' Bw prints
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        ' IsPrint is copied here but overwritten at the end of the function limit
                        ' block, so the V71 IsPrint value never reaches the result. Only the limit
                        ' and its switch survive.
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    ' Color prints
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        ' The same applies to color: IsPrint is replaced below, while IsLimitOn
                        ' and Limit are kept.
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ' Color send
                    With .ColorSend
                        ' IsSend is also overwritten below, from the scan and fax-send settings.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    With .FunctionLimit
                        ' This follows the same pattern as the server function limits: the
                        ' booleans are copied, then five of them are replaced by the "Off" checks
                        ' that follow.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        With source.PublicUserSetting.FunctionLimit
                            ' Again only "Off" disables a function; for example, EnableCopy2 =
                            ' "BlackOnly" gives IsEnableCopy True.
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

                            '//22839_UpgradeHDD_Changes_V3_to_V4.txt (Line 8122 to 8135)
                            If ((.EnablePrint2 = "All") OrElse (.EnablePrintSend2 = "All") OrElse _
                                (.EnableCopy2 = "All")) Then
                                ' This branch is reached when any of print, print-send or copy is
                                ' "All". It is tested first, so "All" on one setting outranks
                                ' "BlackOnly" on another: EnablePrint2 "BlackOnly" with
                                ' EnableCopy2 "All" turns on both color and black-and-white. Scan
                                ' and fax-send play no part in this decision.
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf ((.EnablePrint2 = "BlackOnly") OrElse (.EnablePrintSend2 = "BlackOnly") OrElse _
                                (.EnableCopy2 = "BlackOnly")) Then
                                ' This branch means none of the three settings is "All" but at
                                ' least one is "BlackOnly", which gives black-and-white printing
                                ' only.
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                ' None of the three settings is "All" or "BlackOnly" (for example,
                                ' all are "Off"), so both print flags are turned off.
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            ' Color send stays on unless scan and fax-send are both "Off"; for
                            ' example, scan "Off" with fax-send "BlackOnly" still gives True.
                            If ((.EnableScan2 = "Off") AndAlso (.EnableFaxSend2 = "Off")) Then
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
        ''' Makes a new V401 domain entry carrying the same index, entry and domain name;
        ''' ConvertItem calls it once per source domain.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As Data69.Parameter.CActiveDirectoryDomainInfo) As Data401.Parameter.CActiveDirectoryDomainInfo
            Dim dest As Data401.Parameter.CActiveDirectoryDomainInfo
            dest = New Data401.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

    End Class
End Namespace
