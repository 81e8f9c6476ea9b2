' Converts a V66 user-authentication setting into the V64 model. ConvertItem fills or creates the
' destination and walks four sections in turn: common mode, authentication mode with its server
' settings, track mode and the public-user setting. Most members are copied directly, but a few
' are reshaped. The DeviceAndExtServer auth type is narrowed to Device, and the server
' function-limit booleans are overwritten from their string-valued counterparts. A UserSelect
' track type is resolved to a fixed type using the caller's IsNeedTrack flag. ConvertList converts
' a single Active Directory domain entry and is called once per entry while the domain list is
' rebuilt.
Option Strict On

Namespace V66toV64.UserAuth

    Public Class CAuthSetting


        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CAuthSetting
            ' Loop index for rebuilding the Active Directory domain list.
            Dim count As Integer = 0
            ' A Nothing dest is replaced with a new V64 setting. The nested section objects below
            ' (CommonMode, AuthMode, TrackMode, PublicUserSetting and their children) are only
            ' written through With blocks and never created here, so they must already exist on
            ' dest.
            If IsNothing(dest) Then

                dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CAuthSetting
            End If

            With dest

                'CommonMode
                With .CommonMode
                    ' The limit action and the no-auth print and pull-scan flags are copied
                    ' unchanged.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                'AuthModeKey
                With .AuthMode
                    ' DeviceAndServer and any other value are copied unchanged, while
                    ' DeviceAndExtServer becomes Device; for example a V66 value of
                    ' DeviceAndExtServer is stored as Device.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.AuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    ' The remaining auth-mode flags and server settings are straight copies.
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

                        'ActiveDirectoryDomainInfoList
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The domain list is always replaced by a new collection, so entries
                        ' already in dest are discarded. Each source entry is converted by
                        ' ConvertList in source order, and an empty source gives an empty list.
                        For count = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1 Step 1
                            .ActiveDirectoryDomainInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(count)))
                        Next count

                        'FunctionLimit
                        With .FunctionLimit
                            ' The print, scan, print-send, copy and fax-send booleans copied here
                            ' are overwritten just below from the string fields, so only the
                            ' remaining booleans keep these copied values.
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

                            'Print,Scanを10byteまでに対応させる
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Inside this With block, leading-dot members refer to the source
                                ' function limit, which is why the destination is written out in
                                ' full as dest.AuthMode. A string field of exactly "Off" gives
                                ' False, and anything else, including Nothing or a value such as
                                ' "On", gives True.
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

                'TrackModeKey
                With .TrackMode
                    ' The track type is copied first and rewritten only when it is UserSelect:
                    ' IsNeedTrack True gives OnWithUserAuthentication and False gives None. Any
                    ' other value is kept as is.
                    .TrackType = source.TrackMode.TrackType

                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                '各機のPublicUserに依存しない設定
                With .PublicUserSetting
                    ' Identity, password, tracking and icon fields are copied as is, including
                    ' OverWritePassword alongside Password.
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
                    ' Each counter group is copied member by member into the existing V64
                    ' sub-object rather than replacing it.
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

                    'PublicUserFucntlimit
                    With .FunctionLimit
                        ' Unlike the server function limit, these public-user limits are copied
                        ' straight across without the "Off"-to-boolean mapping.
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
            ' Returns the same object dest now refers to, so the caller's variable and the return
            ' value are identical.
            Return dest
        End Function


        ''' <summary>
        ''' Returns a new V64 entry carrying the source's index, entry and domain values; the source
        ''' object itself is not kept.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim Info As New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With Info
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return Info

        End Function

    End Class


End Namespace
