' Converts the V611 user authentication setting into the V612 model. ConvertItem walks the
' destination sections in order: common mode, auth mode with its server setting, track mode, then
' public user setting. It copies most values directly but rewrites three things: a
' "DeviceAndServer" auth type, five server function limits, and a "UserSelect" track type.
' ConvertList converts one Active Directory domain entry and is called once for each entry of the
' server setting's list. The caller's IsNeedTrack flag decides how the track type is rewritten.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter

Namespace V611toV612.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' dest is created when Nothing and then returned. Its sub-objects are written into, never
        ''' created, so they must already exist. Every source section read below must also be
        ''' non-Nothing, since none is checked.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV611.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV612.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV612.Device.UserAuth.CAuthSetting

            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.CAuthSetting
            End If

            With dest

                ' CommonMode
                With .CommonMode
                    ' Common mode values are copied unchanged.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                ' AuthMode
                With .AuthMode
                    ' A source AuthType of "DeviceAndServer" is replaced by the source's
                    ' DefaultAuthType, so the destination gets whatever DefaultAuthType holds.
                    ' Every other AuthType is copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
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
                        ' Server type, domain names and the default domain are copied unchanged.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is rebuilt from scratch, so existing destination entries
                        ' are dropped. Source entries are converted one at a time in order, and
                        ' the source list must be non-Nothing because its Count is read.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next
                        ' Function Limit
                        With .FunctionLimit
                            ' These fourteen flags are copied directly. Print, Scan, PrintSend,
                            ' Copy and FaxSend are then overwritten just below from string fields,
                            ' so only the other nine keep the value copied here.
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

                            ' Each of the five string fields maps to a Boolean: exactly "Off"
                            ' gives False and any other value gives True. For example,
                            ' EnablePrint2 = "Off" sets IsEnablePrint to False even when the
                            ' source's IsEnablePrint was True. This block must run after the
                            ' direct copies above, or those copies would win.
                            Dim sourceServerFunctionLimit As DataObjectV611.Device.UserAuth.Parameter.CFunctionLimit = source.AuthMode.ServerSetting.FunctionLimit
                            If sourceServerFunctionLimit.EnablePrint2 = "Off" Then
                                ' dest.AuthMode.ServerSetting.FunctionLimit is the same object the
                                ' enclosing With block targets.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            If sourceServerFunctionLimit.EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            If sourceServerFunctionLimit.EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            If sourceServerFunctionLimit.EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If
                            If sourceServerFunctionLimit.EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                        End With
                    End With
                End With

                ' TrackMode
                With .TrackMode

                    ' The source track type is copied first and then adjusted, so any value other
                    ' than "UserSelect" passes through unchanged.
                    .TrackType = source.TrackMode.TrackType

                    ' 以前の設定から変換してる場合
                    '   UserSelect => OnWithUserAuthentication にする
                    '   Setting の OnWithDeviceAuthentication が OnWithUserSelect になってしまう対応
                    If .TrackType = "UserSelect" Then
                        ' IsNeedTrack is supplied by the caller. With True, "UserSelect" becomes
                        ' "OnWithUserAuthentication"; with False, it becomes "None". Either way,
                        ' no "UserSelect" value survives the conversion.
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If

                End With

                ' PublicUserSetting
                With .PublicUserSetting
                    ' The public user is copied field by field with no value mapping, including
                    ' Password and OverWritePassword as stored.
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
                    ' For each print counter, the limit and its on/off switch are copied
                    ' unchanged.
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
                        ' Unlike the server function limit above, these Enable values are copied
                        ' straight across with no "Off" mapping.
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
        ''' Converts a single domain entry into a new V612 object carrying Index, Entry and
        ''' ActiveDirectoryDomain. The source must be non-Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dst As New DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

            With dst
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dst
        End Function
    End Class
End Namespace
