' Converts the V72 user authentication setting into the V67 one, copying common mode,
' authentication mode with its server settings, tracking mode and the public user's settings in
' that order. Most fields pass straight through; the exceptions are the auth type, where
' "DeviceAndExtServer" becomes "Device", the server function limits, which are rebuilt from the
' V72 string fields, and the track type, where "UserSelect" is resolved by the caller's
' IsNeedTrack flag. ConvertList turns one Active Directory domain entry into its V67 form and is
' called once per entry while the domain list is rebuilt.
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V72toV67.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' AuthSetting Item Convert
    ''' </summary>
    ''' <param name="source">V72AuthSetting</param>
    ''' <param name="dest">V67AuthSetting</param>
    ''' <returns>V67AuthSetting</returns>
    Public Shared Function ConvertItem(ByVal source As V72.Device.UserAuth.CAuthSetting, ByRef dest As V67.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As V67.Device.UserAuth.CAuthSetting

        Dim index As Integer = 0

        ' dest is ByRef and only created when Nothing; nested parts such as CommonMode, AuthMode,
        ' ServerSetting, TrackMode and PublicUserSetting are written into rather than created, so
        ' they must already exist on dest, and the matching source parts must be set.
        If dest Is Nothing Then
            dest = New V67.Device.UserAuth.CAuthSetting
        End If

        With dest
            '----------------CommonMode----------------
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            '----------------AuthMode----------------
            With .AuthMode
                ' Every auth type except "DeviceAndExtServer" is copied unchanged; that one is
                ' narrowed to "Device" in the V67 setting.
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
                ' Server type, domain and NDS names and the password switch go across unchanged;
                ' only the domain list and function limits below get extra handling.
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' The domain list is replaced, not merged: whatever dest held is dropped and
                    ' each source entry is converted and appended in order, so an empty source
                    ' leaves an empty list.
                    .ActiveDirectoryDomainInfoList = New V67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()

                    For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                    Next

                    With .FunctionLimit
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        ' The flags from box through file download keep these copied values, since
                        ' the string block below does not touch them.
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                        .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload

                        ' The Boolean flags for print, print-send, copy, scan and fax copied above
                        ' are overwritten here from the V72 string fields, so these strings win:
                        ' IsEnablePrint True with EnablePrint2 "Off" ends as False, and any value
                        ' other than "Off", including an unknown one, ends as True. The block must
                        ' stay after the plain copies. Inside this With the implicit target is the
                        ' source, which is why dest is spelled out in full.
                        With source.AuthMode.ServerSetting.FunctionLimit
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
            '----------------TrackMode----------------
            With .TrackMode
                ' The type is copied first, then a "UserSelect" value is resolved: with
                ' IsNeedTrack True it becomes "OnWithUserAuthentication", with False "None"; all
                ' other types stay as copied.
                .TrackType = source.TrackMode.TrackType
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With
            '----------------AuthSetting(dest) => PublicUserSetting(source)----------------
            With .PublicUserSetting
                ' The public user fields, including the password, are copied as they are, with no
                ' translation.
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
                ' Total, black-and-white and color print counters each carry their limit and on
                ' switch; the black-and-white and color ones also carry IsPrint.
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
                ' Only IsSend is taken from ColorSend.
                .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                With .FunctionLimit
                    ' All of the public user's limits, including print, scan, print-send, copy
                    ' and fax, come from PublicUserSetting.
                    .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                    ' These values are copied directly, without the "Off" to Boolean step the
                    ' server function limits go through above.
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
                    .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                End With
            End With
        End With

        ' The object now held in the caller's dest is the one returned, so both references point
        ' to one setting.
        Return dest

    End Function

    ''' <summary>
    ''' List Convert
    ''' </summary>
    ''' <param name="source">V72Domain</param>
    ''' <returns>V67Domain</returns>
    Public Shared Function ConvertList(ByVal source As V72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Builds a new entry on each call and copies its three fields, so no V67 entry is shared
        ' between lists.
        Dim result As New V67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        result.Index = source.Index
        result.Entry = source.Entry
        result.ActiveDirectoryDomain = source.ActiveDirectoryDomain
        Return result
    End Function

End Class
End Namespace
