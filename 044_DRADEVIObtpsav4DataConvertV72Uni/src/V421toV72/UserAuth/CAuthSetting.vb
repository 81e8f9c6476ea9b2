' Copies the user-authentication settings from V421 to V72: common mode, auth mode with its server
' settings and domain list, track mode, and the public-user setting. Most fields are plain copies.
' It also derives V72's string permission fields (the names ending in 2, set to "All", "BlackOnly"
' or "Off") from V421's boolean function limits. For the public user it combines those limits with
' the colour and black-and-white print flags and the colour-send flag. ConvertList converts a
' single Active Directory domain entry and is called once per element while the domain list is
' rebuilt.
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4

Namespace V421toV72.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is reused if given and created when Nothing; the caller in this document passes
        ''' Nothing. Nested parts such as CommonMode, AuthMode, ServerSetting, FunctionLimit and
        ''' PublicUserSetting are reached with no null check, so they must exist on both the source
        ''' and the destination.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V421.CAuthSetting, ByRef dest As DataObjectV72.Device.UserAuth.CAuthSetting) As DataObjectV72.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            With source

                If dest Is Nothing Then
                    dest = New DataObjectV72.Device.UserAuth.CAuthSetting
                End If
                With dest
                    'CommonMode
                    With .CommonMode
                        .LimitAction = source.CommonMode.LimitAction
                        .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                        .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                    End With
                    'AuthMode
                    With .AuthMode

                        .AuthType = source.AuthMode.AuthType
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
                            ' The domain list is replaced with a new one on every call, and
                            ' entries are appended in source order, so a 3-entry source gives a
                            ' 3-entry list with the same order.
                            .ActiveDirectoryDomainInfoList = New Parameter.CActiveDirectoryDomainInfoList
                            For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                            Next
                            With .FunctionLimit
                                .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                                .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                                .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                                .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                                .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                                .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                                .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                                .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                                ' For the server setting each string is derived only from its own
                                ' boolean: True gives "All" and False gives "Off", so "BlackOnly"
                                ' is never produced here. For example, IsEnableCopy = True sets
                                ' EnableCopy2 = "All". Box, scan-to-USB and manual address input
                                ' have no string counterpart.
                                If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                    .EnableCopy2 = "All"
                                Else
                                    .EnableCopy2 = "Off"
                                End If
                                If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                                    .EnableScan2 = "All"
                                Else
                                    .EnableScan2 = "Off"
                                End If
                                If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                                    .EnablePrintSend2 = "All"
                                Else
                                    .EnablePrintSend2 = "Off"
                                End If
                                If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                                    .EnableFaxSend2 = "All"
                                Else
                                    .EnableFaxSend2 = "Off"
                                End If
                                If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                                    .EnablePrint2 = "All"
                                Else
                                    .EnablePrint2 = "Off"
                                End If
                            End With
                        End With

                    End With
                    'TrackMode
                    With .TrackMode
                        ' Only TrackType is carried over for track mode.
                        .TrackType = source.TrackMode.TrackType
                    End With
                    'PublicUserSetting
                    With .PublicUserSetting
                        .AuthNo = source.PublicUserSetting.AuthNo
                        .UserType = source.PublicUserSetting.UserType
                        .Address = source.PublicUserSetting.Address
                        .UserName = source.PublicUserSetting.UserName
                        ' Both the password and its overwrite flag are copied unchanged.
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


                        With .FunctionLimit
                            .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                            .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                            ' When print is enabled, the colour print flag takes precedence and
                            ' gives "All"; otherwise the black-and-white flag gives "BlackOnly".
                            ' For example, IsEnablePrint = True, ColorPrint.IsPrint = False and
                            ' BwPrint.IsPrint = True give "BlackOnly". If both print flags are
                            ' False, EnablePrint2 is not assigned and keeps whatever value dest
                            ' already held.
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                                If source.PublicUserSetting.ColorPrint.IsPrint Then
                                    .EnablePrint2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            ' Print-send follows the same print flags as print, not the send flag,
                            ' and likewise stays unassigned when both print flags are False.
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                                If source.PublicUserSetting.ColorPrint.IsPrint Then
                                    .EnablePrintSend2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            ' Scan depends on ColorSend.IsSend alone, so an enabled scan is always
                            ' either "All" or "BlackOnly" and is never left unassigned.
                            If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                                If source.PublicUserSetting.ColorSend.IsSend Then
                                    .EnableScan2 = "All"
                                Else
                                    .EnableScan2 = "BlackOnly"
                                End If
                            Else
                                .EnableScan2 = "Off"
                            End If

                            ' Copy uses the print rule: colour print first, then black-and-white,
                            ' and unchanged when neither is set.
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                                If source.PublicUserSetting.ColorPrint.IsPrint Then
                                    .EnableCopy2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            ' Fax send mirrors scan, deciding between "All" and "BlackOnly" by the
                            ' colour-send flag only.
                            If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                                If source.PublicUserSetting.ColorSend.IsSend Then
                                    .EnableFaxSend2 = "All"
                                Else
                                    .EnableFaxSend2 = "BlackOnly"
                                End If
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                        End With
                    End With
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Converts one domain entry into a new V72 object carrying the same Index, Entry and
        ''' domain name; the source entry must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V421.Parameter.CActiveDirectoryDomainInfo) As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return New DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() With {.Index = source.Index, _
                                                                                         .Entry = source.Entry, _
                                                                                         .ActiveDirectoryDomain = source.ActiveDirectoryDomain}
        End Function
    End Class

End Namespace
