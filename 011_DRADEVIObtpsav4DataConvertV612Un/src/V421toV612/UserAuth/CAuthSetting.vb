' Copies V421 user authentication settings into a V612 setting object. ConvertItem walks the
' common mode, the auth mode with its server settings, the track mode and the public user setting
' in turn. Along the way it derives the V612 string fields ending in "2" from V421 boolean
' function-limit flags. ConvertList converts a single Active Directory domain entry and is called
' once per entry of the server domain list. The destination is created when it is Nothing, and
' every nested sub-object on it is written through directly.
Imports DO421 = DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DO612 = DRADEVIO.bt.psa.v4.DataObjectV612.Device

Namespace V421toV612.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Copy Setting
        ''' </summary>
        ''' <param name="source">DO421 CAuthSetting object</param>
        ''' <param name="dest">DO612 CAuthSetting object</param>
        ''' <returns>DO612 CAuthSetting object</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As DO421.UserAuth.CAuthSetting, ByRef dest As DO612.UserAuth.CAuthSetting) As DO612.UserAuth.CAuthSetting
            ' Loop index for the Active Directory domain list below.
            Dim i As Integer = 0
            ' CConvertDevice passes Nothing here, so on that path a fresh setting is always built
            ' and returned.
            If dest Is Nothing Then
                dest = New DO612.UserAuth.CAuthSetting
            End If

            ' CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode, PublicUserSetting and
            ' their children are written without Nothing checks, so both source and dest must
            ' already hold them.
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
                        ' The domain list is always replaced, not merged. A source list of 2
                        ' domains yields 2 newly converted entries in the same order, and an empty
                        ' source list yields an empty list.
                        .ActiveDirectoryDomainInfoList = New DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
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
                            ' For server authentication each "2" field has only two outcomes:
                            ' "All" when the boolean is True, "Off" when it is False. Unlike the
                            ' public user branch below, "BlackOnly" is never produced.
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True) Then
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
                ' Public user fields, including the password and track details, are copied as-is
                ' without conversion.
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
                    ' Print limits and their on/off flags are copied unchanged, with no range
                    ' adjustment.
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
                        ' An enabled print becomes "All" if colour printing is allowed, otherwise
                        ' "BlackOnly" if black-and-white printing is allowed. For example,
                        ' IsEnablePrint True, ColorPrint.IsPrint False and BwPrint.IsPrint True
                        ' gives "BlackOnly". If print is enabled but neither IsPrint flag is set,
                        ' EnablePrint2 is not assigned and keeps its prior value.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Print-send follows the same rule as print and is decided by the print
                        ' permissions, not by ColorSend.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan is decided by ColorSend.IsSend: "All" when colour sending is
                        ' allowed, otherwise "BlackOnly". An enabled scan therefore always gets a
                        ' value and is never "Off".
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy uses the colour and black-and-white print flags, like print. It
                        ' likewise stays unassigned when copy is enabled but neither IsPrint flag
                        ' is set.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax send uses the same ColorSend rule as scan, giving "All" or
                        ' "BlackOnly" when enabled and "Off" when disabled.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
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
        ''' Convert ActiveDirectoryDomainInfoList.
        ''' </summary>
        ''' <param name="source">source CActiveDirectoryDomainInfo object</param>
        ''' <returns>dest CActiveDirectoryDomainInfo object</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertList(ByVal source As DO421.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DO612.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Each call builds a new V612 entry and copies the index, entry value and domain name
            ' unchanged.
            Dim dest As New DO612.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function
    End Class
End Namespace
