' Converts the V72 user authentication settings into the V322 form, filling an existing or new
' destination object. ConvertItem walks the source tree section by section: common mode,
' authentication mode with its server settings and domain list, track mode, and the public user's
' quotas and function limits. Most values are copied directly, but several are rewritten.
' Server-combined authentication types collapse to a single type, and a user-selectable track type
' is resolved from the caller's flag. The V72 string switches such as EnablePrint2 override the
' boolean function limits and, for the public user, the print and send permissions.
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V72toV322.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' IsNeedTrack only matters when the source track type is "UserSelect". Nested objects such
        ''' as CommonMode, AuthMode, ServerSetting, TrackMode and PublicUserSetting are filled in
        ''' place, so dest must already hold them.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CAuthSetting, ByRef dest As DataObject.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObject.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            ' When dest is Nothing, the new object is also stored in the caller's variable.
            ' CConvertDevice passes Nothing, so it always gets a fresh one.
            If dest Is Nothing Then dest = New DataObject.Device.UserAuth.CAuthSetting
            With dest
                '.CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                '.AuthMode
                With .AuthMode
                    ' Example: AuthType "DeviceAndServer" with DefaultAuthType "Device" becomes
                    ' "Device". "DeviceAndExtServer" always becomes "Device". Any other string,
                    ' including Nothing, is copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    ' The remaining AuthMode and server fields are copied whatever AuthType
                    ' became, so a collapsed type still carries its server and domain settings.
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    '.AuthMode.ServerSetting
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is replaced by a new one rather than appended to, so
                        ' entries already in dest are dropped, while source order and count are
                        ' kept.
                        .ActiveDirectoryDomainInfoList = New DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next
                        '.AuthMode.ServerSetting.FunctionLimit
                        With .FunctionLimit
                            ' IsEnableBox, IsEnableAddressManualInput and IsEnableScanToUsb keep
                            ' these copied values, since no string switch overrides them.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ' The inner With switches to the source, so the destination is named
                            ' in full. The assignments below overwrite five of the flags copied
                            ' just above.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Only the exact string "Off" disables a function. "All",
                                ' "BlackOnly", an empty string or Nothing all enable it, because
                                ' VB string equality treats Nothing as empty.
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
                '.TrackMode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' The check reads the value just copied into dest, and every other track type
                    ' passes through as is. Example: "UserSelect" with IsNeedTrack False becomes
                    ' "None".
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack = True Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                '.PublicUserSetting
                With .PublicUserSetting
                    ' Identity, password and track fields of the public user are copied verbatim,
                    ' and the password is not transformed.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    '.PublicUserSetting.TotalPrint
                    '.PublicUserSetting.BwPrint
                    '.PublicUserSetting.ColorPrint
                    '.PublicUserSetting.ColorSend
                    '.PublicUserSetting.FunctionLimit
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    ' The limits and their on flags are copied as they are. Only IsPrint here and
                    ' IsSend below are recomputed later from the string switches.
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
                    With .FunctionLimit
                        ' Follows the same pattern as the server function limit: the flags are
                        ' copied, then five of them are recomputed from the string switches. Box,
                        ' manual address input and scan to USB keep the copied values.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        With source.PublicUserSetting.FunctionLimit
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

                            ' These assignments overwrite the IsPrint values copied from BwPrint
                            ' and ColorPrint above. If any of print, print-send or copy is "All",
                            ' both flags become True; otherwise "BlackOnly" enables BwPrint only.
                            ' For example, "Off", "BlackOnly", "Off" gives ColorPrint False and
                            ' BwPrint True, while "Off", "Off", "Off" gives both False.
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

                            ' Send is disabled only when both scan and fax send are exactly "Off".
                            ' For example, scan "Off" with fax send "All" leaves IsSend True,
                            ' replacing the value copied from ColorSend above.
                            If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If

                        End With
                    End With
                End With
            End With
            ' Returns the same object that was written through dest, so callers may use either.
            Return dest

        End Function


        ''' <summary>
        ''' Creates a new entry copying the index, entry and domain name. The source must not be
        ''' Nothing, since its fields are read directly.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

    End Class
End Namespace
