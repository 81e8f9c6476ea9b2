' Converts authentication settings from the V422 data object to the V612 one. ConvertItem walks
' the common mode, the auth mode with its server settings, the track mode and the public user
' settings. Along the way it copies fields that exist in both versions and derives the newer
' string-valued function limits, such as EnablePrint2 and EnableCopy2, from older boolean and
' colour flags. ConvertList turns one Active Directory domain entry into its V612 form and is
' called once per entry while ConvertItem rebuilds the domain list. The destination is created
' when passed as Nothing, but child objects such as CommonMode and FunctionLimit are filled in
' place, so they must already exist on the V612 object.
Namespace V422toV612.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV612.Device.UserAuth.CAuthSetting) As DataObjectV612.Device.UserAuth.CAuthSetting
            ' Loop index for the Active Directory domain list.
            Dim Count As Integer = 0

            If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.CAuthSetting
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
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The list is replaced with a new one before filling, so entries already
                        ' on dest are dropped; a source list with zero entries leaves it empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For Count = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(Count)))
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
                            ' Server-side limits carry no colour information, so each newer string
                            ' field has just two states: a true flag gives "All" and a false flag
                            ' gives "Off". For example, IsEnableCopy = True sets EnableCopy2 to
                            ' "All".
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
                ' Only the track type is carried over for track mode.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                ' Public user account, track and quota fields are copied one to one; the colour
                ' and black-and-white flags copied here are read again below to derive the
                ' three-state limits.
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

                    ' Limit values and their on/off switches are copied as they are, with no range
                    ' check or conversion.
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
                    ' CFunctionLimit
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

                        ' Print-type limits take three states. The result is "Off" when the
                        ' function flag is false, "All" when colour printing is allowed, and
                        ' "BlackOnly" when only black-and-white printing is allowed. Example:
                        ' IsEnablePrint = True, ColorPrint.IsPrint = False and BwPrint.IsPrint =
                        ' True give EnablePrint2 = "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-send follows the same colour-print rule as print; it does not use
                        ' the colour-send flag.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan is decided by ColorSend.IsSend instead of the print flags, and
                        ' there is no separate black-and-white check. Example: an enabled scan
                        ' with IsSend = False becomes "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy is derived from the same ColorPrint and BwPrint flags as print, so
                        ' a user allowed only black-and-white printing gets EnableCopy2 =
                        ' "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send mirrors scan: ColorSend.IsSend = True gives "All", False gives
                        ' "BlackOnly", and a disabled fax gives "Off".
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
        ''' Despite its name, this converts a single domain entry and returns a newly created object
        ''' each time, so the result never shares an instance with an existing V612 list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                ' Index and Entry are copied unchanged, so the numbering of domain entries carries
                ' over from the source.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function
    End Class
End Namespace
