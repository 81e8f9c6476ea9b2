' Converts user authentication settings from the V421 model to the V70 model. ConvertItem copies
' the common mode, the auth mode with its server settings, the track type and the public user
' setting into a new or existing V70 object. It calls ConvertList once per Active Directory domain
' entry. Besides the one-to-one copies, it derives the string-valued permissions such as
' EnableCopy2 from the V421 boolean flags. Server limits become "All" or "Off", while public user
' limits also consult the colour print and colour send settings to choose "All", "BlackOnly" or
' "Off".
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports V70 = DRADEVIO.bt.psa.v4.DataObjectV70

Namespace V421toV70.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef, so when it is Nothing a new V70 setting is created and the caller sees it
        ''' too. Nested objects such as CommonMode, AuthMode, ServerSetting and PublicUserSetting
        ''' are written through With blocks and never created here, so they must already exist on
        ''' dest. Every source sub-object must be non-null.
        ''' </summary>
        Public Shared Function ConvertItem(source As V421.Device.UserAuth.CAuthSetting, ByRef dest As V70.Device.UserAuth.CAuthSetting) As V70.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            If dest Is Nothing Then
                dest = New V70.Device.UserAuth.CAuthSetting
            End If
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                'AuthMode
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    '---ServerSetting
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' Multi Domain
                        .ActiveDirectoryDomainInfoList = New V70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The domain list is always replaced by a new list, so any entries already
                        ' in dest are dropped. Source entries are converted in their original
                        ' order, and a source list with zero items leaves the new list empty.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        'FunctionLimit
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            '-- Add for TKB-293 --
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                ' The server limits map each boolean straight to "All" or "Off".
                                ' This block reads no colour settings, so it never yields
                                ' "BlackOnly". Box, USB scan and manual address input have no
                                ' string counterpart and keep only their boolean copy.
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
                            '-- Add for TKB-293 --
                        End With
                    End With
                End With

                'TrackMode
                .TrackMode.TrackType = source.TrackMode.TrackType

                '---PublicUserSetting
                With .PublicUserSetting
                    ' Every public user field listed here, including Password, is copied
                    ' unchanged.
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

                    '------TotalPrint
                    With .TotalPrint
                        ' The total limit and its on flag are copied as they are, with no check
                        ' against the separate black-and-white and colour limits below.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    '------BwPrint
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    '------ColorPrint
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    '------ColorSend
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    '------FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        '-- Add for TKB-293 --
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            ' The print level comes from the two print permissions, with colour
                            ' checked first. For example, IsEnablePrint True with
                            ' ColorPrint.IsPrint False and BwPrint.IsPrint True gives "BlackOnly".
                            ' If neither IsPrint flag is set, EnablePrint2 is not assigned and
                            ' keeps whatever value dest already had.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            ' Print send follows the same colour-then-black-and-white rule as
                            ' print. It also leaves the value untouched when neither IsPrint flag
                            ' is set.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            ' The scan level depends only on ColorSend.IsSend. An enabled scan is
                            ' therefore never "Off": it is "All" with colour send and "BlackOnly"
                            ' without it.
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            ' Copy uses the print permissions rather than the send permission. It
                            ' has the same fallthrough as print, leaving EnableCopy2 unchanged
                            ' when neither IsPrint flag is set.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            ' Fax send mirrors scan: colour send gives "All", otherwise
                            ' "BlackOnly".
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        '-- Add for TKB-293 --
                    End With
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies one domain entry's index, entry value and domain name into a new V70 object.
        ''' ConvertItem calls it once per element of the source domain list.
        ''' </summary>
        Public Shared Function ConvertList(source As V421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New V70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            dest.Index = source.Index
            dest.Entry = source.Entry
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            Return dest
        End Function

    End Class


End Namespace
