' Converts the V6.1 user-authentication setting to V7.4. ConvertItem copies the common mode, the
' auth mode with its server settings, function limits and Active Directory domain list, the track
' mode and the public user setting, creating the destination when it is given Nothing. Most values
' pass through unchanged. The exceptions are a DeviceAndServer auth type, a UserSelect track type
' and five server function-limit flags, which are rewritten. ConvertList turns one Active
' Directory domain entry into a new V7.4 entry and is called once per list item.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V61toV74.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' IsNeedTrack affects only the track mode. CConvertDevice passes the
        ''' BulkFunctionConvertUserSelect app option here and Nothing for dest, so that caller
        ''' always gets a newly created setting.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV61.device.userauth.cauthsetting _
                                           , ByRef dest As DataObjectV74.device.userauth.cauthsetting _
                                           , ByVal IsNeedTrack As Boolean) _
                                    As DataObjectV74.device.userauth.cauthsetting
            Dim wkCount As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV74.device.userauth.cauthsetting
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
                    ' 6.1> DeviceAndServerをデフォルト値に置き換える処理
                    If (source.AuthMode.AuthType = "DeviceAndServer") Then
                        ' The test is an exact string match. When it holds, whatever
                        ' DefaultAuthType contains becomes the V7.4 auth type, and every other
                        ' AuthType value passes through as is.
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
                        ' A new list replaces the one in dest, so domains already in dest are
                        ' dropped. Source entries are converted by ConvertList in index order, and
                        ' an empty source list leaves the new list empty because the loop runs
                        ' zero times.
                        .ActiveDirectoryDomainInfoList = New DataObjectV74.Device.Userauth.Parameter.CActiveDirectoryDomainInfoList
                        For wkCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(wkCount)))
                        Next
                        ' FunctionLimit
                        With .FunctionLimit
                            ' IsEnablePrint, IsEnableScan, IsEnablePrintSend, IsEnableCopy and
                            ' IsEnableFaxSend are copied here but overwritten below from the V6.1
                            ' string fields. For these five, the source booleans therefore have no
                            ' effect on the result, while the remaining nine are kept as copied.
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

                            ' This variable refers to the source's V6.1 function limit; dest is
                            ' reached through its full path inside the With block below, because
                            ' the With now points at the source.
                            Dim DestFunctionLimit_V61 As DataObjectV61.device.userauth.parameter.cfunctionlimit = source.AuthMode.ServerSetting.FunctionLimit

                            ' ユニティからユニティに変換する場合に必要
                            With DestFunctionLimit_V61

                                ' Each of the five string fields is turned into a boolean: only
                                ' the exact value "Off" gives False, and any other value gives
                                ' True. For example, EnableCopy2 = "Off" together with
                                ' IsEnableCopy = True in the source gives IsEnableCopy = False in
                                ' dest.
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
                    .TrackType = source.TrackMode.TrackType
                    ' Only UserSelect is rewritten: it becomes OnWithUserAuthentication when
                    ' IsNeedTrack is True and None otherwise. Every other track type is kept
                    ' exactly as read from the source.
                    If (.TrackType = "UserSelect") Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                ' PublicUserSetting
                With .PublicUserSetting
                    ' The public user setting is copied without any mapping, including its
                    ' password, the overwrite-password flag and the print limits below.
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
                    ' TotalPrint
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    ' BwPrint
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    ' ColorPrint
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    ' ColorSend
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    ' FunctionLimit
                    With .FunctionLimit
                        ' Unlike the server function limit above, these Enable string values are
                        ' copied as they are, with no "Off"-to-boolean conversion.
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
            ' The returned reference is the same object the caller's dest variable now holds.
            Return dest

        End Function

        ''' <summary>
        ''' リストから１件コピー（V61形式からV74形式）
        ''' </summary>
        ''' <param name="source">コピー元のリスト要素</param>
        ''' <returns>コピー先のリスト要素</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' A new object is created on each call, so the V7.4 list never shares entries with the
            ' source. Index, Entry and the domain name are copied unchanged.
            Dim objInfoSource As New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            objInfoSource.Index = source.Index
            objInfoSource.Entry = source.Entry
            objInfoSource.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            Return objInfoSource

        End Function
End Class
End Namespace
