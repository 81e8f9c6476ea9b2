' Converts V71 authentication settings into a V613 object. ConvertItem fills a caller-supplied or
' new target with the common mode, the auth mode with its server setting and function limits, the
' track mode and the public user setting. It writes into the nested objects already on that
' target. While the domain list is rebuilt, ConvertList is called once per Active Directory domain
' entry. Most values pass through unchanged; only the auth type, five server function limits and a
' 'UserSelect' track type are translated.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Namespace V71toV613.UserAuth
    ''' <summary>
    ''' Converts authentication mode, server setting, track mode and public user settings from V71
    ''' to V613.
    ''' </summary>
    Public Class CAuthSetting


        ''' <summary>
        ''' When dest is Nothing, a new object is created and stored in the caller's variable. Every
        ''' nested part (CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode,
        ''' PublicUserSetting and its limit objects) is written in place rather than replaced. Both
        ''' source and dest must therefore already carry them, or a NullReferenceException is
        ''' thrown. IsNeedTrack matters only when the source track type is 'UserSelect'.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthSetting, _
                                                 ByRef dest As DataObjectV613.Device.UserAuth.CAuthSetting, _
                                                 IsNeedTrack As Boolean) _
            As DataObjectV613.Device.UserAuth.CAuthSetting

            ' This is the loop index for the domain-list copy below.
            Dim i As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.CAuthSetting
            End If

            With dest
                'Common mode
                With .CommonMode
                    ' The common-mode limit action and both no-authentication flags are copied
                    ' unchanged.
                    .LimitAction = source.CommonMode.LimitAction
                    '20101025 add start
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                    '20101025 add end
                End With

                'Auth mode
                With .AuthMode
                    ' This folds the external-server variant into plain device authentication. For
                    ' example, 'DeviceAndExtServer' becomes 'Device', while 'DeviceAndServer' and
                    ' every other value are copied unchanged.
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

                    'Server setting
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext

                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is replaced with a new one, filled in source order with
                        ' one converted entry per source entry. Nothing is shared with the source
                        ' list, and an empty source leaves the list empty.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        ' All fourteen flags are copied first. Five of them (Print, Scan,
                        ' PrintSend, Copy, FaxSend) are then overwritten just below from the
                        ' string settings, so only the other nine keep the copied boolean.
                        With .FunctionLimit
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
                            .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                            .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload
                        End With

                        ' A value equal to 'Off' disables a function, and any other value enables
                        ' it. For example, EnablePrint2 = 'BlackOnly' sets IsEnablePrint to True
                        ' even if the copied IsEnablePrint was False. A Nothing string also gives
                        ' True, because VB's = compares it as an empty string. The With names the
                        ' source here, so dest is written by its full path.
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

                'Track mode
                With .TrackMode
                    ' The source type is copied first and then tested on dest. With IsNeedTrack
                    ' True, 'UserSelect' becomes 'OnWithUserAuthentication'; with it False,
                    ' 'UserSelect' becomes 'None'. Any other type passes through. CConvertDevice
                    ' supplies IsNeedTrack from the BulkFunctionConvertUserSelect app option.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                ' The public user's identity, password, track fields and print and send limits are
                ' copied unchanged. The password is carried over in whatever form the source holds
                ' it.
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
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    ' The Print, Scan, PrintSend, Copy and FaxSend limits and the remaining
                    ' flags come from the public user's own limits.
                    With .FunctionLimit
                        ' Unlike the server limits above, these values are copied straight across
                        ' with no 'Off' test.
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
                        .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                    End With


                End With

            End With
            ' dest is both returned and written back through the ByRef parameter. A caller that
            ' passes Nothing directly, as CConvertDevice does, gets the result only from the
            ' return value.
            Return dest

        End Function

        ''' <summary>
        ''' Builds a new V613 domain entry from one V71 entry's index, entry and domain fields; a
        ''' Nothing entry throws. The result is returned by assigning it to the function name.
        ''' </summary>
        Public Shared Function ConvertList(ByVal Source As DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim ret As New DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() With {.Index = Source.Index, _
                                                                                                        .Entry = Source.Entry, _
                                                                                                        .ActiveDirectoryDomain = Source.ActiveDirectoryDomain}

            ConvertList = ret
        End Function

    End Class
End Namespace
