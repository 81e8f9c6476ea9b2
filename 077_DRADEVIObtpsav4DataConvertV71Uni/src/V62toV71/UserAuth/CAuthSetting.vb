' Converts a V62 user authentication setting into V71 form. ConvertItem fills the V71 object, or
' creates one when given Nothing, section by section: common mode, auth mode with its server
' setting, track mode, and public user setting. It uses ConvertList for each Active Directory
' domain entry. Most values are copied unchanged, but three are reinterpreted: a device-and-server
' auth type falls back to its default, five server function permissions are rebuilt from text
' fields, and a user-select track mode is resolved by the caller's IsNeedTrack flag.
Imports System
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V62toV71.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV62

Namespace V62toV71.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' dest is ByRef, so a Nothing passed by the caller is replaced in the caller's variable too,
    ''' and the same object is returned. IsNeedTrack matters only when the source track type is
    ''' "UserSelect".
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV62.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV71.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As v4.DataObjectV71.Device.UserAuth.CAuthSetting
        Dim i As Integer

        i = 0

        If dest Is Nothing Then
            dest = New v4.DataObjectV71.Device.UserAuth.CAuthSetting
        End If
        With DirectCast(dest, v4.DataObjectV71.Device.UserAuth.CAuthSetting)
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode
                ' A V62 "DeviceAndServer" setting is replaced by its DefaultAuthType. Any other
                ' value is copied as is.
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
                    ' A new list is always created, so domain entries on a reused dest are
                    ' dropped. The loop then adds one converted entry per source entry in source
                    ' order, and an empty source leaves the list empty.
                    .ActiveDirectoryDomainInfoList = New DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next
                    With .FunctionLimit
                        ' These Boolean copies run first. The block below then overwrites print,
                        ' print-send, copy, scan and fax-send, so only the remaining flags keep
                        ' the values copied here.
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


                        ' The inner With targets the source, so the destination is reached through
                        ' dest, which is the same object the outer With blocks are writing to.
                        With source.AuthMode.ServerSetting.FunctionLimit

                            ' Only the exact text "Off" disables a function, and any other value
                            ' enables it. For example, a source with IsEnablePrint False and
                            ' EnablePrint2 "On" ends up with IsEnablePrint True.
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
                ' The raw type is copied first and then checked on the destination. Only
                ' "UserSelect" is rewritten.
                .TrackType = source.TrackMode.TrackType

                If .TrackType = "UserSelect" Then
                    ' With IsNeedTrack True, "UserSelect" becomes "OnWithUserAuthentication"; with
                    ' False, it becomes "None". Every other track type passes through unchanged.
                    If IsNeedTrack = True Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If

                End If

            End With

            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                ' Public user credentials, including the password, are copied as stored with no
                ' transformation.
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
                ' Only IsSend is carried over for ColorSend.
                .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                ' Unlike the server function limits above, these permissions are copied directly,
                ' with no "Off" translation and no later overwrite.
                With .FunctionLimit
                    ' All permissions come from the public user's own setting.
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

    ''' <summary>
    ''' Builds a new V71 entry on each call, copying index, entry and domain name, so the V71 list
    ''' holds its own entry objects rather than the V62 ones.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v4.DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim dest As New v4.DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        dest.Index = source.Index
        dest.Entry = source.Entry
        dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain

        Return dest

    End Function
End Class
End Namespace
