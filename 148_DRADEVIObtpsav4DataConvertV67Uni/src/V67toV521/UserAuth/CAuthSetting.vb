' Converts V67 authentication settings into a V521 CAuthSetting, writing into the caller's object
' or into a new one. ConvertItem walks common mode, auth mode with its server settings and
' function limits, track mode and public-user settings, copying field by field. ConvertList copies
' each Active Directory domain entry. Two rules go beyond a plain copy: the auth type
' "DeviceAndExtServer" becomes "Device", and five server function-limit booleans are recomputed
' from V67 string flags.
Namespace V67toV521.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef. When it is Nothing, the new object is also written back to the caller's
        ''' variable. When it is supplied, its nested parts such as CommonMode, AuthMode, TrackMode
        ''' and PublicUserSetting are written in place, so they must already exist. Either way the
        ''' same instance is returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV521.Device.UserAuth.CAuthSetting) As DataObjectV521.Device.UserAuth.CAuthSetting
            'V2Client -> CEnum2DataString.vb 2.00Pに合わせる 
            Dim i As Integer = 0
            ' Only a missing dest is replaced; a supplied one keeps any members this method does
            ' not touch.
            If dest Is Nothing Then
                dest = New DataObjectV521.Device.UserAuth.CAuthSetting
            End If
            ' In the nested With blocks a leading dot always refers to the innermost object. So
            ' .ServerSetting and .FunctionLimit below are the parts of dest, and source is always
            ' written out in full.
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    ' "DeviceAndServer" and any unlisted value are copied as they are, and only
                    ' "DeviceAndExtServer" changes. For example, "DeviceAndExtServer" gives
                    ' "Device", while "DeviceAndServer" stays "DeviceAndServer".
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
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces the destination's list, so a reused dest does not
                        ' keep domain entries from an earlier call.
                        .ActiveDirectoryDomainInfoList = New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Entries are copied in index order through ConvertList. With a count of 0
                        ' the range is 0 To -1, so the loop does not run and the list stays empty.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add( _
                                ConvertList( _
                                    source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i) _
                                )
                            )
                        Next
                        With .FunctionLimit
                            ' These direct copies come first. Below, the print, print-send, copy,
                            ' scan and fax-send flags are overwritten from the V67 string flags,
                            ' so only box, scan-to-USB, address input, auth device, mobile print,
                            ' USB read and web browser keep the values copied here.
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
                            ' This With switches the leading dot to the source's FunctionLimit, so
                            ' the destination has to be named by its full path inside the block.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Only the exact string "Off" disables a function, and any other
                                ' value, Nothing included, enables it. For example, EnablePrint2 =
                                ' "BlackOnly" gives IsEnablePrint = True.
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
                With .TrackMode
                    ' Track mode carries only the track type.
                    .TrackType = source.TrackMode.TrackType
                End With
                With .PublicUserSetting
                    ' The public-user identity fields, password included, are copied unchanged
                    ' along with OverWritePassword, with no mapping.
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
                    ' This parameter is added
                    With .TotalPrint
                        ' Total, black-and-white and colour print limits are copied as their limit
                        ' value and on/off flag, with no range checks.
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
                        ' Unlike the server function limits above, the public-user Enable values
                        ' are copied straight across, with no "Off" conversion.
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
                    End With
                End With
            End With
            ' The returned object is the same instance held by dest after the call.
            Return dest
        End Function

        ''' <summary>
        ''' Copies one domain entry into a new object, so the V521 list never shares entries with
        ''' the V67 one.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim _ret As New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With _ret
                ' Only these three members are copied; any other member of the V521 entry keeps
                ' its constructor value.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return _ret
        End Function

    End Class
End Namespace
