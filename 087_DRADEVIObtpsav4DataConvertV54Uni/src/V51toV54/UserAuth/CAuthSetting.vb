' Converts a device's user authentication settings from V51 to V54. ConvertItem walks the nested
' groups (common mode, authentication mode with its server setting, track mode and the public
' user) and copies most fields unchanged. It also derives the V54 string function limits, valued
' "All", "BlackOnly" or "Off", from the V51 boolean flags, and renames one server type.
' ConvertList converts a single Active Directory domain entry and is called once per entry while
' the server setting is built.
Namespace V51toV54.UserAuth

    Public Class CAuthSetting
        ''' <summary>
        ''' Fills dest in place, or creates it when Nothing, and returns it; DataDatatoV54 calls it
        ''' with Nothing. The domain list is rebuilt, but every other group is written into the
        ''' child objects dest already has.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV54.Device.UserAuth.CAuthSetting) As DataObjectV54.Device.UserAuth.CAuthSetting
            Dim jlistIndex As Integer = 0
            If (dest Is Nothing) Then
                dest = New DataObjectV54.Device.UserAuth.CAuthSetting()
            End If

            With dest

                ' The common mode limit action and the no-authentication print and pull-scan
                ' switches are copied unchanged.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With


                ' The authentication type, list display, assigned user, public user and box admin
                ' switches pass through without change.
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    With .ServerSetting
                        ' The V51 server type "NdsOverTcpIp" is stored as "Nds" in V54; every
                        ' other server type is copied unchanged.
                        If (source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp") Then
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
                        ' A new list replaces any entries dest held, so converting twice into the
                        ' same dest does not duplicate domains. Order follows the source index.
                        .ActiveDirectoryDomainInfoList = New DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For jlistIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1 Step 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(jlistIndex)))
                        Next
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
                            ' On the server side each string limit is only "All" or "Off": a true
                            ' flag gives "All" and false gives "Off". "BlackOnly" never arises
                            ' here because no colour setting is consulted.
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

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' The public user's identity, password, track and icon values are copied
                ' unchanged.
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

                    ' The black-and-white and colour print blocks copy their limit values as they
                    ' are. Their IsPrint flags also feed the derived print, print-send and copy
                    ' limits below.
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

                    ' ColorSend.IsSend is copied here, and later it decides between "All" and
                    ' "BlackOnly" for scan and fax send.
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    ' The V54 boolean flags are kept next to the derived string limits, so both
                    ' forms describe the same permission after conversion.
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
                        ' Print, print-send and copy follow one rule. Disabled gives "Off".
                        ' Enabled gives "All" when colour printing is allowed, otherwise
                        ' "BlackOnly" when black-and-white printing is allowed, otherwise "Off".
                        ' For example, IsEnablePrint true, ColorPrint.IsPrint false and
                        ' BwPrint.IsPrint true gives "BlackOnly"; colour wins when both print
                        ' flags are true.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then

                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and fax send depend on ColorSend.IsSend instead of the print flags,
                        ' and an enabled function never maps to "Off". For example, IsEnableScan
                        ' true and IsSend false gives "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then

                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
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
        ''' Creates a new V54 entry, copying Index, Entry and the domain name as they are; the
        ''' source entry is only read.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

    End Class
End Namespace
