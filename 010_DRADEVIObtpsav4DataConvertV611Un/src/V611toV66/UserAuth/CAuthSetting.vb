' Converts V611 user-authentication settings to the V66 model. ConvertItem fills or creates the
' destination and walks through its common mode, authentication mode, server settings, track mode
' and public-user settings, mostly copying same-named fields. Values change in three places: the
' authentication type "DeviceAndExtServer" is reduced to "Device", five server function-limit
' values are rederived from V611 string fields, and the "UserSelect" track type is resolved by the
' IsNeedTrack argument. ConvertList converts one Active Directory domain entry and is called once
' per item while the server settings are rebuilt.
Option Strict On
Option Explicit On

Imports V611 = DRADEVIO.bt.psa.v4.DataObjectV611
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66

Namespace V611toV66.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' Convert V611 to V66 CAuthSetting
        ''' </summary>
        ''' <param name="source">V611 CAuthSetting</param>
        ''' <param name="dest">V66 CAuthSetting</param>
        ''' <param name="IsNeedTrack">Track setting used for UserSelect</param>
        ''' <returns>V66 CAuthSetting</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As V611.Device.UserAuth.CAuthSetting, ByRef dest As V66.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As V66.Device.UserAuth.CAuthSetting

            Dim i As Integer = 0

            ' dest is ByRef: when it is Nothing, a new setting is created, written back to the
            ' caller's variable and returned. Otherwise the existing object is updated in place.
            ' Every nested object below, from CommonMode to the public-user limit parts, is filled
            ' in place, so dest must already hold them.
            If dest Is Nothing Then dest = New V66.Device.UserAuth.CAuthSetting

            With dest

                '-----------------------
                '   CommonMode
                '-----------------------
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '-----------------------
                '   AuthMode
                '-----------------------
                With .AuthMode
                    ' Only "DeviceAndExtServer" is changed, and it becomes "Device".
                    ' "DeviceAndServer" and any other value, including Nothing, pass through
                    ' unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.AuthType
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

                        ' The domain list is always replaced by a new list, so entries already in
                        ' dest are dropped. Each source entry is converted by ConvertList and
                        ' appended in source order; an empty source leaves the list empty.
                        .ActiveDirectoryDomainInfoList = New V66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        ' These fields are first copied one to one. Print, print-send, copy, scan
                        ' and fax-send are then overwritten from the V611 string fields below, so
                        ' this copy decides the final value only for the other nine.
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
                            .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                            .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload

                            ' Inside this block the leading dot refers to the source, so the
                            ' destination is named in full. The string fields override the values
                            ' just copied: only the exact value "Off" gives False, and any other
                            ' value, including Nothing, gives True. For example, EnablePrint2 =
                            ' "BlackOnly" sets IsEnablePrint to True even if the V611
                            ' IsEnablePrint was False. If this block ran before the one-to-one
                            ' copies, the copied values would win instead.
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

                '-----------------------
                '   TrackMode
                '-----------------------
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' The check reads back the value just copied. Every track type except
                    ' "UserSelect" is kept as is. "UserSelect" becomes "OnWithUserAuthentication"
                    ' when IsNeedTrack is True and "None" otherwise, so the V66 result never holds
                    ' "UserSelect".
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                '-----------------------
                '   PublicUserSetting
                '-----------------------
                With .PublicUserSetting
                    ' Public-user fields, including the password and the track assignment, are
                    ' copied as they are, with no translation of type or track values.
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

                    ' Limit values and on/off flags for total, black-and-white and colour printing
                    ' are copied without checking their ranges.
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

                    ' Unlike the server function limit above, these public-user print, scan, send,
                    ' copy and fax fields are copied straight from the same-named fields, with no
                    ' "Off" rule applied.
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
                        .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                    End With
                End With

            End With

            ' The returned object is the one that was filled, possibly newly created, so callers
            ' may use either the return value or their ByRef variable.
            Return dest

        End Function


        ''' <summary>
        ''' Convert V611 to V66 CActiveDirectoryDomainInfo
        ''' </summary>
        ''' <param name="source">V611 CActiveDirectoryDomainInfo</param>
        ''' <returns>V66 CActiveDirectoryDomainInfo</returns>
        Public Shared Function ConvertList(ByVal source As V611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Creates a new V66 entry on each call and copies the index, entry and domain name
            ' into it, so the result is a separate object from the source entry.
            ConvertList = New V66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

            With ConvertList
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

        End Function

    End Class

End Namespace
