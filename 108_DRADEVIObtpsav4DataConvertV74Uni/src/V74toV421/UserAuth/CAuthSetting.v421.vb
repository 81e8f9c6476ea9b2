' Converts the V74 user authentication setting into the V421 form. ConvertItem copies the common,
' authentication, server, tracking and public user sections in turn, calling ConvertList for each
' Active Directory domain entry. Several V421 flags are not taken from their V74 namesakes: after
' the plain copy, function limit flags are recomputed from the text fields EnablePrint2,
' EnablePrintSend2, EnableCopy2, EnableScan2 and EnableFaxSend2, and the authentication and
' tracking types are remapped. The caller's IsNeedTrack argument only matters when the tracking
' type is "UserSelect".
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device

Namespace V74toV421.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Fills dest in place when given, otherwise creates one and returns it through ByRef too.
        ''' Nested sections of dest (CommonMode, AuthMode with ServerSetting and FunctionLimit,
        ''' TrackMode, PublicUserSetting and its limit parts) are written without being created
        ''' here, so a CAuthSetting must construct them; the source sections are likewise read
        ''' without Nothing checks.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CAuthSetting, _
ByRef dest As DataObjectV421.Device.UserAuth.CAuthSetting, _
ByVal IsNeedTrack As Boolean) As DataObjectV421.Device.UserAuth.CAuthSetting

            If dest Is Nothing Then
                dest = New DataObjectV421.Device.UserAuth.CAuthSetting
            End If

            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
                    ' "DeviceAndServer" is replaced by whatever the source's DefaultAuthType
                    ' holds, "DeviceAndExtServer" becomes plain "Device", and every other value is
                    ' copied unchanged.
                    If (source.AuthMode.AuthType = "DeviceAndServer") Then
                        .AuthType = source.AuthMode.DefaultAuthType

                    ElseIf (source.AuthMode.AuthType = "DeviceAndExtServer") Then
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
                        ' The domain list is always replaced with a new one, discarding entries
                        ' dest already had; source entry i becomes entry i here, each copied by
                        ' ConvertList, and an empty source gives an empty list.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        For index As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(index)))
                        Next

                        ' The print, scan, scan-to-save, copy and fax-send flags set here are
                        ' overwritten by the text-field rules just below; only IsEnableBox,
                        ' IsEnableScanToUsb and IsEnableAddressManualInput keep the values copied
                        ' here.
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        End With
                        ' The With target is now the source, so destination writes spell out dest
                        ' in full. Each text field maps "Off" to False and any other value, such
                        ' as "All" or "BlackOnly", to True.
                        With source.AuthMode.ServerSetting.FunctionLimit
                            '「PSP管理」（IsEnablePrint)
                            If .EnablePrint2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If

                            '「スキャンして保存」(IsEnablePrintSend)
                            If .EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If

                            'コピー(IsEnableCopy)
                            If .EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If


                            '[Fax/Scan](IsEnableScan)
                            If .EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If

                            '[Fax] (IsEnableFaxSend)
                            If .EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If
                        End With
                    End With
                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' Only "UserSelect" is remapped: with IsNeedTrack True it becomes
                    ' "OnWithUserAuthentication", with False it becomes "None"; any other track
                    ' type stays as copied.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                ' Public user fields, including the password and tracking identity, are copied
                ' unchanged; the print and send permissions copied here are later recomputed from
                ' the function limit text fields.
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
                    ' ColorSend.IsSend, like ColorPrint.IsPrint and BwPrint.IsPrint above, is
                    ' overwritten further down by the color auto-detection rules.
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

                    ' As for the server setting, five of these flags are recomputed from the text
                    ' fields below, leaving box, manual address input and scan-to-USB as copied.
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    End With
                    ' Applies the same "Off" to False, anything else to True rule as the server
                    ' function limits, then derives the color and black-and-white print
                    ' permissions and the color send permission from combinations of the same
                    ' fields.
                    With source.PublicUserSetting.FunctionLimit
                        '「PSP管理」（IsEnablePrint)
                        If .EnablePrint2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        End If

                        '「スキャンして保存」(IsEnablePrintSend)
                        If .EnablePrintSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                        End If

                        'コピー(IsEnableCopy)
                        If .EnableCopy2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                        End If


                        '[Fax/Scan](IsEnableScan)
                        If .EnableScan2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                        End If

                        '[Fax] (IsEnableFaxSend)
                        If .EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                        End If

                        '「白黒・カラーの自動判定」(IsEnableColorPrint/ IsEnableBWPrint)
                        If .EnablePrint2 = "All" _
                        OrElse .EnablePrintSend2 = "All" _
                        OrElse .EnableCopy2 = "All" Then
                            'v2の全て（＝v3のＢＷ・ＦＣ）であればそのまま
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            ' Mixed input also lands here: EnablePrint2 "BlackOnly" with
                            ' EnableCopy2 "All" enables both, because the "All" test runs first.
                            dest.PublicUserSetting.BwPrint.IsPrint = True

                        ' "All" and "BlackOnly" are checked across print, scan-to-save and copy
                        ' together; "All" in any one of them turns on both color and
                        ' black-and-white, otherwise "BlackOnly" in any one turns on black-and-white only.
                        ElseIf .EnablePrint2 = "BlackOnly" _
                        OrElse .EnablePrintSend2 = "BlackOnly" _
                        OrElse .EnableCopy2 = "BlackOnly" Then
                            ' Example: EnablePrint2 "BlackOnly", EnablePrintSend2 "Off" and
                            ' EnableCopy2 "Off" end here with black-and-white printing only.
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True

                        Else
                            ' Reached when none of the three fields is "All" or "BlackOnly", e.g.
                            ' all three "Off", so neither color nor black-and-white printing is
                            ' allowed.
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If

                        '「フルカラー自動判定」(IsEnableColorSend)
                        If .EnableScan2 = "Off" _
                        AndAlso .EnableFaxSend2 = "Off" Then
                            ' Color send is off only when scan and fax send are both "Off";
                            ' EnableScan2 "Off" with EnableFaxSend2 set to anything other than
                            ' "Off" still sets it True.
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
        ''' Builds a new V421 domain entry from one V74 entry, copying its index, entry value and
        ''' domain name into a separate object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim result As New DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            result.Index = source.Index
            result.Entry = source.Entry
            result.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            Return result
        End Function

    End Class
End Namespace
