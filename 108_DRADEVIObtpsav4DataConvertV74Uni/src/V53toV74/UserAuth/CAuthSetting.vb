' Converts V53 user-authentication settings into the V74 types for the common mode, authentication
' mode, track mode and public user blocks. ConvertItem does most of the copying itself and calls
' ConvertList once per Active Directory domain entry. Three places do more than copy. A
' DeviceAndServer auth type is replaced by the default auth type. Five server function limits are
' rebuilt from their string fields. A UserSelect track type is resolved using the IsNeedTrack flag
' supplied by the caller. The caller passes Nothing as dest to get a fresh object, or an existing
' one to fill in place.
Imports System
Imports DRADEVIO.BT.PSA

Namespace V53toV74.UserAuth
Public Class CAuthSetting

#Region "Convert"
    ''' <summary>
    ''' Convert method
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns>V4用のDeviceSettingAuthオブジェクト</returns>
    ''' <remarks>2012.08.31</remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV74.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV74.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0
        ' When dest is Nothing, a new V74 object is created and written back to the caller's
        ' variable. Sub-objects such as CommonMode, AuthMode, TrackMode and PublicUserSetting are
        ' filled in place, so they must already exist on dest.
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.CAuthSetting
        End If

        With dest

            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode
                ' 認証方式
                ' ※本来は統合されていなければならないが、データが格納されるタイミングが異なるため、
                '   この位置で吸収し格納する
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    ' A source type of DeviceAndServer is not carried over; DefaultAuthType takes
                    ' its place. For example, if DefaultAuthType holds "Server", the V74 AuthType
                    ' becomes "Server". Any other AuthType is copied unchanged.
                    .AuthType = source.AuthMode.DefaultAuthType
                Else
                    .AuthType = source.AuthMode.AuthType
                End If
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                'ServerSetting
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain


                    'ActiveDirectoryDomainInfoList
                    .ActiveDirectoryDomainInfoList = New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' The domain list is always replaced by a new list, so entries already in a
                    ' passed-in dest are dropped. Source entries are appended in their original
                    ' order, with one ConvertList call each.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next

                    'FunctionLimit
                    With .FunctionLimit
                        ' These flags are first copied directly. IsEnablePrint, IsEnablePrintSend,
                        ' IsEnableCopy, IsEnableScan and IsEnableFaxSend are then overwritten from
                        ' the string fields below, so the string fields decide their final values
                        ' and this order must be kept.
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

                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Inside this With block the implicit target is the source limit, so
                            ' the destination must be named in full. Only the exact string "Off"
                            ' yields False; any other value yields True. For example, EnablePrint2
                            ' = "On" gives IsEnablePrint = True.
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
                ' ユーザ選択時、トラック情報はこいつでもっているためこちらに取り込む
                ' その後、DeviceDataに戻るタイミングで再度取り込む
                .TrackType = source.TrackMode.TrackType
                ' TrackType is copied first, and then only a UserSelect value is rewritten. With
                ' IsNeedTrack True it becomes OnWithUserAuthentication; otherwise it becomes None.
                ' Every other track type passes through unchanged.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack = True Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            With .PublicUserSetting
                ' The public user's identity, password and track assignment are copied as they
                ' are, with no re-encoding or validation.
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

                '*TotalPrint部分
                With .TotalPrint
                    ' The count limits and limit flags for total, black-and-white and colour
                    ' printing, plus the colour-send flag, are copied one to one. TotalPrint
                    ' copies only its limit and limit flag.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With 'TotalPrint

                '*BwPrint部分
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With 'BwPrint

                '*ColorPrint部分
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With 'ColorPrint

                '*ColorSend部分
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With 'ColorSend

                '*FunctionLimit部分
                With .FunctionLimit
                    ' All limits for the public user come from PublicUserSetting.
                    .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                    ' Unlike the server limits above, the public user's print, scan, print-send,
                    ' copy and fax-send settings are copied as their Enable values, with no
                    ' Off-string conversion.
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
                End With 'FunctionLimit
            End With 'PublicUserSetting

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a new V74 domain entry from the index, entry and domain name of one V53 entry. source
    ''' must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Return New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo With {.Index = source.Index, .Entry = source.Entry, .ActiveDirectoryDomain = source.ActiveDirectoryDomain}

    End Function

#End Region

End Class
End Namespace
