' Converts a version 5.5 user-authentication setting into the version 4.0 form. ConvertItem fills
' an existing or new destination section by section: common mode, authentication mode with its
' external-server settings, track mode and the public-user setting. Values the older form cannot
' express are folded into ones it can: combined authentication types, the NDS-over-TCP/IP server
' type, the "UserSelect" track type and the string-valued function limits. Those string limits
' overwrite the boolean flags copied just before them. ConvertList converts one Active Directory
' domain entry and is called once per entry while the domain list is rebuilt.
Imports OBJECTv4 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth

Namespace V55toV40.UserAuth
    Public Class CAuthSetting

        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV55.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV40.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As OBJECTv4.CAuthSetting
            Dim LoopList As Integer = 0
            ' Because dest is ByRef, a Nothing argument is replaced by a new object that the
            ' caller sees and that is also returned. IsNeedTrack only affects how a "UserSelect"
            ' track type is resolved.
            If dest Is Nothing Then
                dest = New OBJECTv4.CAuthSetting
            End If
            
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
                    ' authentication category
                    If (source.AuthMode.AuthType = "DeviceAndServer") Then
                        ' A combined device-and-server type is replaced by the source's
                        ' DefaultAuthType, and a device-and-external-server type collapses to
                        ' "Device". Any other value, for example "Device", passes through
                        ' unchanged.
                        .AuthType = source.AuthMode.DefaultAuthType
                    ElseIf (source.AuthMode.AuthType = "DeviceAndExtServer") Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    ' local user
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    ' external server
                    With .ServerSetting
                        ' "NdsOverTcpIp" is stored as "Nds", and every other server type is copied
                        ' as it is.
                        If (source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp") Then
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
                        ' The domain list is always rebuilt from scratch, so entries already in
                        ' dest are dropped. The source order is kept, and an empty source list
                        ' yields an empty list.
                        .ActiveDirectoryDomainInfoList = New OBJECTv4.Parameter.CActiveDirectoryDomainInfoList

                        For LoopList = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(LoopList)))
                        Next

                        With .FunctionLimit
                            ' These boolean copies are provisional: print, scan, print-send, copy
                            ' and fax-send are overwritten below from the string settings. Only
                            ' box, scan-to-USB and manual address input keep the copied boolean
                            ' value.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ' Inside this With block the dot refers to the source, so the
                            ' destination is reached through dest explicitly. A string setting of
                            ' "Off" gives False and any other value gives True, so "BlackOnly"
                            ' enables the function. A string that is Nothing also gives True,
                            ' because Visual Basic compares Nothing as an empty string.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                If .EnablePrint2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If
                                If .EnablePrintSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End If
                                If .EnableCopy2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End If
                                If .EnableScan2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End If
                                If .EnableFaxSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End If
                            End With
                        End With

                    End With

                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' A "UserSelect" track type becomes "OnWithUserAuthentication" when
                    ' IsNeedTrack is True and "None" otherwise; all other track types are copied
                    ' unchanged.
                    If (.TrackType = "UserSelect") Then
                        If (IsNeedTrack) Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                ' local public user
                With .PublicUserSetting
                    ' Public-user fields, including the password and its overwrite flag, are
                    ' copied as they are, and the print limits keep their values without
                    ' rescaling.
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
                        ' As in the server section, the five functions with string settings are
                        ' overwritten below. Box, address manual input and scan-to-USB keep these
                        ' copied booleans.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        With source.PublicUserSetting.FunctionLimit
                            ' The same rule as the server section applies here: "Off" gives False,
                            ' and anything else, including "BlackOnly", gives True.
                            If .EnablePrint2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            If .EnablePrintSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            If .EnableCopy2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            If .EnableScan2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                            End If
                            If .EnableFaxSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                            ' Colour and black-and-white printing are derived from the print,
                            ' print-send and copy strings, overriding the IsPrint values copied
                            ' above. "All" is checked first, so print "BlackOnly" with copy "All"
                            ' enables both. Any "BlackOnly" without an "All" enables black only.
                            ' Otherwise both are off, for example when all three are "Off". This
                            ' step exists only for the public user, not for the server function
                            ' limits.
                            If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            'ColorSend
                            If .EnableScan2 <> "All" AndAlso .EnableFaxSend2 <> "All" Then
                                ' Colour sending is disabled unless scan or fax send is "All".
                                ' This replaces the IsSend value copied above.
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                ' For example, scan "All" with fax send "Off" still enables colour
                                ' sending, because only one of the two needs to be "All".
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If
                        End With

                    End With
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies Index, Entry and the domain name into a new version 4.0 object. The index is kept
        ''' rather than renumbered, so each entry keeps its source numbering.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As OBJECTv4.Parameter.CActiveDirectoryDomainInfo
            Dim dest = New OBJECTv4.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function
    End Class
End Namespace
