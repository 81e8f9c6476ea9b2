' Converts v4.2.1 user-authentication settings to the v5.3 model. ConvertItem walks the source
' section by section: common mode, authentication mode with its server settings, track mode and
' the public-user settings. It copies each field and derives the v5.3 string-valued function
' limits (the members ending in 2) from v4.2.1 boolean flags. ConvertList turns one Active
' Directory domain entry into its v5.3 form and is called once per entry of the server's domain
' list. All derivations read from source, so the order in which destination sections are filled
' does not change the derived values.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V421toV53.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest, creating it through the ByRef parameter when it is Nothing. Every nested
        ''' source object is dereferenced without a check, so all must be present: CommonMode,
        ''' AuthMode with its ServerSetting and FunctionLimit, TrackMode, and PublicUserSetting with
        ''' its counters. dest's nested objects are written in place rather than replaced.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting _
                                                     ) As DataObjectV53.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.CAuthSetting
            With dest
                'Common mode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                'Authentication mode
                With .AuthMode
                    ' Mode values are assigned directly with no mapping table, so each v4.2.1
                    ' member must be assignable to its v5.3 counterpart.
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
                        ' A new list is assigned before the loop, so converting into an existing
                        ' dest replaces its domain entries rather than appending to them. With an
                        ' empty source list the loop runs 0 To -1 and the result stays empty; with
                        ' three entries the result holds three new items in source order.
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        'limit
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            ' Server-side limits only ever become "All" or "Off", each string
                            ' mirroring the boolean copied just above; for example, IsEnableCopy =
                            ' True gives EnableCopy2 = "All". Box, scan-to-USB and manual address
                            ' input have no string counterpart.
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With
                    End With
                End With

                'Track Mode
                With .TrackMode
                    ' Only TrackType is carried over for track mode.
                    .TrackType = source.TrackMode.TrackType
                End With

                'Public User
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
                    'total print
                    With .TotalPrint
                        ' Counter limits and their on flags are copied verbatim; no range check is
                        ' applied to Limit.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    'bw print
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'color print
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'color send
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    'function limit
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' Unlike the server-side limits, the public-user strings can be
                        ' "BlackOnly". Print, print-send and copy are graded by the print
                        ' permissions; scan and fax-send are graded by ColorSend. For print,
                        ' ColorPrint.IsPrint wins and gives "All"; otherwise BwPrint.IsPrint gives
                        ' "BlackOnly". When the function is enabled but neither print flag is set,
                        ' no branch assigns EnablePrint2, so it keeps whatever value dest already
                        ' held.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-send is graded by the same print flags as print, not by ColorSend.
                        ' For example, IsEnablePrintSend = True, ColorPrint.IsPrint = False and
                        ' BwPrint.IsPrint = True gives "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan has only two enabled outcomes: ColorSend.IsSend = True gives "All"
                        ' and anything else gives "BlackOnly", so the black-and-white print flag
                        ' plays no part.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy follows the print flags. For example, IsEnableCopy = True with
                        ' ColorPrint.IsPrint = True gives "All" whatever BwPrint says; with both
                        ' print flags False, EnableCopy2 is left as dest held it.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If


                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax-send mirrors scan: when enabled it is graded by ColorSend.IsSend
                        ' alone into "All" or "BlackOnly", and otherwise it is "Off".
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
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
        ''' Converts a single domain entry into a new v5.3 object, copying Index, Entry and the
        ''' domain name; the source entry must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                          ) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim item As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With item
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return item
        End Function

    End Class
End Namespace
