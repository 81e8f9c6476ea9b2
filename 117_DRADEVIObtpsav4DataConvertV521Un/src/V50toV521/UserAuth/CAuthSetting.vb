' Converts V50 user-authentication settings into the V521 model. ConvertItem walks the common
' mode, the authentication mode with its server settings and function limits, the track mode and
' the public user setting, copying most values straight across. Data is transformed in two places.
' The server type NdsOverTcpIp is renamed Nds. The public user's five All/BlackOnly/Off function
' limits are derived from the V50 enable flags combined with the colour and black-and-white
' permissions, while the authentication-mode limits copy those values directly. ConvertList
' converts one Active Directory domain entry and is applied to each entry of the server's list.
Imports V50Administration = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports V521Administration = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth


Namespace V50toV521.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As V50Administration.CAuthSetting, ByRef dest As V521Administration.CAuthSetting) As V521Administration.CAuthSetting
            ' Nothing creates a new V521 setting, which then reaches the caller through ByRef as
            ' well as through the return value. An existing dest is updated in place, sub-object
            ' by sub-object.
            If dest Is Nothing Then dest = New V521Administration.CAuthSetting

            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    With .ServerSetting
                        ' Only the exact value NdsOverTcpIp is rewritten; any other server type
                        ' string, including Nds itself, passes through unchanged.
                        If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
                            .ServerType = "Nds"
                        Else
                            .ServerType = source.AuthMode.ServerSetting.ServerType
                        End If


                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is always replaced by a new one, so entries already on
                        ' dest are dropped. The V50 list must not be Nothing, because its Count is
                        ' read.
                        .ActiveDirectoryDomainInfoList = New V521Administration.Parameter.CActiveDirectoryDomainInfoList
                        Dim i As Integer = 0
                        ' i starts at 0, so the loop covers every source index in order. With two
                        ' source domains, indexes 0 and 1 are converted and added; an empty source
                        ' leaves the new list empty.
                        For i = i To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint ''v2.0 Add
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan ''v2.0 Add
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend ''v2.0 Add
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy ''v2.0 Add
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend ''v2.0 Add
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox ''v2.0 Add
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb  ''2011/08/08 Add

                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput ''2011/08/08 Add
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice 'v4.0 Add
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint 'v4.1 Add
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead 'v4.1 Add
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser 'v4.1 Add
                            ' Here the V521 All/BlackOnly/Off values are copied directly from V50,
                            ' unlike the public user limits below, which are computed.
                            .EnableCopy2 = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2
                            .EnableScan2 = source.AuthMode.ServerSetting.FunctionLimit.EnableScan2
                            .EnablePrintSend2 = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2
                            .EnableFaxSend2 = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2
                            .EnablePrint2 = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2
                        End With
                    End With

                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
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
                    ' The per-user limits and their switches are copied unchanged. TotalPrint has
                    ' no IsPrint flag, only a limit and its on switch.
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
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb '2011/08/08 Add
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice 'v4.0 Add
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint 'v4.1 Add
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead 'v4.1 Add
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser 'v4.1 Add

                        'Print
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            ' When printing is enabled, colour permission wins: ColorPrint.IsPrint
                            ' gives All, otherwise BwPrint.IsPrint gives BlackOnly. If neither is
                            ' set, EnablePrint2 is not assigned and keeps whatever dest held. For
                            ' example, IsEnablePrint True with both IsPrint flags False leaves the
                            ' prior value.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            ' A disabled V50 function maps to Off, whatever the colour or
                            ' black-and-white flags say.
                            .EnablePrint2 = "Off"
                        End If
                        'PrintSend
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            ' PrintSend uses the print permissions, not ColorSend. It follows the
                            ' same All/BlackOnly precedence and leaves the value unassigned when
                            ' neither print flag is set.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        'Scan
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            ' Scan depends only on ColorSend.IsSend and always gets a value.
                            ' Enabled scanning without colour sending becomes BlackOnly, even when
                            ' BwPrint.IsPrint is False.
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        'Copy
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            ' Copy follows the print rules. For example, IsEnableCopy True,
                            ' ColorPrint.IsPrint False and BwPrint.IsPrint True gives BlackOnly;
                            ' with both IsPrint flags False, EnableCopy2 stays as dest held it.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        'FaxSend
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            ' Fax sending mirrors Scan and is keyed on ColorSend.IsSend, so when
                            ' enabled it is always All or BlackOnly.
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

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal source As V50Administration.Parameter.CActiveDirectoryDomainInfo) As V521Administration.Parameter.CActiveDirectoryDomainInfo
            ' Builds a new entry on every call and copies the index, the Entry value and the
            ' domain name; source must not be Nothing.
            Dim dest As New V521Administration.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

    End Class
End Namespace
