' Converts V67 authentication settings into the V322 shape. Most values are copied field by field,
' but a few are reshaped where V322 expresses them differently. Combined device-and-server
' authentication types collapse to a single type. The "UserSelect" track type is resolved to a
' fixed value by the caller's flag. The string function limits (EnablePrint2 and the like)
' override the copied booleans and also decide the public user's print and send permissions.
' ConvertList copies one Active Directory domain entry and is called once for each entry in the
' server setting's list.
Namespace V67toV322.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest and hands it back both through ByRef and as the return value; a new dest is
        ''' created when it is Nothing, which is how CConvertDevice calls it. Every nested source
        ''' part (CommonMode, AuthMode with its ServerSetting, FunctionLimit and domain list,
        ''' TrackMode, PublicUserSetting and its limit parts) is read without null checks. Dest's
        ''' nested parts are written into but not created, except the domain list. So all of these
        ''' parts must already exist on both objects.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.UserAuth.CAuthSetting _
                                           , ByRef dest As DataObjectV322.Device.UserAuth.CAuthSetting _
                                           , ByVal IsNeedTrack As Boolean) As DataObjectV322.Device.UserAuth.CAuthSetting
            ' Used only as the loop counter for the domain list below.
            Dim index As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV322.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' CommonMode is a straight copy with no value mapping.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    ' "DeviceAndServer" takes the source's DefaultAuthType, so the device default
                    ' decides the single V322 type. "DeviceAndExtServer" always becomes "Device",
                    ' and any other value passes through. Example: "DeviceAndExtServer" gives
                    ' "Device" whatever DefaultAuthType holds.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    ' The remaining AuthMode flags and the server identity fields below are copied
                    ' unchanged.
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

                        ' The list is replaced with a new one rather than appended to, so a reused
                        ' dest never carries old domains. Entries keep source order.
                        .ActiveDirectoryDomainInfoList = New DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(index)))
                        Next
                        With .FunctionLimit

                            ' These copies are provisional. Print, scan, print-send, copy and
                            ' fax-send are overwritten just below from the string fields, so only
                            ' IsEnableBox, IsEnableAddressManualInput and IsEnableScanToUsb keep
                            ' the copied value.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Only exactly "Off" disables a function. Any other value,
                                ' including "BlackOnly", "All" or Nothing, enables it, because
                                ' Nothing = "Off" is False in VB.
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

                ' The track type is copied, then replaced only when it is "UserSelect":
                ' IsNeedTrack True gives "OnWithUserAuthentication", and False gives "None". All
                ' other types pass through, so this method never hands "UserSelect" to V322.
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

                ' Public user identity, password and track fields are copied as they are, with no
                ' mapping.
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
                    ' IsPrint for BwPrint and ColorPrint is overwritten below from the string
                    ' limits, so only IsLimitOn and Limit survive from the source.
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
                    ' This copy is overwritten below by the scan and fax-send rule.
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    ' As with the server limits, five of these booleans are replaced below from
                    ' the string fields. Only box, manual address input and scan-to-USB keep the
                    ' copied value.
                    With .FunctionLimit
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

                            ' Print permission follows print, print-send and copy together. Any
                            ' "All" among them sets both flags True; otherwise any "BlackOnly"
                            ' sets only BwPrint True; otherwise both flags become False.
                            ' Example: all three "Off" gives Color False and Bw False.
                            If .EnablePrint2 = "All" _
                                OrElse .EnablePrintSend2 = "All" _
                                OrElse .EnableCopy2 = "All" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf .EnablePrint2 = "BlackOnly" _
                                OrElse .EnablePrintSend2 = "BlackOnly" _
                                OrElse .EnableCopy2 = "BlackOnly" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            ' Send is turned off only when both scan and fax-send are exactly
                            ' "Off". Example: scan "BlackOnly" with fax-send "Off" sets IsSend
                            ' True. CTrack.ConvertTrackSetting instead requires an "All".
                            If .EnableScan2 = "Off" _
                                AndAlso .EnableFaxSend2 = "Off" Then
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If

                        End With

                    End With

                End With

            End With

            ' This is the same object that the ByRef dest now refers to.
            Return dest
        End Function

        ''' <summary>
        ''' Copies one domain entry into a new V322 object; source must not be Nothing. Index and
        ''' Entry are carried as they are, so each entry keeps its V67 position value.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim _CActiveDirectoryDomainInfo As New DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With _CActiveDirectoryDomainInfo

                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return _CActiveDirectoryDomainInfo

        End Function
    End Class
End Namespace
