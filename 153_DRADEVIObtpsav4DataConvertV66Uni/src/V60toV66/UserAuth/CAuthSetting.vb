' Converts the V60 user-authentication settings into a V66 authentication setting. ConvertItem
' copies the common, authentication-mode, server, tracking and public-user blocks field by field
' and applies three rules along the way. A DeviceAndServer auth type collapses to its default
' type. Five server function limits are taken from string flags rather than the boolean ones. A
' UserSelect track type is resolved by the caller's IsNeedTrack choice. ConvertList turns one
' Active Directory domain entry into its V66 form and is called once per entry while the server
' settings are built.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth

Namespace V60toV66.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest, creating it when it is Nothing, and returns it. Every nested block of dest
        ''' (CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode, PublicUserSetting and
        ''' its print blocks) is written in place, so those sub-objects must already exist on dest.
        ''' IsNeedTrack matters only when the source track type is UserSelect.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                ' AuthMode
                With .AuthMode
                    ' DeviceAndServer時の処理
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        ' For a DeviceAndServer source the V66 AuthType is replaced by the
                        ' source's DefaultAuthType, so the dest never keeps DeviceAndServer from
                        ' this branch. Any other type is copied verbatim.
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    ' ServerSetting
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' ActiveDirectoryDomainInfoList
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The list is replaced by a new one just before this loop, so any entries
                        ' already in dest are discarded. Entries keep the source order, and an
                        ' empty source list leaves the dest list empty.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                        Next

                        ' FunctionLimit
                        With .FunctionLimit

                            ' The plain copies of IsEnablePrint, IsEnableScan, IsEnablePrintSend,
                            ' IsEnableCopy and IsEnableFaxSend are overwritten by the string-flag
                            ' block below. Only the remaining flags keep the value copied here.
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


                            ' The With target here is the source limit, so dest has to be named in
                            ' full for each write.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Only the exact string "Off" turns a function off, and "On" or
                                ' any other value gives True. For example, a source with
                                ' IsEnablePrint = True but EnablePrint2 = "Off" converts to
                                ' IsEnablePrint = False.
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

                ' TrackMode
                With .TrackMode
                    ' The type is copied first and then inspected on dest, so the check below sees
                    ' the source value.
                    .TrackType = source.TrackMode.TrackType

                    ' With IsNeedTrack True, UserSelect becomes OnWithUserAuthentication; with
                    ' False it becomes None. Every other track type passes through unchanged.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With


                ' PublicUserSetting
                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    ' The password and its overwrite flag are copied exactly as stored, with no
                    ' re-encoding here.
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID
                    ' TotalPrint
                    With .TotalPrint
                        ' Each print block carries both the numeric limit and its on/off switch,
                        ' so a limit value is kept even when its switch is off.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With  ' .TotalPrint

                    ' BwPrint
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With  '.BwPrint

                    ' ColorPrint
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With  ' .ColorPrint

                    ' ColorSend
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With  '.ColorSend

                    ' FunctionLimit
                    With .FunctionLimit
                        ' Unlike the server-side limits above, these Enable values are copied
                        ' directly with no "Off" mapping, so the public-user limits keep the
                        ' source form.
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
                    End With  ' .FunctionLimit
                End With '.PublicUserSetting
            End With

            Return dest
        End Function


        ''' <summary>
        ''' Creates a new V66 entry from one V60 Active Directory domain entry, copying its index,
        ''' entry value and domain name. The source entry must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objConve As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With objConve
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return objConve
        End Function
    End Class

End Namespace
