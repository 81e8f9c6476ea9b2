' Converts V74 user authentication settings into the V34 form. ConvertItem walks the common mode,
' the authentication mode with its server setting, the track mode and the public user setting in
' turn. It copies matching fields and then reduces V74-only values to what V34 can hold: combined
' auth types, the UserSelect track type and the string-valued function limits ending in 2.
' ConvertList turns one Active Directory domain entry into its V34 type and is called once per
' entry from ConvertItem.
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V74toV34.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' When dest is Nothing, a new setting is created and handed back through dest as well as
        ''' the return value; otherwise the caller's object is overwritten in place. IsNeedTrack
        ''' matters only when the source track type is UserSelect.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V74.Device.UserAuth.CAuthSetting, ByRef dest As V34.Device.UserAuth.CAuthSetting, IsNeedTrack As Boolean) As V34.Device.UserAuth.CAuthSetting
            Dim i = 0
            If (dest Is Nothing) Then dest = New V34.Device.UserAuth.CAuthSetting
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    ' The combined types are not passed through: DeviceAndServer takes whatever
                    ' DefaultAuthType holds, and DeviceAndExtServer becomes Device. Any other
                    ' value is copied unchanged.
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
                        ' The domain list is replaced by a new one on every call and refilled with
                        ' one entry per source item in index order, so earlier entries in dest are
                        ' discarded.
                        .ActiveDirectoryDomainInfoList = New V34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                        Next
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ' These boolean copies are provisional. The Print, PrintSend, Copy,
                            ' Scan and FaxSend flags are overwritten just below, and only Box,
                            ' ScanToUsb and AddressManualInput keep the value copied here.
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ' with accurate print
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Inside this block the With target is the source, so dest is
                                ' named in full to write back. Each flag ends False only when its
                                ' string equals Off; any other value, such as All or BlackOnly,
                                ' gives True.
                                If .EnablePrint2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                If .EnablePrintSend2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                If .EnableCopy2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                If .EnableScan2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                If .EnableFaxSend2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End With
                        End With
                    End With
                End With
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' A UserSelect track type is resolved by IsNeedTrack, to
                    ' OnWithUserAuthentication when True and to None when False. Every other track
                    ' type passes through as copied.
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
                    .IconID = source.PublicUserSetting.IconID
                    ' The Limit and IsLimitOn values survive from these blocks, but IsPrint on
                    ' BwPrint and ColorPrint and IsSend on ColorSend are recomputed further down
                    ' from the Print2, PrintSend2, Copy2, Scan2 and FaxSend2 strings.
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
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' with accurate print
                        With source.PublicUserSetting.FunctionLimit
                            ' As with the server setting, each of these five flags ends False only
                            ' for Off and True otherwise, replacing the booleans copied above.
                            If .EnablePrint2 = "Off" Then dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False Else dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                            If .EnablePrintSend2 = "Off" Then dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False Else dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                            If .EnableCopy2 = "Off" Then dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False Else dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                            If .EnableScan2 = "Off" Then dest.PublicUserSetting.FunctionLimit.IsEnableScan = False Else dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                            If .EnableFaxSend2 = "Off" Then dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False Else dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True

                            ' with accurate print
                            If (.EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All") Then
                                ' Reached when All appears in any of EnablePrint2,
                                ' EnablePrintSend2 or EnableCopy2. All is checked before
                                ' BlackOnly, so it wins: EnablePrint2 BlackOnly with EnableCopy2
                                ' All lands here and enables both colour and black-and-white
                                ' printing.
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf (.EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly") Then
                                ' Reached when BlackOnly appears in any of the three and All in
                                ' none, for example EnablePrint2 BlackOnly with the other two Off,
                                ' so only black-and-white printing stays on.
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                ' Reached when none of the three is All or BlackOnly, for example
                                ' all three Off, so both print permissions end False.
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            ' Colour sending stays allowed unless scanning and fax sending are
                            ' both Off; EnableScan2 Off with EnableFaxSend2 All still gives True.
                            If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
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

        Public Shared Function ConvertList(ByVal source As V74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Copies Index, Entry and ActiveDirectoryDomain into a new V34 entry; source is read
            ' directly, so it must not be Nothing.
            Return New V34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() With {.Index = source.Index, .Entry = source.Entry, .ActiveDirectoryDomain = source.ActiveDirectoryDomain}
        End Function
    End Class

End Namespace
