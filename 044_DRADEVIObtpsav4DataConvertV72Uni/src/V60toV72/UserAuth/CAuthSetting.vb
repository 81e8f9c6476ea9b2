' Converts a V60 user-authentication setting into its V72 form. ConvertItem walks the common mode,
' the auth mode with its server settings, the tracking mode and the public-user settings, copying
' most fields directly. It applies three translations. A DeviceAndServer auth type collapses to
' its default type, string-valued server function limits decide five boolean flags, and a
' UserSelect tracking type is resolved from the caller's flag. ConvertList copies one Active
' Directory domain entry and is called once per list item.
Namespace V60toV72.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' IsNeedTrack matters only when the source tracking type is UserSelect. dest follows the
        ''' fill-or-create rule, so an object passed in is changed in place and returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal [source] As DataObjectV60.Device.UserAuth.CAuthSetting, ByRef [dest] As DataObjectV72.Device.UserAuth.CAuthSetting, IsNeedTrack As Boolean) As DataObjectV72.Device.UserAuth.CAuthSetting
            Dim index As Integer = 0

            If [dest] Is Nothing Then
                [dest] = New DataObjectV72.Device.UserAuth.CAuthSetting()
            End If

            ' obj and [dest] refer to the same object, so the later writes made through [dest]
            ' inside the With blocks change the same values being filled through obj.
            Dim obj As DataObjectV72.Device.UserAuth.CAuthSetting = [dest]

            With obj

                With .CommonMode
                    .LimitAction = [source].CommonMode.LimitAction
                    .IsNoAuthPrintOn = [source].CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = [source].CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
                    ' A DeviceAndServer source is not copied as is; the source's DefaultAuthType
                    ' is written instead, so DeviceAndServer with a default of X yields X. Every
                    ' other value is copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = [source].AuthMode.AuthType
                    End If
                    ' The remaining auth-mode fields are copied as is, whichever auth type was
                    ' chosen above.
                    .IsListOn = [source].AuthMode.IsListOn
                    .AssignedAuthUser = [source].AuthMode.AssignedAuthUser
                    .IsPublicUser = [source].AuthMode.IsPublicUser
                    .IsBoxAdmin = [source].AuthMode.IsBoxAdmin

                    With .ServerSetting
                        .ServerType = [source].AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = [source].AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = [source].AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = [source].AuthMode.ServerSetting.NdsTree
                        .NdsContext = [source].AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = [source].AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = [source].AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The V72 list is replaced with a new empty one before filling, so entries
                        ' on a reused dest are dropped. The result holds exactly one converted
                        ' entry per source entry, in the same order.
                        .ActiveDirectoryDomainInfoList = New DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For index = 0 To [source].AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList([source].AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                        Next
                        ' The boolean limits are first copied directly. Those without a string
                        ' counterpart in the block below keep these copied values.
                        With .FunctionLimit
                            .IsEnablePrint = [source].AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = [source].AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = [source].AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = [source].AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = [source].AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = [source].AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = [source].AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput = [source].AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput

                            .IsEnableAuthDevice = [source].AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = [source].AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = [source].AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = [source].AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            .IsEnableFileUpload = [source].AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                            .IsEnableFileDownload = [source].AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload

                            ' These string fields are read after the boolean copies above and
                            ' override IsEnablePrint, IsEnablePrintSend, IsEnableCopy,
                            ' IsEnableScan and IsEnableFaxSend. For those five, the V60 boolean
                            ' has no effect on the result.
                            With [source].AuthMode.ServerSetting.FunctionLimit
                                ' Only a value equal to Off disables the function. Any other
                                ' value, including Nothing, which Visual Basic compares as an
                                ' empty string, enables it.
                                If .EnablePrint2 = "Off" Then
                                    [dest].AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    [dest].AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If

                                If .EnablePrintSend2 = "Off" Then
                                    [dest].AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    [dest].AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End If

                                If .EnableCopy2 = "Off" Then
                                    [dest].AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                Else
                                    [dest].AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End If

                                If .EnableScan2 = "Off" Then
                                    [dest].AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    [dest].AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End If

                                If .EnableFaxSend2 = "Off" Then
                                    [dest].AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    [dest].AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End If
                            End With
                        End With
                    End With

                End With

                With .TrackMode
                    .TrackType = [source].TrackMode.TrackType
                    ' The check runs on the value just copied: UserSelect becomes
                    ' OnWithUserAuthentication when IsNeedTrack is True and None when it is False.
                    ' Any other tracking type passes through unchanged.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                ' Public-user details, including the password, the track and the print limits, are
                ' copied field for field without checks or transformation.
                With .PublicUserSetting
                    .AuthNo = [source].PublicUserSetting.AuthNo
                    .UserType = [source].PublicUserSetting.UserType
                    .Address = [source].PublicUserSetting.Address
                    .UserName = [source].PublicUserSetting.UserName
                    .OverWritePassword = [source].PublicUserSetting.OverWritePassword
                    .Password = [source].PublicUserSetting.Password
                    .TargetTrackType = [source].PublicUserSetting.TargetTrackType
                    .TrackID = [source].PublicUserSetting.TrackID
                    .TrackName = [source].PublicUserSetting.TrackName
                    .IconID = [source].PublicUserSetting.IconID
                    With .TotalPrint
                        .Limit = [source].PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = [source].PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    With .BwPrint
                        .IsLimitOn = [source].PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = [source].PublicUserSetting.BwPrint.IsPrint
                        .Limit = [source].PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = [source].PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = [source].PublicUserSetting.ColorPrint.IsPrint
                        .Limit = [source].PublicUserSetting.ColorPrint.Limit
                    End With
                    ' Only IsSend is copied for colour sending; no other member of ColorSend is
                    ' set here.
                    .ColorSend.IsSend = [source].PublicUserSetting.ColorSend.IsSend

                    With .FunctionLimit
                        ' Unlike the server-side limits, the public user's function limits are
                        ' copied directly, with no Off-to-boolean mapping.
                        .EnablePrint = [source].PublicUserSetting.FunctionLimit.EnablePrint
                        .EnableScan = [source].PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = [source].PublicUserSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = [source].PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = [source].PublicUserSetting.FunctionLimit.EnableFaxSend

                        .IsEnableBox = [source].PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = [source].PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = [source].PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = [source].PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = [source].PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = [source].PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = [source].PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                        .IsEnableFileUpload = [source].PublicUserSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = [source].PublicUserSetting.FunctionLimit.IsEnableFileDownload
                    End With
                End With

            End With

            Return [dest]
        End Function

        ''' <summary>
        ''' Converts a single domain entry, not a whole list, into a new V72 object. ConvertItem
        ''' calls it once per element, so each result is a separate object from its source.
        ''' </summary>
        Public Shared Function ConvertList(ByVal [source] As DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

            dest.Index = source.Index
            dest.Entry = source.Entry
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain

            Return dest
        End Function

    End Class
End Namespace
