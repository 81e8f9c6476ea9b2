' Converts V74 user-authentication settings to V66. ConvertItem fills dest section by section:
' common mode, auth mode with its server settings and function limits, track mode, and the public
' user setting. Most values are copied directly, but a few are remapped. "DeviceAndExtServer"
' becomes "Device", string "2" fields decide five function-limit booleans, and a "UserSelect"
' track type is resolved by IsNeedTrack. ConvertList builds one V66 Active Directory domain entry
' and is called once per source entry.
Option Explicit On

Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth


Namespace V74toV66.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DataObjectV66.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV66.Device.UserAuth.CAuthSetting

        Dim i As Integer = 0
        ' Passing Nothing makes a new setting, which the caller also receives through the ByRef
        ' argument. Otherwise the existing object is overwritten field by field.
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.UserAuth.CAuthSetting
        End If

        With dest
            '#6647 Convert From V74 To V66 BEGIN
            'REASON: Modify  value returned is not as expected
            '#6647 BEGIN
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn     'No authentication print 20121024
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            '#6647 END
            '#6647 Convert From V74 To V66 END

            With .AuthMode
                ' "DeviceAndExtServer" is turned into "Device". Every other value, including
                ' "DeviceAndServer", reaches dest unchanged through either the first or the last
                ' branch.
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

                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext

                    '2012.03.20 Added for #6661
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                    '2012.06.29 Added for task3336 BEGIN
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The domain list is replaced rather than appended to, so converting into an
                    ' existing dest does not duplicate entries.
                    .ActiveDirectoryDomainInfoList = New DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()

                    ' Active Directory Domain Info List
                    Dim iActiveDirectoryDomainInfoListCount As Integer = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                    ' The bound is Count - 1, so an empty source list gives -1 and no iterations.
                    ' The source list itself must not be Nothing. Entries keep their source order.
                    For i = 0 To iActiveDirectoryDomainInfoListCount
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next i
                    '2012.06.29 Added for task3336 END

                    With .FunctionLimit
                        ' The boolean flags are copied first. IsEnablePrint, IsEnableScan,
                        ' IsEnablePrintSend, IsEnableCopy and IsEnableFaxSend are then overwritten
                        ' from the string fields below, so only the string values decide those
                        ' five.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend

                        '2012.02.09 Added for User Authentication
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                        .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload


                        .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload

                        ' Inside this With block the dot refers to the source, so dest is written
                        ' by its full path. For example, EnablePrint2 = "Off" gives IsEnablePrint
                        ' False, while any other value, including Nothing or "off", gives True.
                        With source.AuthMode.ServerSetting.FunctionLimit
                            If "Off".Equals(.EnablePrint2) Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If

                            If "Off".Equals(.EnablePrintSend2) Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If

                            If "Off".Equals(.EnableCopy2) Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If

                            If "Off".Equals(.EnableScan2) Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If

                            If "Off".Equals(.EnableFaxSend2) Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If
                        End With
                    End With
                End With
            End With

            '#6647 Convert From V74 To V66 BEGIN
            'REASON: Modify The value of TrackType can't be convert.
            '#6647 BEGIN
            With .TrackMode
                ' Only "UserSelect" is changed. With IsNeedTrack True it becomes
                ' "OnWithUserAuthentication", and with False it becomes "None". Every other track
                ' type is copied unchanged.
                .TrackType = source.TrackMode.TrackType
                If (.TrackType = "UserSelect") Then
                    If (IsNeedTrack) Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If


                End If
            End With
            '#6647 END
            '#6647 Convert From V74 To V66 END


            With .PublicUserSetting
                ' The public user setting is copied field by field with no remapping. The
                ' sub-objects written below (TotalPrint, BwPrint, ColorPrint, ColorSend and
                ' FunctionLimit) must already exist on dest.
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
                .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                With .FunctionLimit
                    ' Unlike the server-setting function limit above, these values are copied
                    ' directly, with no "Off" string check.
                    .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                    .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                    .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                    .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                    .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend

                    '2012.02.14 Added for User Authentication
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

    'Convert the CActiveDirectoryDomain Info
    Public Shared Function ConvertList(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' A new object is made for each entry and only Index, Entry and ActiveDirectoryDomain are
        ' copied, so the result never shares an instance with the source.
        Dim item As New DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        item.Index = source.Index
        item.Entry = source.Entry
        item.ActiveDirectoryDomain = source.ActiveDirectoryDomain
        Return item
    End Function


End Class
End Namespace
