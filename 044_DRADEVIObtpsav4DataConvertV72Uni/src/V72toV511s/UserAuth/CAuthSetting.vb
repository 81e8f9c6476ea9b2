' Converts the user authentication settings of a V72 device into the V511s model. ConvertItem
' fills or creates the destination and walks four areas in order: common mode, authentication mode
' with its server settings, tracking mode, and the public user. Along the way it rewrites some
' values rather than copying them. Two combined authentication types are reduced to a single type,
' and a user-selected tracking type is fixed according to the caller's flag. Several on/off
' function limits and the print and send permissions are recomputed from text-valued source
' fields. ConvertList copies one Active Directory domain entry for the server setting list.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter

Namespace V72toV511s.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef and is created when Nothing, so a caller passing Nothing, as
        ''' CConvertDevice does, gets the new object back. IsNeedTrack matters only when the source
        ''' track type is UserSelect.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV511s.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV511s.Device.UserAuth.CAuthSetting
            Dim Index As Int32 = 0
            If dest Is Nothing Then dest = New DataObjectV511s.Device.UserAuth.CAuthSetting
            'AuthSetting.CommonMode
            With dest
                ' CommonMode, AuthMode, TrackMode and PublicUserSetting are filled in place on the
                ' objects dest already holds rather than replaced.
                With .CommonMode()
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                'AuthSetting.AuthMode()
                With .AuthMode()
                    ' Worked cases: DeviceAndServer takes the source's DefaultAuthType instead,
                    ' DeviceAndExtServer becomes Device, and any other text, such as Device, is
                    ' copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                        'DeviceAndExtServerをDevice認証へ変換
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
                        ' A new list replaces whatever dest held, so converting twice into the
                        ' same dest does not accumulate domain entries; items keep the source
                        ' order.
                        .ActiveDirectoryDomainInfoList = New DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For Index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(Index)))
                        Next
                        ' These Boolean copies are provisional for print, scan, print-send, copy
                        ' and fax-send, because the text checks that follow overwrite those five.
                        ' Box, USB, address input, authentication device, mobile print and web
                        ' browser keep the copied values.
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                        End With
                        ' Each text field maps Off to False and every other value to True. For
                        ' example, BlackOnly gives True, since only the exact text Off disables
                        ' the function.
                        If source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2() = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                        Else : dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                        End If
                        If source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2() = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                        Else : dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                        End If
                        If source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2() = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                        Else : dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                        End If
                        If source.AuthMode.ServerSetting.FunctionLimit.EnableScan2() = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                        Else : dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                        End If
                        If source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2() = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                        Else : dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                        End If
                    End With
                End With
                'AuthSetting.TrackMode
                With .TrackMode()
                    ' The type is copied first and then checked on dest, so only UserSelect is
                    ' rewritten: with IsNeedTrack True it becomes OnWithUserAuthentication,
                    ' otherwise None. Every other type passes through.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                'AuthSetting.PublicUserSetting
                With .PublicUserSetting()
                    ' Public user fields are copied one to one, including the password and the
                    ' overwrite flag. The IsPrint and IsSend values copied here are replaced
                    ' further down.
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
                    With .TotalPrint()
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    With .BwPrint()
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint()
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    ' The IsSend value copied here is always overwritten by the scan and fax check
                    ' at the end of the method.
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                    End With
                    ' Inside this block the leading dots read the source function limit, so every
                    ' write names dest in full.
                    With source.PublicUserSetting.FunctionLimit
                        ' The same Off-to-False rule as for the server setting is applied here to
                        ' the public user's five text-valued limits.
                        If .EnablePrint2() = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                        Else : dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        End If
                        If .EnablePrintSend2() = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                        Else : dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                        End If
                        If .EnableCopy2() = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                        Else : dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                        End If
                        If .EnableScan2() = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                        Else : dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                        End If
                        If .EnableFaxSend2() = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                        Else : dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                        End If

                        ' Print permission follows the most permissive of print, print-send and
                        ' copy. Any All enables both colour and black-and-white; otherwise any
                        ' BlackOnly enables only black-and-white; otherwise both are off. For
                        ' example, print BlackOnly with copy All gives both True, and print Off,
                        ' print-send BlackOnly and copy Off gives colour False and black-and-white
                        ' True. This overrides the IsPrint values copied above.
                        If .EnablePrint2() = "All" OrElse .EnablePrintSend2() = "All" OrElse .EnableCopy2() = "All" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ElseIf .EnablePrint2() = "BlackOnly" OrElse .EnablePrintSend2() = "BlackOnly" OrElse .EnableCopy2() = "BlackOnly" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If

                        ' Colour sending is disabled only when both scan and fax-send are Off. If
                        ' either holds anything else, for example scan All with fax Off, it is
                        ' turned on.
                        If .EnableScan2() = "Off" AndAlso .EnableFaxSend2() = "Off" Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If

                    End With
                End With
            End With
            ' Returns the same object that the caller's dest variable now holds.
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V511s domain entry from the source's index, entry and domain name. It
        ''' converts a single item, not a list, and ConvertItem calls it once per element.
        ''' </summary>
        Public Shared Function ConvertList(source As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return New DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo With {.Index = source.Index, .Entry = source.Entry, .ActiveDirectoryDomain = source.ActiveDirectoryDomain}
        End Function

    End Class
End Namespace
