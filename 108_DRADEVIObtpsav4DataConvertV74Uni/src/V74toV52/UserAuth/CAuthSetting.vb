' Converts a V74 user-authentication setting into the V52 form. ConvertItem walks the common mode,
' the authentication mode with its server settings, the track mode and the public-user setting in
' turn, copying most values directly. It translates three kinds of value: the external-server auth
' type, the string-valued server function limits, and the user-select track type. ConvertList
' turns one Active Directory domain entry into a new V52 entry and is called once per domain from
' ConvertItem. The destination may be supplied for in-place update or passed as Nothing to have a
' new one created.
Imports DRADEVIO.bt.psa.v4

Namespace V74toV52.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' IsNeedTrack only matters when the source track type is "UserSelect"; it chooses the V52
    ''' value that replaces it.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV52.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV52.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0


        ' Because dest is ByRef, a Nothing argument is replaced by the new object and the caller's
        ' variable sees it too.
        If dest Is Nothing Then
            dest = New DataObjectV52.Device.UserAuth.CAuthSetting
        End If

        With dest
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn

            End With

            With .AuthMode
                ' "DeviceAndExtServer" becomes "Device"; every other auth type, "DeviceAndServer"
                ' included, is copied unchanged. For example, "DeviceAndExtServer" yields
                ' "Device", while "Device" stays "Device".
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

                    ' The domain list is always replaced by a new one. Entries already in dest are
                    ' discarded, and the result holds exactly the converted source domains in
                    ' source order.
                    .ActiveDirectoryDomainInfoList = New DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next

                    With .FunctionLimit
                        ' The Print, Scan, PrintSend, Copy and FaxSend flags copied here are
                        ' overwritten further down from the string-valued fields. Only Box,
                        ' ScanToUsb, EnableAddressManualInput, AuthDevice, MobilePrint, UsbRead
                        ' and WebBrowser keep the value copied in this block.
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

                        ' This inner With rebinds the leading dot to the source's function limit,
                        ' which is why every target below is written out in full through dest.
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Only a value equal to "Off" disables the function. Any other string,
                            ' including Nothing, enables it, so a multi-valued V74 limit is
                            ' reduced to a plain on/off flag. Each of the five checks below
                            ' follows the same rule for its own function.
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
                ' The source track type is copied first and then tested on the destination, so
                ' only "UserSelect" is rewritten and every other value passes through.
                .TrackType = source.TrackMode.TrackType

                ' "UserSelect" becomes "OnWithUserAuthentication" when IsNeedTrack is True and
                ' "None" when it is False.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            ' Public-user values are copied unchanged, including the password and the string
            ' function-limit fields. Unlike the server function limits above, these strings are
            ' not reduced to on/off flags.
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

                ' Only IsSend is taken from ColorSend.
                .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

                With .FunctionLimit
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

        Return dest

    End Function

    ''' <summary>
    ''' Builds a new V52 domain entry from a single V74 entry by copying Index, Entry and
    ''' ActiveDirectoryDomain. ConvertItem calls it once per element of the source domain list.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim _ActiveDirectoryDomainInfo As New DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

        _ActiveDirectoryDomainInfo.Index = source.Index
        _ActiveDirectoryDomainInfo.Entry = source.Entry
        _ActiveDirectoryDomainInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

        Return _ActiveDirectoryDomainInfo

    End Function

End Class

End Namespace
