' Converts a V62 user authentication setting into the V74 form, writing into a given or newly
' created destination block by block: common mode, then auth mode with its server setting and
' Active Directory domain list, then track mode, then the public user setting. Most values are
' copied unchanged, with three exceptions. A DeviceAndServer auth type collapses to the default
' auth type, a UserSelect track type is resolved by the IsNeedTrack flag, and five server-side
' function permissions are taken from their string fields rather than the boolean ones.
' ConvertList turns each domain entry into a new V74 entry. The source's nested objects are read
' without null checks.
Imports V62 = DRADEVIO.bt.psa.v4.DataObjectV62
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth

Namespace V62toV74.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V62.Device.UserAuth.CAuthSetting,
                                               ByRef dest As V74.CAuthSetting,
                                               ByVal IsNeedTrack As Boolean) _
                                               As V74.CAuthSetting
            Dim _serverIdx As Integer = 0

            ' CConvertDevice passes Nothing here, so a new setting is made; an existing object
            ' from a caller would instead be overwritten field by field.
            If dest Is Nothing Then dest = New V74.CAuthSetting

            With dest

                'CommonMode
                With .CommonMode
                    ' CommonMode, AuthMode, TrackMode and PublicUserSetting are never created
                    ' here, so the destination's constructor must supply them.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                'AuthMode
                With .AuthMode
                    ' V74 keeps a single auth type, so the combined value DeviceAndServer is
                    ' replaced by the source's DefaultAuthType; any other value is copied
                    ' unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    'ServerSetting
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is always replaced and never appended to, so converting
                        ' into an existing dest does not pile up entries from an earlier run.
                        .ActiveDirectoryDomainInfoList = New V74.Parameter.CActiveDirectoryDomainInfoList _
                        ()

                        ' Each source entry becomes a new V74 entry via ConvertList, in the same
                        ' order; an empty list leaves the new list empty, but the source list
                        ' itself must not be Nothing.
                        For _serverIdx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(
                            ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(_serverIdx))
                            )
                        Next

                        With .FunctionLimit
                            ' These booleans are copied first; five of them (print, scan, print
                            ' send, copy and fax send) are overwritten just below by the string
                            ' fields.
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
                            ' The With block points at the source, so the destination is written
                            ' through its full path. Only the exact string Off disables a
                            ' function; any other value, including Nothing, enables it. Example:
                            ' IsEnableCopy True with EnableCopy2 Off ends as False, and
                            ' IsEnableCopy False with EnableCopy2 On ends as True.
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

                'TrackMode
                With .TrackMode
                    ' The type is copied first and then adjusted, so the check below reads the
                    ' copied value.
                    .TrackType = source.TrackMode.TrackType
                    ' Only UserSelect is remapped: with IsNeedTrack True it becomes
                    ' OnWithUserAuthentication, otherwise None; every other track type passes
                    ' through as is.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If

                End With

                'PublicUserSetting
                With .PublicUserSetting
                    ' The public user is copied field by field, including its password value, with
                    ' no validation.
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

                    'TotalPrint
                    With .TotalPrint
                        ' Print counters are copied as they are; a limit value is not checked
                        ' against its on flag.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    'BwPrint
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    ' Colour print mirrors the black-and-white block; colour send carries only its
                    ' send flag.
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    With .FunctionLimit
                        ' Unlike the server-side block, the public user's function limits are
                        ' copied straight across with no string-to-boolean conversion.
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

            Return dest
        End Function

        ''' <summary>
        ''' Converts one Active Directory domain entry, not a whole list, into a new V74 object;
        ''' ConvertItem calls it once per element.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V74.Parameter.CActiveDirectoryDomainInfo
            Dim target As New V74.Parameter.CActiveDirectoryDomainInfo

            With target
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return target
        End Function

    End Class

End Namespace
