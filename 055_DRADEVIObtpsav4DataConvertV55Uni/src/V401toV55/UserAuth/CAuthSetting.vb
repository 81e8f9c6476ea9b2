' Converts the V401 user-authentication setting into the V55 model. ConvertItem copies the common,
' authentication, tracking and public-user sections field by field. It also derives the V55 string
' fields such as EnablePrint2 and EnableCopy2 from the V401 boolean function limits. For the
' public user, those strings also depend on its colour print, black-and-white print and
' colour-send flags. ConvertList turns one Active Directory domain entry into its V55 form and is
' called once per entry while ConvertItem rebuilds the domain list.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V401toV55.Common
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55

Namespace V401toV55.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' The source and every nested section read below must be non-Nothing, because none is
        ''' checked. These include CommonMode, AuthMode with its ServerSetting, domain list and
        ''' FunctionLimit, TrackMode, and PublicUserSetting with its print and send blocks. Members
        ''' of dest that are not assigned below keep their existing values.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V401.Device.UserAuth.CAuthSetting _
                                , ByRef dest As V55.Device.UserAuth.CAuthSetting _
                               ) As V55.Device.UserAuth.CAuthSetting

            Dim i As Integer = 0

            If dest Is Nothing Then
                ' 外から呼び出された際に初期化されていないと怒られるため
                dest = New V55.Device.UserAuth.CAuthSetting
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
                        ' Only the exact value NdsOverTcpIp is renamed to Nds; any other server
                        ' type string, including Nothing, passes through unchanged.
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
                        ' The V55 list is replaced by a fresh one before filling, so any entries
                        ' already in dest are discarded. Source order is kept, so three source
                        ' domains become V55 entries 0, 1 and 2, each with its own Index value
                        ' copied.
                        .ActiveDirectoryDomainInfoList = New V55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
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
                            ' For the server-side limit, each V55 string field is a plain two-way
                            ' mapping of its boolean: True gives All, and False gives Off. Unlike
                            ' the public-user block below, there is no BlackOnly case here. Box,
                            ' scan-to-USB and manual address input have no string counterpart and
                            ' are carried only as booleans.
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

                ' Only TrackType is copied from the track mode.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' Public-user credentials, including Password, are assigned directly from the V401
                ' object with no re-encoding.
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
                    ' Each Limit is copied together with its IsLimitOn switch, so a limit value is
                    ' carried across even when its switch is off.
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

                        ' Print follows this rule: disabled gives Off, enabled with colour
                        ' printing allowed gives All, and enabled with only black-and-white
                        ' printing gives BlackOnly. For example, IsEnablePrint True,
                        ' ColorPrint.IsPrint False and BwPrint.IsPrint True give BlackOnly. When
                        ' the function is enabled but neither print flag is True, no branch
                        ' assigns the field, so it keeps whatever dest already held.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-send uses the same rule as print, keyed on the same colour and
                        ' black-and-white print flags.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and fax-send depend only on ColorSend.IsSend, not on the print
                        ' flags. When enabled they give All if colour sending is on and BlackOnly
                        ' otherwise, so an enabled scan never leaves the field unassigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If


                        ' Copy follows the print rule, keyed on ColorPrint and BwPrint rather than
                        ' ColorSend.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If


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
        ''' Creates a new V55 domain entry on each call, copying Index, Entry and the domain name
        ''' unchanged; the source entry must be non-Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                               ) As V55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim dest As New V55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

    End Class
End Namespace
