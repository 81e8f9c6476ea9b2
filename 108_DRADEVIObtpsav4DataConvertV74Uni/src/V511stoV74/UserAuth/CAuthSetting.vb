' Converts V511s user authentication settings into the V74 object. It copies the common mode, the
' authentication mode with its server settings, the track mode and the public user setting field
' by field into the nested objects of the destination. ConvertItem creates the destination when
' the caller passes Nothing and rebuilds the Active Directory domain list by calling ConvertList
' once per entry. It then derives the string fields ending in 2 from boolean flags of the source.
' For server settings these strings are only "All" or "Off", while for the public user they also
' depend on the print and send colour options and can become "BlackOnly".
Option Explicit On

Namespace V511stoV74.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' dest is ByRef: passing Nothing, as the device converter does, makes this method create
        ''' the object and write it back to the caller's variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting

            Dim iIndex As Integer = 0

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting
            With dest
                ' Precondition: dest's CommonMode, AuthMode, ServerSetting, FunctionLimit,
                ' TrackMode and PublicUserSetting objects must already exist, because these With
                ' blocks fill them in place without creating them.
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
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is always replaced with a new empty one before it is
                        ' filled. Entries from an earlier dest are discarded, and the result holds
                        ' exactly the source's entries in source order. An empty source list
                        ' leaves it empty.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        For iIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' ConvertList returns a new V74 entry for each source entry, so the
                            ' two lists share no entry objects.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(iIndex)))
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
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                            ' Server-setting strings depend only on the matching boolean: True
                            ' gives "All" and False gives "Off", with no colour distinction. For
                            ' example, IsEnableCopy True sets EnableCopy2 to "All". The same rule
                            ' is repeated for scan, print send, fax send and print.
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

                ' Only the track type is carried over for the track mode.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' The public user's identity, credential and track fields are copied unchanged,
                ' including the password and its overwrite flag.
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

                    ' Limits are copied as they are. The ColorPrint, BwPrint and ColorSend flags
                    ' copied in these blocks also drive the derived strings further down.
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

                    'function
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                        ' Print rule: disabled gives "Off". Enabled with colour print gives "All",
                        ' and colour wins whatever the black-and-white flag says. Enabled with
                        ' only black-and-white print gives "BlackOnly"; for example, IsEnablePrint
                        ' True, ColorPrint.IsPrint False and BwPrint.IsPrint True gives
                        ' "BlackOnly". When print is enabled but neither print flag is set,
                        ' EnablePrint2 is not assigned and keeps the value dest already had.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Print send follows the print rule and is decided by the same ColorPrint
                        ' and BwPrint flags. Like print, it is left unassigned when neither flag
                        ' is set.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan is decided by ColorSend alone: when enabled, it gives "All" if
                        ' colour sending is allowed and "BlackOnly" otherwise. Unlike print, it is
                        ' therefore always assigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy uses the print flags, not the send flag. Enabled with colour print
                        ' gives "All", with only black-and-white print it gives "BlackOnly", and
                        ' with neither it leaves EnableCopy2 unchanged.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send mirrors scan and is keyed on ColorSend; for example, enabled
                        ' with IsSend False gives "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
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
        ''' Converts one Active Directory domain entry into a new V74 object by copying its index,
        ''' entry and domain name. ConvertItem calls it once for each list item.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo With {.Index = source.Index, .Entry = source.Entry, .ActiveDirectoryDomain = source.ActiveDirectoryDomain}
        End Function
    End Class
End Namespace
