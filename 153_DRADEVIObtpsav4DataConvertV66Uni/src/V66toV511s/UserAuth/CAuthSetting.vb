' Converts the V66 authentication settings into V511s ones. ConvertItem works section by section:
' common mode, auth mode (server settings, domain list, function limits), track mode, then the
' public user. Most fields are copied unchanged, but several are rewritten. Combined auth types
' are reduced to one, a "UserSelect" track type is resolved from IsNeedTrack, and the string
' function-limit fields override the Boolean ones just copied. The public user's print and send
' permissions are derived from those strings. ConvertList converts one domain info entry and is
' called once per entry while the domain list is rebuilt.
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter

Namespace V66toV511s.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV511s.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) As DataObjectV511s.Device.UserAuth.CAuthSetting
            ' Loop counter for the domain list copy.
            Dim index As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV511s.Device.UserAuth.CAuthSetting
            End If
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
                    ' A "DeviceAndServer" source takes the source's DefaultAuthType instead. For
                    ' example, DefaultAuthType "Device" gives an AuthType of "Device".
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    ElseIf (source.AuthMode.AuthType = "DeviceAndExtServer") Then
                        ' KdPlugin1.6 doesn't support key & card
                        .AuthType = "Device"
                    Else
                        ' Any other auth type, such as "Device", is copied unchanged.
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
                        ' The destination domain list is always replaced by a new one. Source
                        ' entries are converted one at a time and appended in index order.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                            .ActiveDirectoryDomainInfoList.Add(V66toV511s.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                        Next

                        ' These Boolean copies come first on purpose: the string checks below
                        ' overwrite five of them. Box, ScanToUsb, ManualInput, AuthDevice,
                        ' MobilePrint, UsbRead and WebBrowser keep the copied values.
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

                            ' Inside this block the With refers to the source, so destination
                            ' fields are written through dest explicitly. Only a value of exactly
                            ' "Off" gives False. Any other value, such as "All" or "BlackOnly",
                            ' gives True, whatever the Boolean copied above said.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                If (.EnablePrint2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If

                                If (.EnablePrintSend2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End If

                                If (.EnableCopy2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End If

                                If (.EnableScan2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End If

                                If (.EnableFaxSend2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End If

                            End With
                        End With
                    End With
                End With

                ' The track type is copied first and then resolved, because the destination only
                ' receives the concrete types below in place of "UserSelect".
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' Only "UserSelect" is rewritten. For example, with IsNeedTrack True it
                    ' becomes "OnWithUserAuthentication", with False it becomes "None", and any
                    ' other track type is left as copied.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                ' The public user fields are copied as they are, including the password.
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
                    ' The IsPrint values copied here and for ColorPrint are overwritten further
                    ' down from the print, print-send and copy strings. Only the limits survive
                    ' from the source.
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
                    ' This copied IsSend is overwritten further down from the scan and fax-send
                    ' strings.
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    ' Same order as in the server function limit: the Booleans are copied first
                    ' and then five of them are overridden by the string fields.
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

                        With source.PublicUserSetting.FunctionLimit
                            If (.EnablePrint2 = "Off") Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                            End If

                            If (.EnablePrintSend2 = "Off") Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                            End If

                            If (.EnableCopy2 = "Off") Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                            End If

                            If (.EnableScan2 = "Off") Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                            End If

                            If (.EnableFaxSend2 = "Off") Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                            ' Calc for User Properties
                            ' ColorPrint.IsPrint
                            ' BwPrint.IsPrint
                            If (.EnablePrint2 = "All" _
                            OrElse .EnablePrintSend2 = "All" _
                            OrElse .EnableCopy2 = "All") Then


                                ' An "All" in any of print, print-send or copy enables both colour
                                ' and black-and-white printing. This branch is checked first, so
                                ' EnablePrint2 "BlackOnly" with EnableCopy2 "All" still sets both
                                ' to True.
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf (.EnablePrint2 = "BlackOnly" _
                            OrElse .EnablePrintSend2 = "BlackOnly" _
                            OrElse .EnableCopy2 = "BlackOnly") Then
                                ' Reached when none of the three is "All" but at least one is
                                ' "BlackOnly". For example, copy "BlackOnly" with print and
                                ' print-send "Off" gives colour False and black-and-white True.
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                ' Any other combination, for example all three "Off", disables
                                ' both. Scan and fax values play no part here.
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            ' Sending is disabled only when both scan and fax-send are exactly
                            ' "Off". For example, scan "Off" with fax "All" leaves IsSend True.
                            If (.EnableScan2 = "Off" _
                               AndAlso .EnableFaxSend2 = "Off") Then
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If
                        End With
                    End With
                End With

            End With
            ' Returns the same object that the ByRef dest now refers to.
            Return dest
        End Function
        ''' <summary>
        ''' Converts a single domain info entry, not a list. Each call returns a new object holding
        ''' the copied index, entry flag and domain name.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim Item As DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = New DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With Item
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            ConvertList = Item
        End Function
    End Class
End Namespace
