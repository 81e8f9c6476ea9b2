' Converts V421 user-authentication settings into the V54 form. ConvertItem walks the common mode,
' the authentication mode with its server settings, the tracking mode and the public-user
' settings, copying each field; for function limits it also derives V54 string permissions from
' the old Boolean flags. ConvertList turns one Active Directory domain entry into a new V54 entry
' and is called once per domain from ConvertItem. Server-side limits map to two states, All or
' Off, while public-user limits add BlackOnly and depend on the user's colour print and colour
' send settings.
Imports _DataObjectV421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports _DataObjectV54 = DRADEVIO.bt.psa.v4.DataObjectV54
Namespace V421toV54.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is reused when supplied and created when Nothing; because it is ByRef, a created
        ''' object also replaces the caller's variable, and the returned reference is that same
        ''' object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As _DataObjectV421.Device.UserAuth.CAuthSetting, ByRef dest As _DataObjectV54.Device.UserAuth.CAuthSetting) As _DataObjectV54.Device.UserAuth.CAuthSetting

            Dim iIndex As Integer = 0

            If dest Is Nothing Then
                dest = New _DataObjectV54.Device.UserAuth.CAuthSetting
            End If

            With dest

                ' The nested With blocks write into sub-objects dest already holds rather than
                ' replacing them, so these must exist on dest.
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
                        ' The domain list is always replaced by a new collection, so domains
                        ' already on dest are dropped. Entries are appended in source order, so
                        ' two source domains at index 0 and 1 become the first and second entries,
                        ' and an empty source leaves the list empty.
                        .ActiveDirectoryDomainInfoList = New _DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For iIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(iIndex)))
                        Next
                        ' The Boolean flags are copied as-is, and five of them also drive a string
                        ' setting below.
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            '外部認証、本機認証共にそのまま使用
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

                ' The permission strings further down are computed from the source's ColorPrint,
                ' BwPrint and ColorSend values, not from these copies, so their order relative to
                ' these blocks does not matter.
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
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' Print uses a three-way rule: disabled gives Off, enabled with colour
                        ' print gives All, and enabled with only monochrome print gives BlackOnly.
                        ' For example, IsEnablePrint True, ColorPrint.IsPrint False and
                        ' BwPrint.IsPrint True yield BlackOnly. When print is enabled but neither
                        ' print flag is set, no branch assigns, so EnablePrint2 keeps the value
                        ' dest already had.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-send follows the same rule as print and uses the same colour and
                        ' monochrome print flags, including leaving the value untouched when both
                        ' are False.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan checks colour send instead of the print flags and has no monochrome
                        ' test: enabled without colour send always gives BlackOnly, so this string
                        ' is assigned in every case.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy uses the print flags like print does, so an enabled copy with
                        ' ColorPrint.IsPrint False and BwPrint.IsPrint False leaves EnableCopy2
                        ' unchanged.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send mirrors scan: enabled with colour send gives All, enabled
                        ' without it gives BlackOnly, and disabled gives Off.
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
        ''' Copies the index, entry and domain value unchanged into a newly created V54 object, so
        ''' the result never references the source entry itself.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim oDestItem As New _DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With oDestItem
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return oDestItem

        End Function

    End Class

End Namespace
