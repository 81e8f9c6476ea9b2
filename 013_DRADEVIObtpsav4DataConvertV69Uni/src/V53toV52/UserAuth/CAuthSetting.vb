' Converts a V53 user-authentication setting into the V52 shape, field by field. ConvertItem walks
' through the common mode, the authentication mode with its server settings, the track mode and
' the public-user setting in turn. Along the way it rewrites the values the V52 form handles
' differently: the DeviceAndExtServer auth type, a UserSelect track type, and five server function
' limits that the V53 side holds as strings. ConvertList converts a single Active Directory domain
' entry and is called once per entry while the domain list is rebuilt.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common
Namespace V53toV52.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' source and every nested block it reads must not be Nothing: CommonMode, AuthMode and its
        ''' ServerSetting, TrackMode and PublicUserSetting. IsNeedTrack matters only when the source
        ''' track type is UserSelect. When dest is Nothing a new setting is created; otherwise dest
        ''' is updated in place, and fields not written here keep their earlier values.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV52.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV52.Device.UserAuth.CAuthSetting
            If dest Is Nothing Then
                dest = New DataObjectV52.Device.UserAuth.CAuthSetting
            End If
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    ' DeviceAndExtServer becomes Device. Every other value, DeviceAndServer
                    ' included, is copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.AuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    ' The remaining mode flags and the assigned auth user are copied unchanged.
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
                        ' The destination domain list is replaced with a new one, so entries in an
                        ' existing dest are discarded rather than merged.
                        .ActiveDirectoryDomainInfoList = New DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        Dim _count As Integer = 0
                        ' Entries are converted one by one in source order. With three domains the
                        ' loop runs for 0, 1 and 2 and appends three new entries; an empty source
                        ' list leaves the new list empty.
                        For _count = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1 Step +1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(_count)))
                        Next

                        ' All boolean flags are copied first. The print, print-send, copy, scan
                        ' and fax-send flags are then overwritten below from the V53 string
                        ' fields, so the string values win.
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

                            ' Inside this block the leading dot refers to the source
                            ' FunctionLimit, so the destination must be written through the full
                            ' dest path.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Only the exact value "Off" disables the function; any other
                                ' string, Nothing included, enables it. For example, IsEnablePrint
                                ' True with EnablePrint2 "Off" ends as False, and EnablePrint2
                                ' "BlackOnly" ends as True.
                                If .EnablePrint2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If

                                ' Print-send, copy, scan and fax-send follow the same "Off"-only
                                ' rule.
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
                ' The track type is copied first and then rewritten only if it is UserSelect. Any
                ' other value passes through.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' UserSelect becomes OnWithUserAuthentication when IsNeedTrack is True, and
                    ' None when it is False.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                ' The public-user setting is copied value for value, including the password, the
                ' print totals and limits, and color send.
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

                    ' Unlike the server function limits, these Enable values are copied unchanged,
                    ' with no "Off" mapping.
                    With .FunctionLimit
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                    End With
                End With

            End With
            ' The returned object is the same one dest now refers to.
            Return dest

        End Function

        ''' <summary>
        ''' Converts one Active Directory domain entry into a new V52 object with its Index, Entry
        ''' and domain name. source must not be Nothing.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim oADDomain As New DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With oADDomain
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return oADDomain

        End Function

    End Class


End Namespace
