' Converts V50 user-authentication settings to V61. ConvertItem walks the common mode, the
' authentication mode with its server settings and Active Directory domain list, the track mode
' and the public user setting, copying each field into the matching V61 sub-object. Two places
' change data instead of copying it. The server type NdsOverTcpIp becomes Nds. The public user's
' five V61 string function limits, such as EnablePrint2, are derived from V50 on/off flags
' combined with the color and black-and-white print or send permissions. ConvertList converts one
' Active Directory domain entry and is called once per entry.
Imports DevObjV6 = DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth
Imports DevObjV6Parameter = DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter
Imports DevObjV5 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DevObjV5Parameter = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter

Namespace V50toV61.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Export convert process
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DevObjV5.CAuthSetting, ByRef dest As DevObjV6.CAuthSetting) As DevObjV6.CAuthSetting
            Dim intLoopCount As Integer = 0

            'check destination is null or not
            If dest Is Nothing Then
                ' A Nothing dest is replaced by a new object, which also reaches the caller
                ' through the ByRef parameter. A non-Nothing dest is overwritten field by field.
                ' The nested sub-objects (CommonMode, AuthMode, ServerSetting, FunctionLimit,
                ' TrackMode, PublicUserSetting and its print and send parts) are written into, not
                ' created, so they must already exist on dest.
                dest = New DevObjV6.CAuthSetting
            End If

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
                        ' NdsOverTcpIp is the only server type renamed, and it must match exactly.
                        ' Any other value, including Nothing, is copied unchanged; for example,
                        ' Nds stays Nds.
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
                        ' The domain list is replaced with a new empty list and refilled from the
                        ' source, so entries on an existing dest are dropped. The source list must
                        ' not be Nothing, because its Count is read.
                        .ActiveDirectoryDomainInfoList = New DevObjV6Parameter.CActiveDirectoryDomainInfoList
                        For intLoopCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intLoopCount)))
                        Next

                        ' Server-side function limits are copied as they are, including the
                        ' EnableCopy2-style fields already present in the V50 data. Only the
                        ' public user's limits below are derived.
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
                            .EnableCopy2 = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2
                            .EnableScan2 = source.AuthMode.ServerSetting.FunctionLimit.EnableScan2
                            .EnablePrintSend2 = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2
                            .EnableFaxSend2 = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2
                            .EnablePrint2 = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2
                            .EnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.EnableFileUpload
                            .EnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.EnableFileDownload
                        End With
                    End With
                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' Public user identity, password, track and icon fields are copied directly with
                ' no change of form.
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

                    ' TotalPrint carries only a limit and its switch. BwPrint and ColorPrint also
                    ' carry the IsPrint permissions that the code below reads to derive the V61
                    ' print and copy modes.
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

                    ' The V50 on/off function limits are copied first, then the five string fields
                    ' ending in 2 are derived from them.
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                        .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload

                        ' Print off gives Off. Print on with ColorPrint.IsPrint gives All, even if
                        ' BwPrint.IsPrint is false. Print on with only BwPrint.IsPrint gives
                        ' BlackOnly. If print is on but neither IsPrint is set, no branch assigns,
                        ' and EnablePrint2 keeps whatever dest already held.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Same rule as EnablePrint2, keyed on IsEnablePrintSend. It still reads
                        ' the print permissions, not ColorSend.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan uses ColorSend.IsSend instead. Scan on with IsSend true gives All,
                        ' and scan on with it false gives BlackOnly, so every enabled case is
                        ' assigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy is decided from the print permissions, with the same three outcomes
                        ' and the same unassigned case as EnablePrint2.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send follows the scan rule: ColorSend.IsSend picks All or BlackOnly,
                        ' and a disabled fax gives Off.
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

            Return dest
        End Function

        ''' <summary>
        ''' Copies one domain entry's Index, Entry and domain name into a new V61 entry. ConvertItem
        ''' calls it once per source entry, so list order and indexes are preserved.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DevObjV5Parameter.CActiveDirectoryDomainInfo) As DevObjV6Parameter.CActiveDirectoryDomainInfo
            Dim destination As New DevObjV6Parameter.CActiveDirectoryDomainInfo
            With destination
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return destination
        End Function

    End Class
End Namespace
