' Converts the V67 user authentication settings into the V72 form: common mode, auth mode with
' server settings and function limits, track mode, and the public user profile. Most fields are
' copied as-is. Three spots transform values. A "DeviceAndServer" auth type is replaced by the
' default auth type. Five server function-limit Booleans are recomputed from their "…2" string
' fields. A "UserSelect" track type is resolved through IsNeedTrack. ConvertList converts one
' Active Directory domain entry and is called once per entry.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V67toV72.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter

Namespace V67toV72.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef and created when Nothing, which is what CConvertDevice passes. All writes
        ''' go into dest's existing sub-objects (CommonMode, AuthMode, TrackMode, PublicUserSetting)
        ''' rather than replacing them.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV72.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV72.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.CAuthSetting
            End If
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    ' Example: AuthType "DeviceAndServer" with DefaultAuthType "Server" yields
                    ' "Server" in V72. Any other AuthType, such as "Device", is copied unchanged.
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
                        ' The domain list is always replaced with a new collection, so entries
                        ' already in a reused dest are dropped rather than merged. An empty source
                        ' list gives an empty V72 list.
                        .ActiveDirectoryDomainInfoList = New DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The source list must not be Nothing because Count is read directly.
                        ' Entries are converted and appended in source order.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1 Step 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                        Next
                        ' The Boolean flags are copied first. Print, PrintSend, Copy, Scan and
                        ' FaxSend are then overwritten by the string-based block below. That block
                        ' must stay after this one, or the direct copies would win.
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
                        End With
                        ' The With target switches to the source here, so each write names dest's
                        ' path explicitly.
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Only the exact string "Off" yields False; any other value, including
                            ' Nothing, yields True. Example: EnablePrint2 "Off" with IsEnablePrint
                            ' True gives IsEnablePrint False.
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
                With .TrackMode
                    ' The source track type is copied first, and the check below reads the value
                    ' just assigned.
                    .TrackType = source.TrackMode.TrackType
                    ' Example: "UserSelect" with IsNeedTrack True becomes
                    ' "OnWithUserAuthentication", and with False becomes "None". Any other track
                    ' type passes through unchanged.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                ' The public user profile is copied field by field, password and track data
                ' included.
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
                    ' Only IsSend is carried over for ColorSend.
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                    ' Unlike the server function limit, no "Off" mapping is applied here; every
                    ' value is copied as-is.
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
            Return dest

        End Function

        ''' <summary>
        ''' Despite its name, this converts a single domain entry into a new V72 object carrying
        ''' Index, Entry and ActiveDirectoryDomain. It never reuses an existing instance.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim retItem As New DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With retItem
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return retItem
        End Function


    End Class

End Namespace
