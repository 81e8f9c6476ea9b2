' Converts V55 user-authentication settings into the V51 form. ConvertItem copies common,
' authentication-mode, track-mode and public-user settings into the caller's object, creating one
' when none is given. At several points values are resolved rather than copied:
' "DeviceAndExtServer" is narrowed to "Device", a "UserSelect" track type is fixed by the caller's
' flag, and the public user's print, copy, scan and send permissions are recomputed from the V55
' string levels. ConvertList converts one Active Directory domain entry and is used by ConvertItem
' to rebuild the domain list.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV51.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter

Namespace V55toV51.UserAuth

    Public Class CAuthSetting
        ''' <summary>
        ''' dest is ByRef: when it is Nothing, the new object is written back to the caller and
        ''' returned. Nested objects such as CommonMode, ServerSetting and PublicUserSetting are
        ''' filled in place, so they must already exist on dest. source and all its nested parts
        ''' must be non-null.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV51.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV51.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV51.Device.UserAuth.CAuthSetting
            End If

            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
                    ' "DeviceAndServer" and every other type are copied unchanged; only
                    ' "DeviceAndExtServer" is replaced, by "Device".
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
                        ' The domain list is replaced by a new one rather than appended to, so
                        ' entries already on dest are discarded. Each source entry is converted
                        ' through ConvertList in index order.
                        .ActiveDirectoryDomainInfoList = New DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                        Next
                        ' Server-side function limits are copied unchanged; unlike the public
                        ' user's limits below, they are not recomputed.
                        With .FunctionLimit
                            .EnablePrint = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint
                            .EnableScan = source.AuthMode.ServerSetting.FunctionLimit.EnableScan
                            .EnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend
                            .EnableCopy = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy
                            .EnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                        End With
                    End With
                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' Only "UserSelect" is resolved: it becomes "OnWithUserAuthentication" when
                    ' IsNeedTrack is set and "None" otherwise. Every other track type passes
                    ' through as copied.
                    If .TrackType = "UserSelect" Then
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
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    ' The IsPrint values copied here for black-and-white and colour are
                    ' overwritten further down from the V55 print levels; only the limit fields
                    ' keep the copied values.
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
                    ' IsSend copied here is likewise overwritten below from the scan and fax
                    ' levels.
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    ' The five boolean flags copied here for print, scan, print send, copy and fax
                    ' send are replaced further down from their string counterparts. The remaining
                    ' flags keep the copied values.
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                        ' Besides the booleans, the V55 limit carries a string level for five
                        ' functions, compared below against "Off", "BlackOnly" and "All". These
                        ' levels drive all the overrides that follow.
                        Dim srcFunctionLimit As DataObjectV55.Device.UserAuth.Parameter.CFunctionLimit _
                            = source.PublicUserSetting.FunctionLimit

                        ' Each function is enabled unless its level is exactly "Off", so
                        ' "BlackOnly", "All" or any other value, including Nothing, gives True.
                        If (srcFunctionLimit.EnablePrint2 = "Off") Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        End If
                        If (srcFunctionLimit.EnablePrintSend2 = "Off") Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                        End If
                        If (srcFunctionLimit.EnableCopy2 = "Off") Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                        End If
                        If (srcFunctionLimit.EnableScan2 = "Off") Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                        End If
                        If (srcFunctionLimit.EnableFaxSend2 = "Off") Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                        End If

                        ' The print, print send and copy levels together decide both print flags,
                        ' with "All" checked before "BlackOnly". For example, print "BlackOnly"
                        ' with copy "All" sets colour and black-and-white both True. "BlackOnly"
                        ' without any "All" gives black-and-white only. Three "Off" levels, or any
                        ' other values, give both False. The scan and fax levels play no part
                        ' here.
                        If (srcFunctionLimit.EnablePrint2 = "All") _
                        OrElse (srcFunctionLimit.EnablePrintSend2 = "All") _
                        OrElse (srcFunctionLimit.EnableCopy2 = "All") Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True

                        ElseIf (srcFunctionLimit.EnablePrint2 = "BlackOnly") _
                        OrElse (srcFunctionLimit.EnablePrintSend2 = "BlackOnly") _
                        OrElse (srcFunctionLimit.EnableCopy2 = "BlackOnly") Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False

                        End If

                        ' Color send is turned off unless scan or fax send is "All"; "BlackOnly"
                        ' gives no colour.
                        If (srcFunctionLimit.EnableScan2 <> "All") _
                        AndAlso (srcFunctionLimit.EnableFaxSend2 <> "All") Then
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
        ''' Converts a single domain entry, not a list: it creates a new V51 entry and copies Index,
        ''' Entry and ActiveDirectoryDomain unchanged. The result is assigned through the function
        ''' name and returned implicitly.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ConvertList = New DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With ConvertList
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
        End Function

    End Class
End Namespace
