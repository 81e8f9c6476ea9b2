' Copies a V67 user-authentication setting into a V60 one, field by field, in four sections:
' common mode, per-user auth mode with its server settings, track mode, and public user. Most
' fields pass through unchanged; two values are remapped. The auth type "DeviceAndExtServer"
' becomes "Device", and the track type "UserSelect" is resolved by the IsNeedTrack argument. In
' the server function limits, five boolean flags are first copied and then overwritten from their
' string counterparts. ConvertList converts one Active Directory domain entry and is called once
' per entry while the server settings are filled.
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports OLD = DRADEVIO.bt.psa.v4.DataObjectV60

Namespace V67toV60.UserAuth
''' <summary>
''' CAuthSetting
''' </summary>
Public Class CAuthSetting

    ''' <summary>
    ''' ConvertItem()
    ''' </summary>
    ''' <param name="IsNeedTrack">Track認証を含めるか</param>
    ''' <remarks>Ver.2.1 : （連動機能無効を含む）に対応</remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV67.Device.UserAuth.CAuthSetting, _
                                                 ByRef dest As OLD.Device.UserAuth.CAuthSetting, _
                                                 ByVal IsNeedTrack As Boolean) As OLD.Device.UserAuth.CAuthSetting

        ' i serves only as the index for the domain-list loop.
        Dim i As Integer = 0

        ' dest is ByRef, so a new object created here is also stored in the caller's variable. An
        ' existing dest is overwritten in place, and any member not assigned below keeps its
        ' earlier value.
        If dest Is Nothing Then
            dest = New OLD.Device.UserAuth.CAuthSetting
        End If

        With dest
            '共通設定
            With .CommonMode
                ' No source member is null-checked. Source and each nested object read below must
                ' exist: CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode and
                ' PublicUserSetting.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            '個別認証設定
            With .AuthMode

                ' Only "DeviceAndExtServer" is changed, to "Device". Both other branches copy the
                ' value unchanged, so "DeviceAndServer" stays "DeviceAndServer" and any other type
                ' passes through as is.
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
                    ' A fresh list replaces any list already in dest, so reusing a dest never
                    ' mixes old domain entries with the converted ones.
                    .ActiveDirectoryDomainInfoList = New OLD.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' For an empty source list the range is 0 To -1, and nothing is added. Each
                    ' entry is copied into a new V60 object by ConvertList, in source order.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next
                    With .FunctionLimit
                        ' Print, Scan, PrintSend, Copy and FaxSend set here are replaced just
                        ' below from the string fields. Only Box, ScanToUsb, AddressManualInput,
                        ' AuthDevice, MobilePrint, UsbRead and WebBrowser keep these copied
                        ' booleans.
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

                        ' Inside this block the leading dot refers to the source limits, so each
                        ' target is written out through dest in full.
                        With source.AuthMode.ServerSetting.FunctionLimit
                            'print_onoff getしてbooleanで代入
                            If .EnablePrint2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If

                            'send_onoff getしてbooleanで代入
                            If .EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If

                            'copy_onoff getしてbooleanで代入
                            If .EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If

                            'scan_onoff getしてbooleanで代入
                            If .EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If

                            'fax_onoff getしてbooleanで代入
                            If .EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                        End With

                    End With

                End With
            End With

            'トラック認証設定
            With .TrackMode

                ' The type is copied first and then tested on dest, so only a copied "UserSelect"
                ' is rewritten.
                .TrackType = source.TrackMode.TrackType
                ' For example, "UserSelect" with IsNeedTrack True becomes
                ' "OnWithUserAuthentication", and with False it becomes "None". Every other track
                ' type is kept as copied.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If

            End With
            '公共ユーザー
            With .PublicUserSetting
                ' The public user is copied verbatim, including Password and OverWritePassword,
                ' with no remapping of types or IDs.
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
                With .FunctionLimit
                    ' Unlike the server limits above, the public user's Enable* values are copied
                    ' straight across, with no "Off" check and no conversion to booleans.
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
        ' The return value is the same object dest now refers to, so callers may use either.
        Return dest

    End Function

    ''' <summary>
    ''' ConvertList
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As OLD.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Each call builds a new V60 entry. The source entry must not be Nothing, because its
        ' members are read directly.
        Dim retOLD As OLD.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = New OLD.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With retOLD
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return retOLD

    End Function

End Class
End Namespace
