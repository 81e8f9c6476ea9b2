' Converts a V74 user-authentication setting into a V71 one. ConvertItem copies each section in
' turn (common mode, auth mode with its server settings and function limits, track mode, public
' user) into the matching sub-objects of dest. Along the way it translates the values the V71 side
' holds differently: the external-server auth type, the UserSelect track type and the
' string-valued server function limits. ConvertList converts one Active Directory domain entry and
' is called once per entry while the server settings are copied. A supplied dest is filled in
' place; otherwise a new one is created and returned.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V74toV71.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV71.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) As DataObjectV71.Device.UserAuth.CAuthSetting
            Dim intCount As Integer = 0
            ' Because dest is ByRef, a newly created setting reaches the caller's variable as well
            ' as being returned. Sub-objects such as CommonMode and AuthMode are written into, not
            ' replaced.
            If (dest Is Nothing) Then
                dest = New DataObjectV71.Device.UserAuth.CAuthSetting
            End If

            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
                    ' DeviceAndExtServer becomes Device. DeviceAndServer and every other value are
                    ' copied unchanged, so the first branch gives the same result as the Else.
                    If (source.AuthMode.AuthType = "DeviceAndServer") Then
                        .AuthType = source.AuthMode.AuthType
                    ElseIf (source.AuthMode.AuthType = "DeviceAndExtServer") Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    ' Server/Setting
                    With .ServerSetting
                        ' Server type and the domain, tree and context names are all copied
                        ' unchanged, whichever server type is selected.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        ' ActiveDirectoryDomainInfo
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The list is always replaced with a new one, so entries already in a
                        ' supplied dest are dropped. Entries are appended in source order, and an
                        ' empty source list leaves the new list empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount)))
                        Next intCount

                        ' Server/Setting/FunctionLimite
                        With .FunctionLimit
                            ' These five booleans are set again from the string fields in the
                            ' block below, so their final values come from those strings, not from
                            ' these copies.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint 'bug-26378  Server Authentication & External Server is blank when Bulk Export from V74 to V71
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan 'bug-26378  Server Authentication & External Server is blank when Bulk Export from V74 to V71
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend 'bug-26378  Server Authentication & External Server is blank when Bulk Export from V74 to V71
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy 'bug-26378  Server Authentication & External Server is blank when Bulk Export from V74 to V71
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend 'bug-26378  Server Authentication & External Server is blank when Bulk Export from V74 to V71
                            ' The remaining server limits are booleans on both sides and are
                            ' copied directly.
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                            .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload

                            ' Each string-valued limit maps to a boolean: exactly "Off" gives
                            ' False and anything else gives True. The = comparison is
                            ' case-sensitive and treats Nothing as an empty string, so "off", "On"
                            ' and a missing value all give True. Example: EnablePrint2 "On" sets
                            ' IsEnablePrint True, and "Off" sets it False.
                            With source.AuthMode.ServerSetting.FunctionLimit 'bug-26378  Server Authentication & External Server is blank when Bulk Export from V74 to V71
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
                    ' The track type is copied first, and then only UserSelect is rewritten: with
                    ' IsNeedTrack True it becomes OnWithUserAuthentication, otherwise None. All
                    ' other track types pass through.
                    .TrackType = source.TrackMode.TrackType
                    If (.TrackType = "UserSelect") Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                'PublicUserSetting
                With .PublicUserSetting
                    ' Public user identity fields, including the password and its overwrite flag,
                    ' are copied verbatim.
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

                    'TotalPrint
                    With .TotalPrint
                        ' Print quotas copy both the limit and whether it is enforced, separately
                        ' for total, black-and-white and color printing. No check ties the three
                        ' limits together.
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

                    ' Only IsSend is carried over for color sending.
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

                    With .FunctionLimit
                        ' Unlike the server function limits above, the public user's limits are
                        ' copied as they are, with no string-to-boolean mapping.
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
                        .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                    End With
                End With
            End With
            Return dest
        End Function

        ' Convert ActiveDirectoryDomainInfoList Item from V74 To V71
        Public Shared Function ConvertList(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' A new entry is built on each call, so the V71 list never holds the source objects.
            ' Index, entry and domain are copied unchanged.
            Dim tempItem As New DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            tempItem.Index = source.Index
            tempItem.Entry = source.Entry
            tempItem.ActiveDirectoryDomain = source.ActiveDirectoryDomain

            Return tempItem
        End Function

    End Class

End Namespace
