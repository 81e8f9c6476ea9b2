' Converts the V511s user authentication settings into the V613 form. ConvertItem fills or creates
' the destination and copies the common mode, the authentication mode with its server settings,
' the track mode and the public user settings. It calls ConvertList once per Active Directory
' domain entry. Besides direct copies, it derives the string permission fields ending in 2 from
' the boolean function limits: server settings get only "All" or "Off", while the public user's
' values can also be "BlackOnly", depending on its color print, black-and-white print and color
' send flags. Both methods are shared and stateless.
Imports DRADEVIO.bt.psa.v4.DataObjectV613

Namespace V511stoV613.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' config
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            ' dest is ByRef, so when it is Nothing the new instance is written back to the
            ' caller's variable as well as returned. The nested blocks used below are read from
            ' this object and are not created here.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting
            End If
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    ' The authentication type, list display, assigned user, public user and box
                    ' administrator settings are copied as they are.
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
                        ' The domain list is replaced by a new collection before it is filled, so
                        ' entries already on dest are discarded. Entries are appended in source
                        ' index order, and an empty source list leaves the new list empty.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' ConvertList turns each source entry into a new V613 entry carrying
                            ' its index, entry and domain values.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next
                        With .FunctionLimit
                            ' The boolean function limits are copied one to one, and then the
                            ' string fields below are derived from five of them.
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
                            ' Server setting strings take only two values because the source has a
                            ' single flag per function. For example, IsEnableCopy True gives
                            ' EnableCopy2 "All" and False gives "Off". The same rule applies to
                            ' scan, print send, fax send and print.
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
                        End With 'FunctionLimit
                    End With 'ServerSetting
                End With 'AuthMode
                ' Only the track type is taken from the track mode.
                .TrackMode.TrackType = source.TrackMode.TrackType
                With .PublicUserSetting
                    ' Public user fields are copied directly, including the password and the flag
                    ' for overwriting it, the target track and the icon.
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
                    ' The total, black-and-white and color print blocks each keep their limit
                    ' value and on flag. The black-and-white and color blocks also carry whether
                    ' printing is allowed, and that flag drives the derived values below.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With 'TotalPrint
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With 'BwPrint '単色印刷
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With 'ColorPrint 'カラー印刷
                    ' ColorSend.IsSend is the flag that decides between "All" and "BlackOnly" for
                    ' scan and fax send further down.
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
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
                        ' For print, color permission wins over black-and-white: with
                        ' IsEnablePrint True, ColorPrint.IsPrint False and BwPrint.IsPrint True,
                        ' the value is "BlackOnly". When print is enabled but neither IsPrint flag
                        ' is set, no branch assigns EnablePrint2, so it keeps whatever value dest
                        ' already had.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Print send follows the same rule as print, including keeping the
                        ' existing value when both IsPrint flags are False.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan depends on ColorSend rather than the print flags and always assigns
                        ' a value. Enabled with IsSend False gives "BlackOnly", enabled with
                        ' IsSend True gives "All", and disabled gives "Off".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy uses the print flags, so it follows the print rule, including
                        ' leaving EnableCopy2 unchanged when neither color nor black-and-white
                        ' printing is allowed.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax send follows the scan rule, using ColorSend.IsSend to choose between
                        ' "All" and "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With 'FunctionLimit
                End With 'PublicUserSetting
            End With 'dest
            ' The returned object is the same instance held in the caller's dest variable.
            Return dest
        End Function

        ''' <summary>
        ''' Converts one domain entry, not a list. It returns a new V613 object with the index,
        ''' entry and domain name copied from the source.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim newItem As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With newItem
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return newItem
        End Function

    End Class


End Namespace
