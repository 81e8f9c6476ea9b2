' Converts the V55 user authentication setting into the V34 form. ConvertItem fills or creates the
' destination, then walks its sections in order: common mode, authentication mode with its server
' settings and function limits, track mode, and the public user setting. Most fields are copied as
' they are, but some V55 values are narrowed to V34 values. Combined device-and-server
' authentication types become a single type, and "UserSelect" tracking is resolved through
' IsNeedTrack. String-valued V55 limits such as EnablePrint2 overwrite the Boolean limits copied
' just before them. ConvertList converts one Active Directory domain entry and is called once per
' entry of the domain list.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV34.Common

Namespace V55toV34.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' dest is ByRef, so a caller passing Nothing, as DataDataToV34 does, gets the created object
    ''' both in its variable and as the return value. No part of source is checked for Nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV34.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV34.Device.UserAuth.CAuthSetting

        Dim i As Integer = 0
        If (dest Is Nothing) Then
            dest = New DataObjectV34.Device.UserAuth.CAuthSetting
        End If

        With dest
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            With .AuthMode
                ' Each combined type is mapped to one V34 type. "DeviceAndServer" takes the V55
                ' DefaultAuthType instead, and "DeviceAndExtServer" becomes "Device". Any other
                ' value is copied unchanged.
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.DefaultAuthType
                ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                    .AuthType = "Device"
                Else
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

                    ' The V34 list is always replaced with a new one. It ends with exactly one
                    ' converted entry per source entry, in source index order, and an empty source
                    ' list leaves it empty.
                    .ActiveDirectoryDomainInfoList = New DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next
                    With .FunctionLimit
                        ' The Boolean copies for print, scan, print send, copy and fax send are
                        ' provisional, because the block below overwrites those five from the V55
                        ' string settings. Box, scan to USB and manual address input keep the
                        ' values copied here.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        ' Inside this With the leading dot refers to the source limits, so each
                        ' write names the dest path in full.
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Only the exact string "Off" disables a function; any other value
                            ' enables it. For example, EnableCopy2 = "BlackOnly" sets IsEnableCopy
                            ' to True.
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

                ' The check reads the value just copied from the source. "UserSelect" is resolved
                ' by IsNeedTrack, and every other track type passes through unchanged.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If

            End With
            ' Public user fields are copied unchanged here. The print and colour send permissions
            ' and five function limits are then recomputed further down from the V55 string
            ' settings.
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
                ' As in the server setting, the five string-backed limits below replace the
                ' Boolean values copied here.
                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    With source.PublicUserSetting.FunctionLimit
                        ' Uses the same rule as the server limits: only "Off" disables the
                        ' function.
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
                        ' The colour and black-and-white print permissions are derived from print,
                        ' print send and copy together, tested in order. If any of them is "All",
                        ' both are allowed. Otherwise, if any is "BlackOnly", only black-and-white
                        ' is allowed. Otherwise neither is allowed. For example, EnablePrint2 =
                        ' "BlackOnly" with EnableCopy2 = "All" gives both True, because the "All"
                        ' test runs first. These results, like the ColorSend test below, replace
                        ' the IsPrint and IsSend values copied earlier.
                        If .EnablePrint2 = "All" OrElse _
                            .EnablePrintSend2 = "All" OrElse _
                            .EnableCopy2 = "All" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True


                        ElseIf .EnablePrint2 = "BlackOnly" OrElse _
                            .EnablePrintSend2 = "BlackOnly" OrElse _
                            .EnableCopy2 = "BlackOnly" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True

                        Else
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If
                        ' Colour sending is turned off unless scan or fax send is "All".
                        If .EnableScan2 <> "All" AndAlso .EnableFaxSend2 <> "All" Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If
                    End With
                End With


            End With
        End With
        Return dest

    End Function

    ''' <summary>
    ''' Returns a new V34 entry with Index, Entry and ActiveDirectoryDomain copied unchanged; source
    ''' must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim dest As New DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function
End Class
End Namespace
