' Converts V53 user authentication settings into the V60 model. ConvertItem walks the source's
' common mode, authentication mode (with its server setting, domain list and function limits),
' track mode and public user setting. It copies each field into the matching V60 object and
' rewrites three kinds of value the V60 model expresses differently: a combined device-and-server
' auth type, a user-selected track type, and on/off text flags for server function limits.
' ConvertList converts one Active Directory domain entry and is called once per entry. Apart from
' the source, IsNeedTrack is the only input that affects the result.
Option Strict On


Namespace V53toV60.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV60.Device.UserAuth.CAuthSetting, _
            ByVal IsNeedTrack As Boolean) As DataObjectV60.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0

            ' Check with Nothing
            If (dest Is Nothing) Then
                ' dest is ByRef, so a caller passing a variable that holds Nothing gets the new
                ' object back through that variable as well as through the return value.
                dest = New DataObjectV60.Device.UserAuth.CAuthSetting
            End If

            ' Nested objects such as CommonMode, AuthMode and TrackMode are not reassigned, so the
            ' ones already on dest are filled in place and must exist.
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
                    ' A V53 "DeviceAndServer" auth type is replaced by the source's
                    ' DefaultAuthType, so the V60 setting holds the single type the source marked
                    ' as default; every other auth type is copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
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

                        ' The domain list is always a new collection, filled in source order with
                        ' one converted entry per source item; an empty source list leaves it
                        ' empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        ' The source domain list must not be Nothing, because its Count is read
                        ' directly.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next


                        ' Order matters here. Five of these boolean copies (print, print-send,
                        ' copy, scan and fax-send) are overwritten just below from the text
                        ' fields. Box, scan-to-USB, auth device, mobile print, USB read and web
                        ' browser keep the copied value.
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

                            ' Inside this block the leading dot refers to the source limits, so
                            ' the destination has to be written through the full dest path.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' PRINT
                                If .EnablePrint2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If

                                ' PRINTSEND
                                If .EnablePrintSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End If

                                ' COPY
                                If .EnableCopy2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End If

                                ' SCAN
                                If .EnableScan2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End If

                                ' FaxSend
                                If .EnableFaxSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End If
                            End With

                        End With
                    End With
                End With


                ' The track type is copied first and then, if it is "UserSelect", replaced
                ' according to IsNeedTrack: True gives "OnWithUserAuthentication" and False gives
                ' "None". All other track types pass through unchanged.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If

                End With

                ' Public user fields, including the print limits and function limits, are copied
                ' one to one; unlike the server function limits above, no text-to-boolean
                ' rewriting happens here.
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

                    '---CHG START 2011/04/19---

                    With .FunctionLimit
                        ' All limits for the public user come from PublicUserSetting.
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

            Return dest

        End Function

        ' Convert List
        Public Shared Function ConvertList(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Each call returns a new V60 entry, so the converted domain list shares no entries
            ' with the source list.
            Dim dest As New DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function
    End Class
End Namespace
