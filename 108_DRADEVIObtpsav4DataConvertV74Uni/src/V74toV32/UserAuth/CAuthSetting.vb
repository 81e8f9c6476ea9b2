' Converts user-authentication settings from the V74 model to V32. ConvertItem walks the common
' mode, the authentication mode with its server settings, the track mode and the public-user
' setting. It copies most fields directly but rewrites values that V32 expresses differently:
' authentication types, string-valued function limits that become Booleans, and the UserSelect
' track type, whose outcome the caller picks through IsNeedTrack. ConvertList converts one Active
' Directory domain entry and is called once for each entry in the domain list. Several Boolean
' fields are copied first and then overwritten, so the later string-based steps decide their final
' values.
Imports System
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine

Namespace V74toV32.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' Fills dest, creating it when it is Nothing, and returns it. Every nested source section
    ''' (CommonMode, AuthMode with ServerSetting and FunctionLimit, TrackMode, PublicUserSetting) is
    ''' read without null checks and must be present.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DataObjectV32.Device.UserAuth.CAuthSetting, _
                                       ByVal IsNeedTrack As Boolean) As DataObjectV32.Device.UserAuth.CAuthSetting

        Dim intIndex As Integer = 0

        If (dest Is Nothing) Then
            dest = New DataObjectV32.Device.UserAuth.CAuthSetting()
        End If

        With dest

            'Common Mode
            With .CommonMode
                ' Common mode values, including the print and pull-scan switches for use without
                ' authentication, are carried over unchanged.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            'Auth Mode
            With .AuthMode

                ' V32 has no combined device-and-server modes. DeviceAndServer collapses to the
                ' source's DefaultAuthType, and DeviceAndExtServer always becomes Device. Any
                ' other type, such as Device, passes through unchanged.
                If (source.AuthMode.AuthType = "DeviceAndServer") Then
                    .AuthType = source.AuthMode.DefaultAuthType
                ElseIf (source.AuthMode.AuthType = "DeviceAndExtServer") Then
                    .AuthType = "Device"
                Else
                    .AuthType = source.AuthMode.AuthType
                End If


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

                    ' A new list replaces any list the destination held. Each source domain entry
                    ' is then converted in order, so the V32 list keeps the count and order of the
                    ' V74 one.
                    .ActiveDirectoryDomainInfoList = New DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                    For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex)))
                    Next

                    With .FunctionLimit

                        ' These Boolean copies are provisional. Print, Scan, PrintSend, Copy and
                        ' FaxSend are overwritten just below from the string fields, so only Box
                        ' and ScanToUsb keep the value copied here.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                        ' The inner With now reads the source, so the destination must be written
                        ' out in full. Each string setting maps to False only when it is exactly
                        ' Off; any other value, for example All or BlackOnly, gives True.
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

            'Track Mode
            With .TrackMode
                .TrackType = source.TrackMode.TrackType

                'Convert UserSelect to None or OnWithUserAuthentication
                If (.TrackType = "UserSelect") Then

                    If (IsNeedTrack = True) Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If

                End If
            End With

            'Public User Setting
            With .PublicUserSetting
                ' Public user identity, password and tracking fields are copied unchanged. The
                ' print and send flags copied below may be replaced by the derived values at the
                ' end of this block.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName

                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With

                'BWPrint
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                'Color Print
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                'Color Send
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                'Function Limit
                With .FunctionLimit
                    ' As on the server side, these copies are provisional. All of them except Box
                    ' and ScanToUsb are replaced by the string-based mapping that follows.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                End With

                'Function Limit
                With source.PublicUserSetting.FunctionLimit
                    ' Same rule as for the server function limit: only an exact Off disables a
                    ' function.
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

                    ' Print permissions are derived from the print, print-send and copy settings,
                    ' and they override the IsPrint values copied above. All on any of the three
                    ' wins over BlackOnly: Print2 BlackOnly with Copy2 All enables both colour and
                    ' black-and-white. BlackOnly with no All enables black-and-white only.
                    ' Otherwise, for instance when all three are Off, neither is enabled.
                    If (.EnablePrint2 = "All") OrElse (.EnablePrintSend2 = "All") OrElse (.EnableCopy2 = "All") Then
                        dest.PublicUserSetting.ColorPrint.IsPrint = True
                        dest.PublicUserSetting.BwPrint.IsPrint = True
                    ElseIf (.EnablePrint2 = "BlackOnly") OrElse (.EnablePrintSend2 = "BlackOnly") OrElse (.EnableCopy2 = "BlackOnly") Then
                        dest.PublicUserSetting.ColorPrint.IsPrint = False
                        dest.PublicUserSetting.BwPrint.IsPrint = True
                    Else
                        dest.PublicUserSetting.ColorPrint.IsPrint = False
                        dest.PublicUserSetting.BwPrint.IsPrint = False
                    End If

                    ' Sending stays allowed unless both scan and fax send are Off, and this
                    ' overrides the IsSend value copied above. For example, Scan2 Off with
                    ' FaxSend2 All still gives True.
                    If (.EnableScan2 = "Off") AndAlso (.EnableFaxSend2 = "Off") Then
                        dest.PublicUserSetting.ColorSend.IsSend = False
                    Else
                        dest.PublicUserSetting.ColorSend.IsSend = True
                    End If
                End With
            End With
        End With

        Return dest

    End Function


    ''' <summary>
    ''' Converts one Active Directory domain entry into a new V32 object by copying its index, entry
    ''' value and domain name. source must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim ADDomainInfo As New DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

        ADDomainInfo.Index = source.Index
        ADDomainInfo.Entry = source.Entry
        ADDomainInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

        Return ADDomainInfo

    End Function

End Class
End Namespace
