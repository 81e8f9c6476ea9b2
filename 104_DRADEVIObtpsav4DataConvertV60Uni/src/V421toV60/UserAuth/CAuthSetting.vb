' Converts V421 user-authentication settings into V60 form. ConvertItem fills, or first creates,
' the V60 object section by section: common mode, auth mode with its server settings and domain
' list, track mode, and the public user setting. ConvertList turns each Active Directory domain
' entry into a V60 entry. The boolean function limits are copied unchanged, and the new
' string-valued "2" permission fields are derived from them. Server-side fields become "All" or
' "Off". Public-user fields also depend on colour and black-and-white permissions and can become
' "All", "BlackOnly" or "Off".
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter
Imports ns = DRADEVIO.bt.psa.v4.DataObjectV60

Namespace V421toV60.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef; it is created when Nothing, filled, and the same object is returned.
        ''' Every source sub-object used below must be non-Nothing, because their members are read
        ''' directly.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CAuthSetting
            ' Loop index for the Active Directory domain list.
            Dim i As Integer = 0
            If (dest Is Nothing) Then
                dest = New ns.Device.UserAuth.CAuthSetting
            End If

            ' The nested sections of dest are filled in place, so a V60 CAuthSetting must already
            ' hold CommonMode, AuthMode, TrackMode and PublicUserSetting with their sub-objects.
            With dest
                ' Common Mode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                ' Auth Mode
                With .AuthMode

                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    'Server Setting
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is always replaced by a new list. Running ConvertItem
                        ' twice on the same dest therefore does not duplicate entries.
                        .ActiveDirectoryDomainInfoList = New ns.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Runs from 0 to Count - 1 and keeps source order; an empty source list
                        ' gives an empty V60 list.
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

                            ' New
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With

                    End With

                End With

                'Track Mode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                'Public User Setting
                With .PublicUserSetting
                    ' Public user identity, track and password fields are copied verbatim.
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

                    'total
                    With .TotalPrint
                        ' Limits are copied as-is, with no range checks, for the total,
                        ' black-and-white and colour counters.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    'black
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'color
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'scan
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

                        ' Print is "All" when enabled and colour print is allowed, and "BlackOnly"
                        ' when only black-and-white print is allowed. For example, IsEnablePrint
                        ' True, ColorPrint.IsPrint False and BwPrint.IsPrint True give
                        ' "BlackOnly". If print is enabled but neither colour nor black-and-white
                        ' print is allowed, EnablePrint2 is left as dest already held it.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-send follows the same three-way rule as print, keyed on the print
                        ' permissions rather than the send permission.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan depends only on ColorSend.IsSend. When enabled it always gets "All"
                        ' or "BlackOnly", so unlike the print cases it is assigned in every
                        ' branch.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy uses the print rule: colour print gives "All", black-and-white
                        ' print only gives "BlackOnly", and neither leaves EnableCopy2 unchanged.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send uses the scan rule and is keyed on ColorSend.IsSend, so an
                        ' enabled fax is never left unassigned.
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

            ' The same dest object that was filled is returned, so callers may use either it or
            ' the ByRef argument.
            Return dest

        End Function

        ''' <summary>
        ''' Active Directory Domain Infoを変換する
        ''' </summary>
        ''' <param name="source">変換元CActiveDirectoryDomainInfo</param>
        ''' <returns>変換先CActiveDirectoryDomainInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As ns.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Takes a single domain entry and always returns a new V60 entry with index, entry and
            ' domain name copied unchanged.
            Dim objV60 As New ns.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With objV60
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return objV60

        End Function

    End Class

End Namespace
